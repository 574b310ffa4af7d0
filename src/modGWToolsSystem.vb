
''' <summary>
''' Keeps shared state for a Windows Forms tool: a registry helper that stores string settings under
''' a common project path in the current-user or local-machine hive, and helpers that show file open
''' and save dialogs. Init must run before Reg is used, because the field stays Nothing until then
''' and TOpenSaveDlg reads it whenever RegProject holds a backslash. GWRegistry opens a key on each
''' call, reads or writes one value and then closes the key. Window position and size storage is
''' built on top of those calls. TOpenSaveDlg starts each dialog in the last folder it remembered
''' and, after OK, saves the chosen file's folder back to the same store.
''' </summary>
Module modGWToolsSystem
    Public Const REG_GWTOOLS As String = "GWTools"
    Public Reg As GWRegistry
    Public Project As TProject

    Sub Init(RegPath As String)
        ' Reg is shared by every caller in the module; calling Init again replaces it with a
        ' helper for the new path.
        Reg = New GWRegistry(RegPath)
    End Sub

    Function TypeString() As Type
        Return GetType(String)
    End Function
    Function TypeInt32() As Type
        Return GetType(Int32)
    End Function
    Function TypeDate() As Type
        Return GetType(Date)
    End Function
    Function TypeDouble() As Type
        Return GetType(Double)
    End Function
    Function TypeDecimal() As Type
        Return GetType(Decimal)
    End Function
    Function TypeTimeSpan() As Type
        Return GetType(TimeSpan)
    End Function

    Class GWRegistry
        Private RegKey As Microsoft.Win32.RegistryKey

        ''' <summary>
        ''' A backslash is appended unless the path already ends with one, so a section name can be
        ''' joined directly: "Software\GWTools" and "Main" give "Software\GWTools\Main". An empty
        ''' path becomes "\".
        ''' </summary>
        Public Sub New(RegProjectFullPath As String)
            RegProjectFull = RegProjectFullPath
            Select Case Right$(RegProjectFull, 1)
                Case "\"
                Case Else
                    RegProjectFull = RegProjectFull & "\"
            End Select
        End Sub
        Private RegProjectFull As String
        ''' <summary>
        ''' The CU and LM methods put the project path in front of the section; the Path variants
        ''' take a full subkey path relative to the hive root.
        ''' </summary>
        Public Sub WriteCU(Section As String, KeyName As String, newvalue As String)
            WriteKey(False, RegProjectFull & Section, KeyName, newvalue)
        End Sub
        Public Function ReadCU(Section As String, KeyName As String, DefaultVal As String) As String
            Return ReadKey(False, RegProjectFull & Section, KeyName, DefaultVal)
        End Function
        Public Sub WriteLM(Section As String, KeyName As String, newvalue As String)
            WriteKey(True, RegProjectFull & Section, KeyName, newvalue)
        End Sub
        Public Function ReadLM(Section As String, KeyName As String, DefaultVal As String) As String
            Return ReadKey(True, RegProjectFull & Section, KeyName, DefaultVal)
        End Function
        Public Sub WritePathCU(FullPath As String, KeyName As String, newvalue As String)
            WriteKey(False, FullPath, KeyName, newvalue)
        End Sub
        Public Function ReadPathCU(FullPath As String, KeyName As String, DefaultVal As String) As String
            Return ReadKey(False, FullPath, KeyName, DefaultVal)
        End Function
        Public Sub WritePathLM(FullPath As String, KeyName As String, newvalue As String)
            WriteKey(True, FullPath, KeyName, newvalue)
        End Sub
        Public Function ReadPathLM(FullPath As String, KeyName As String, DefaultVal As String) As String
            Return ReadKey(True, FullPath, KeyName, DefaultVal)
        End Function

        ''' <summary>
        ''' Opens the subkey for writing and creates it, with any missing parents as CreateSubKey
        ''' does, when it does not exist; the value is always stored as a string.
        ''' </summary>
        Private Sub WriteKey(HKLM As Boolean, FullPath As String, KeyName As String, newvalue As String)
            If HKLM Then
                RegKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(FullPath, True)
            Else
                RegKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(FullPath, True)
            End If
            If IsNothing(RegKey) Then
                If HKLM Then
                    RegKey = Microsoft.Win32.Registry.LocalMachine.CreateSubKey(FullPath)
                Else
                    RegKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(FullPath)
                End If
            End If
            RegKey.SetValue(KeyName, newvalue)
            RegKey.Close()
        End Sub
        ''' <summary>
        ''' A missing subkey returns DefaultVal without opening anything further, and a missing
        ''' value returns DefaultVal through GetValue. A non-string value comes back as its ToString
        ''' text.
        ''' </summary>
        Private Function ReadKey(HKLM As Boolean, FullPath As String, KeyName As String, DefaultVal As String) As String
            If HKLM Then
                RegKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(FullPath, False)
            Else
                RegKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(FullPath, False)
            End If

            If IsNothing(RegKey) Then
                Return DefaultVal
            Else
                ReadKey = RegKey.GetValue(KeyName, DefaultVal).ToString()
                RegKey.Close()
            End If
        End Function

        ''' <summary>
        ''' Stores four values named after the form: a form named frmMain gets frmMainX, frmMainY,
        ''' frmMainW and frmMainH. The integers are converted to strings on the way in.
        ''' </summary>
        Public Sub PosWrite(frm As Form, Section As String)
            WriteCU(Section, frm.Name & "X", frm.Location.X)
            WriteCU(Section, frm.Name & "Y", frm.Location.Y)
            WriteCU(Section, frm.Name & "W", frm.Size.Width)
            WriteCU(Section, frm.Name & "H", frm.Size.Height)
        End Sub
        ''' <summary>
        ''' The position is always set, and a stored X or Y that is missing, zero or negative
        ''' becomes 0, so a stored X of -8 puts the form at the left edge. Width and height change
        ''' only for positive stored values. Each value is read twice, once for the test and once
        ''' for the conversion.
        ''' </summary>
        Public Sub PosRead(ByRef frm As Form, Section As String)
            Dim x As Integer = If(ReadCU(Section, frm.Name & "X", 0) > 0, CInt(ReadCU(Section, frm.Name & "X", 0)), 0)
            Dim y As Integer = If(ReadCU(Section, frm.Name & "Y", 0) > 0, CInt(ReadCU(Section, frm.Name & "Y", 0)), 0)
            frm.Location = New Point(x, y)
            If ReadCU(Section, frm.Name & "W", 0) > 0 Then frm.Width = CInt(ReadCU(Section, frm.Name & "W", 0))
            If ReadCU(Section, frm.Name & "H", 0) > 0 Then frm.Height = CInt(ReadCU(Section, frm.Name & "H", 0))
        End Sub

        Public Sub PosWriteOld(frm As Form, Section As String)
            WriteCU(Section, frm.Name & "X", frm.Left)
            WriteCU(Section, frm.Name & "Y", frm.Top)
            WriteCU(Section, frm.Name & "W", frm.Width)
            WriteCU(Section, frm.Name & "H", frm.Height)
        End Sub
        ''' <summary>
        ''' Unlike PosRead, a missing or non-positive X or Y leaves the current Left or Top as it
        ''' is.
        ''' </summary>
        Public Sub PosReadOld(ByRef frm As Form, Section As String)
            If ReadCU(Section, frm.Name & "X", 0) > 0 Then frm.Left = CInt(ReadCU(Section, frm.Name & "X", 0))
            If ReadCU(Section, frm.Name & "Y", 0) > 0 Then frm.Top = CInt(ReadCU(Section, frm.Name & "Y", 0))
            If ReadCU(Section, frm.Name & "W", 0) > 0 Then frm.Width = CInt(ReadCU(Section, frm.Name & "W", 0))
            If ReadCU(Section, frm.Name & "H", 0) > 0 Then frm.Height = CInt(ReadCU(Section, frm.Name & "H", 0))
        End Sub
    End Class
    Class TProject
        Public RegRoot As String
        Public RegMisc As String
        Public Version As String
    End Class
    ''' <summary>
    ''' Set the public fields before calling a dialog method. RegProject, RegKey and RegSubKey
    ''' choose where the last folder is kept, and an empty RegProject turns that off.
    ''' </summary>
    Class TOpenSaveDlg
        Public Titel As String
        Public FileFilter As String
        Public Extension As String
        Public RegProject As String
        Public RegKey As String
        Public RegSubKey As String

        Public Function OpenDialog(ByRef fn As String, Optional ShowFileName As Boolean = False) As Boolean
            OpenDialog = OpenSaveDialogIntern(fn, True, False, ShowFileName)
        End Function
        ''' <summary>
        ''' CheckFileExists is off here, so the names of files that do not exist can be chosen, but
        ''' the file is not created here. Answering No reopens the dialog, and Cancel ends with
        ''' False.
        ''' </summary>
        Public Function OpenCreate(ByRef FileName As String, Optional ShowFileName As Boolean = False) As Boolean
            'create new file
            While OpenSaveDialogIntern(FileName, True, True, ShowFileName)
                If My.Computer.FileSystem.FileExists(FileName) Then Return True
                If vbYes = MsgBox("File does not exist. Create it?", MsgBoxStyle.YesNo) Then Return True
            End While
            Return False
        End Function
        Public Function SaveDialog(ByRef fn As String, Optional ShowFileName As Boolean = False) As Boolean
            SaveDialog = OpenSaveDialogIntern(fn, False, False, ShowFileName)
        End Function

        Public Function OpenSaveDialogIntern(ByRef FileName As String, ShowOpen As Boolean, CreateNew As Boolean, Optional ShowFilename As Boolean = False) As Boolean
            ' Only the dialog that is shown is made, and it is disposed at the end.
            Dim dlg As FileDialog = If(ShowOpen, New OpenFileDialog, CType(New SaveFileDialog, FileDialog))
            Using dlg
                If CreateNew Then dlg.CheckFileExists = False
                ' With a backslash in RegProject, the folder is read through Reg under RegProject
                ' & RegKey, joined with no separator, so Init must have run. Otherwise VB's
                ' GetSetting store is used. An empty result leaves the dialog's own start folder.
                If RegProject = "" Then
                    dlg.InitialDirectory = GWString.GWStr.DirAppDir()
                Else
                    If RegIsAllg(RegProject) Then
                        dlg.InitialDirectory = Reg.ReadCU(RegProject & RegKey, RegSubKey, "")
                    Else
                        dlg.InitialDirectory = GetSetting(RegProject, RegKey, RegSubKey, "")
                    End If
                End If
                dlg.filter = FileFilter
                ' The default extension is at most the first three characters of what
                ' CopyFromDelim returns for the filter and "*.".
                If Len(FileFilter) > 0 Then dlg.DefaultExt = Left(GWString.GWStr.CopyFromDelim(FileFilter, "*."), 3)
                If Titel = "" Then
                    dlg.Title = IIf(ShowOpen, "Datei öffnen", "Datei speichern")
                Else
                    dlg.Title = Titel
                End If
                If ShowFilename Then dlg.FileName = FileName
                ' The result is False unless the user confirms with OK; on OK, FileName gets the
                ' chosen path.
                OpenSaveDialogIntern = False
                If dlg.Showdialog = DialogResult.OK Then
                    FileName = dlg.FileName
                    OpenSaveDialogIntern = True
                    ' The chosen file's folder goes back to the same place it was read from, so
                    ' the next dialog with the same settings opens there.
                    If RegProject <> "" Then
                        Dim Pfad As String = GWString.GWStr.DirExtractPath(dlg.FileName)
                        If RegIsAllg(RegProject) Then
                            Reg.WriteCU(RegProject & RegKey, RegSubKey, Pfad)
                        Else
                            SaveSetting(RegProject, RegKey, RegSubKey, Pfad)
                        End If
                    End If
                End If
            End Using
        End Function
    End Class
    ''' <summary>
    ''' The index must be above 0, so "Software\GWTools" counts, but "\GWTools" or a name without a
    ''' backslash does not.
    ''' </summary>
    Function RegIsAllg(RegProject As String) As Boolean
        Return RegProject.IndexOf("\") > 0
    End Function

    ''' <summary>
    ''' Remembers no folder, and an empty filter shows all files. fn is set to the chosen name even
    ''' when the user declines to create it.
    ''' </summary>
    Public Function zzzOpenDialog(ByRef fn As String, filter As String) As Boolean
        'Benutzt kein Setting speichern
        Using dlg As New OpenFileDialog
            If filter = "" Then
                dlg.Filter = "Alle Dateien|*.*"
            Else
                dlg.Filter = filter
            End If
            If dlg.ShowDialog() = DialogResult.OK Then
                fn = dlg.FileName
                If My.Computer.FileSystem.FileExists(fn) = True Then
                    Return True
                Else
                    If vbYes = MsgBox("File does not exist. Create it?", MsgBoxStyle.YesNo) Then
                        Return True
                    Else
                        Return False
                    End If
                End If
            Else
                Return False
            End If
        End Using
    End Function
End Module
