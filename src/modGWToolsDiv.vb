' Provides general helpers for a desktop tool: file checks and line loading, an in-memory INI
' store, a timestamped log writer, a high-resolution stopwatch, a print helper, open-file dialogs,
' ring arithmetic and date comparisons that ignore time. TIniFile and TIniFile.Write2File rely on
' the shared file checks of TGWFile, and TGWLogFile and the dialogs call into GWString.GWStr for
' path handling. Each print call draws on the Graphics object handed over by TPrintHelp.SetGr, so
' SetGr must run in every PrintPage event before any drawing. Option Strict Off lets Object
' parameters and late-bound comparisons compile without casts.
Option Strict Off
Imports System.Windows.Forms
Imports System

Imports System.Runtime.InteropServices


Module modGWToolsDiv

    ''' <summary>
    ''' Option wenn die Datei nicht da sein darf, da wird sie mit CreateNew erzeugt
    ''' </summary>
    Enum EFileCheck
        ''' <summary>Option wenn die Datei nocht nicht vorhanden sein darf. 
        ''' Über FileCheck wird MsgBox ausgegeben, wenn die Datei doch vorhanden ist</summary>
        FILE_NEW
        ''' <summary>Dateiprüfung ob die Datei vorhanden ist. Über FileCheck wird MsgBox ausgegeben, wenn die Datei nicht vorhanden ist</summary>
        FILE_EXIST
        ''' <summary>Dateiprüfung ob die Datei vorhanden ist und auch für den Zugriff frei ist</summary>
        FILE_EXIST_FREE

        ''' <summary>Option wenn die Datei evtl vorhanden ist und für den Zugriff frei ist oder nicht vorhanden ist, aber das der Akopu egal ist. Dateiprüfung ob die Datei vorhanden ist und für den Zugriff frei ist</summary>
        FILE_NEW_OVERWRITE
        ''' <summary>Option wenn die Datei zwar nicht mehr da sein kann, aber auch kein Überschreiben gewünscht wird. 
        ''' Dann wird die Datei per MsgBoxYesNo gefragt, was zu tun ist</summary>
        FILE_NEW_QUERYEXIST
    End Enum

    ''' <summary>
    ''' Shared module-wide instance, so callers can use file helpers without creating their own
    ''' TGWFile.
    ''' </summary>
    Public GWFile As New TGWFile

    ''' <summary>
    ''' Shared printer helper; Init must set its fonts and SetGr its page before anything is drawn.
    ''' </summary>
    Public GWPrinter As New TPrintHelp

    ''' <summary>
    ''' Holds a group name and an initially empty key list; the class itself adds nothing to Keys.
    ''' </summary>
    Class TIniFileGroup
        Public Keys As New ArrayList
        Dim Gruppe As String
        Public Sub New(ByVal GruppenName As String)
            Gruppe = GruppenName
        End Sub
    End Class
    Class TGWFile

        ''' <summary>
        ''' Opening a StreamWriter creates the file or truncates an existing one to zero length; the
        ''' result is True whenever no exception is raised.
        ''' </summary>
        Function Create(ByVal FileName As String) As Boolean
            Dim schreiber As New System.IO.StreamWriter(FileName)
            schreiber.Close()
            Return True
        End Function

        ''' <summary>
        ''' Lädt eine komplette Datei in eine Zeile
        ''' </summary>
        ''' <param name="FileName">Dateiname</param>
        ''' <returns>Inhalt der Datei oder "" wenn Datei nicht existiert</returns>
        Public Shared Function Load(ByVal FileName As String) As String
            If Not Exists(FileName) Then Return ""
            Dim reader As New System.IO.StreamReader(FileName)
            Load = reader.ReadToEnd()
            reader.Close()
        End Function


        ''' <summary>
        ''' When the file is missing, False is returned and ZielColl is left as it was; otherwise it
        ''' is cleared first, so earlier entries never mix with the new lines.
        ''' </summary>
        Public Shared Function Load2Coll(ByVal FileName As String, ByRef ZielColl As Collection, Optional ByVal IgnoreLeerzeilen As Boolean = False) As Boolean
            If Not Exists(FileName) Then Return False

            ZielColl.Clear()
            Dim reader As New System.IO.StreamReader(FileName)
            Do While Not reader.EndOfStream
                ' With IgnoreLeerzeilen each line is trimmed and whitespace-only lines are
                ' dropped; without it lines are kept exactly as read, including empty ones.
                If IgnoreLeerzeilen Then
                    Dim st As String = reader.ReadLine.Trim()
                    If Not (st = "") Then
                        ZielColl.Add(st)
                    End If
                Else
                    ZielColl.Add(reader.ReadLine())
                End If
            Loop
            reader.Close()
            Return True
        End Function


        ''' <summary>
        ''' Same flow as Load2Coll but fills an ArrayList: a missing file returns False and leaves
        ''' Ziel untouched.
        ''' </summary>
        Public Shared Function Load2ArrayList(ByVal FileName As String, ByRef Ziel As ArrayList, Optional ByVal IgnoreLeerzeilen As Boolean = False) As Boolean
            If Not Exists(FileName) Then Return False
            Ziel.Clear()
            Dim reader As New System.IO.StreamReader(FileName)
            Do While Not reader.EndOfStream
                If IgnoreLeerzeilen Then
                    Dim st As String = reader.ReadLine.Trim()
                    If Not (st = "") Then
                        Ziel.Add(st)
                    End If
                Else
                    Ziel.Add(reader.ReadLine())
                End If
            Loop
            reader.Close()
            Return True
        End Function


        ''' <summary>
        ''' Tests if File exist and depending on "AccessType" if it is free to access or is already in use. It shows using MsgBox
        ''' an errormessage if the expecctation of the File doesn match the Call
        ''' </summary>
        ''' <param name="FileName">Complete Path and name for the File</param>
        ''' <param name="code">A Value between 0 and 4, see EFileCheck</param>
        Public Shared Function FileCheck(ByVal FileName As String, ByVal code As Integer, ByVal ShowErrMsg As Boolean) As Boolean
            ' The message is collected first and shown once at the end, so each case only has to
            ' decide the result and the text.
            Dim ErrMsg As String = ""
            ' code is compared against the EFileCheck values; any other number matches no case and
            ' returns False with no message.
            Select Case code
                Case EFileCheck.FILE_EXIST
                    FileCheck = Exists(FileName)
                    If ShowErrMsg AndAlso Not FileCheck Then ErrMsg = "Datei nicht gefunden."

                Case EFileCheck.FILE_NEW
                    FileCheck = Not Exists(FileName)
                    If ShowErrMsg AndAlso Not FileCheck Then ErrMsg = "Datei bereits vorhanden."
                Case EFileCheck.FILE_NEW_OVERWRITE
                    If Exists(FileName) Then
                        If IsFree(FileName) Then
                            FileCheck = True
                        Else
                            If ShowErrMsg Then ErrMsg = "Zugriff auf die Datei durch anderes Programm."
                            FileCheck = False
                        End If
                    Else
                        FileCheck = True
                    End If
                ' Result starts at False so that both the missing-file and the locked-file
                ' branches fail unless the file is found and can be opened exclusively.
                Case EFileCheck.FILE_EXIST_FREE
                    FileCheck = False

                    If Exists(FileName) Then
                        If IsFree(FileName) Then
                            FileCheck = True
                        Else
                            If ShowErrMsg Then ErrMsg = "Zugriff auf die Datei durch anderes Programm."
                        End If
                    Else
                        If ShowErrMsg Then ErrMsg = "Datei nicht gefunden."
                    End If
                ' The message box here asks the user to decide; the locked-file message below is
                ' shown even when ShowErrMsg is False.
                Case EFileCheck.FILE_NEW_QUERYEXIST
                    If Exists(FileName) Then
                        If IsFree(FileName) Then
                            FileCheck = (MsgBox("Datei vorhanden. Überschreiben?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo) = MsgBoxResult.Yes)
                        Else
                            ErrMsg = "Datei ist vorhanden und Zugriff auf die Datei durch anderes Programm."
                            FileCheck = False
                        End If
                    Else
                        FileCheck = True
                    End If
            End Select
            If Not (ErrMsg = "") Then
                MsgBox(ErrMsg)
            End If
        End Function

        Shared Function Exists(ByVal FileName As String) As Boolean
            Return My.Computer.FileSystem.FileExists(FileName)
        End Function
        ''' <summary>
        ''' Tests if the file exists and is free to access
        ''' </summary>
        ''' <param name="FileName">Complete Path and FileName</param>
        ''' <returns>True = Exists and is free to access</returns>
        Function ExistsAndFree(ByVal FileName As String) As Boolean
            ' IsFree alone would also fail on a missing file, because it opens with FileMode.Open;
            ' checking Exists first keeps the two reasons apart.
            If Not Exists(FileName) Then Return False

            If Not IsFree(FileName) Then
                Return False
            End If
            Return True
        End Function

        Shared Function IsFree(ByVal FileName As String) As Boolean
            ' Any failure of Open, and the following Close on an unset stream, is swallowed; the
            ' outcome is read from Err.Number afterwards.
            On Error Resume Next
            ' Opening for ReadWrite with FileShare.None succeeds only when no other handle holds
            ' the file, which is what "free" means here.
            Dim fs As System.IO.FileStream = _
                   System.IO.File.Open( _
                   FileName, _
                   IO.FileMode.Open, _
                   IO.FileAccess.ReadWrite, _
                   IO.FileShare.None _
                   )

            fs.Close()

            ' Err.Number stays 0 only if both the open and the close succeeded.
            IsFree = (Err.Number = 0)
        End Function


        Function ExistDir(ByVal DirName As String) As Boolean
            Return My.Computer.FileSystem.DirectoryExists(DirName)
        End Function
        Function x(ByVal FileName As String) As Boolean
            x = True
        End Function


    End Class

    Class TIniFile
        ''' <summary>
        ''' Flat store of all groups: each entry key is the group title and the key name joined by
        ''' DictDelim.
        ''' </summary>
        Private Speicher As Dictionary(Of String, String)
        Private Const DictDelim As String = "|||"
        Sub New()
            Speicher = New Dictionary(Of String, String)
        End Sub
        Sub LoadFile(ByVal Filename As String)
            If Not TGWFile.Exists(Filename) Then Return

            ' Lines are trimmed and blank lines skipped; a line starting with "[" becomes the
            ' current group, and its full text, brackets included, is stored as the group name.
            Dim str As System.IO.StreamReader = New System.IO.StreamReader(Filename)
            Dim akuell As String = ""

            ' Cleared only after the file is known to exist, so a missing file keeps the
            ' previously loaded values.
            Speicher.Clear()
            While Not str.EndOfStream
                Dim akzeile As String = str.ReadLine.Trim
                If Not akzeile = "" Then
                    If IsGroupTitle(akzeile) Then
                        akuell = akzeile
                    Else
                        ' A key line before any group title aborts the load with a message,
                        ' leaving only the entries read so far.
                        If akuell = "" Then
                            MsgBox("fehler iin Datei. Keine  erste Gruppe")
                            str.Close()
                            Return
                        End If
                        ' A key that repeats within the same group takes its last value.
                        Speicher(FormatKey(akuell, GWString.GWStr.Copy2Delim(akzeile, "="))) = GWString.GWStr.CopyFromDelim(akzeile, "=")
                    End If
                End If
            End While
            str.Close()
        End Sub

        ''' <summary>
        ''' Because group titles are stored with their brackets, GroupName must be passed as written
        ''' in the file, for example "[Main]" and not "Main".
        ''' </summary>
        Public Function GetValue(ByVal GroupName As String, ByVal KeyName As String, Optional ByVal DefaultVal As String = "") As String
            Dim Tempvalue As String
            If GetValueExist(GroupName, KeyName, Tempvalue) Then
                Return Tempvalue
            Else
                Return DefaultVal
            End If
        End Function
        ''' <summary>
        ''' Value is only assigned when the key exists; otherwise the caller's variable is left
        ''' unchanged and False is returned.
        ''' </summary>
        Public Function GetValueExist(ByVal GroupName As String, ByVal KeyName As String, ByRef Value As String) As Boolean
            If Speicher.ContainsKey(FormatKey(GroupName, KeyName)) Then
                Value = Speicher(FormatKey(GroupName, KeyName))
                Return True
            End If
            Return False
        End Function
        ''' <summary>
        ''' An existing key is replaced by removing and re-adding it; a missing key is added only
        ''' with AddIfNotExist, else False is returned and nothing changes.
        ''' </summary>
        Public Function SetValue(ByVal GroupName As String, ByVal KeyName As String, ByVal NewVal As String, Optional ByVal AddIfNotExist As Boolean = False) As Boolean
            If Speicher.ContainsKey(FormatKey(GroupName, KeyName)) Then
                Speicher.Remove(FormatKey(GroupName, KeyName))
                Speicher.Add(FormatKey(GroupName, KeyName), NewVal)
                Return True
            Else
                If AddIfNotExist Then
                    Speicher.Add(FormatKey(GroupName, KeyName), NewVal)
                    Return True
                End If
            End If
            Return False
        End Function
        ''' <summary>
        ''' Example: group "[Main]" and key "Port" give "[Main]|||Port".
        ''' </summary>
        Private Function FormatKey(ByVal GroupName As String, ByVal KeyName As String) As String
            FormatKey = GroupName & DictDelim & KeyName
        End Function
        Function IsGroupTitle(ByVal rein As String) As Boolean
            IsGroupTitle = (Left(rein, 1) = "[")
        End Function

        Function Write2File(ByVal FileName As String) As Boolean
            If Not TGWFile.FileCheck(FileName, EFileCheck.FILE_NEW_QUERYEXIST, True) Then Return False
            Dim str As System.IO.StreamWriter = New System.IO.StreamWriter(FileName)
            For Each p As KeyValuePair(Of String, String) In Speicher
            Next

            str.Close()

            Return True
        End Function
        ''' <summary>
        ''' Builds "key=value" lines, each ending in vbCrLf, for every entry whose stored key starts
        ''' with GroupName.
        ''' </summary>
        Function Group2String(ByVal GroupName As String) As String
            Group2String = ""

            For Each kvp As KeyValuePair(Of String, String) In Speicher
                If kvp.Key.StartsWith(GroupName) Then
                    ' Strips the group name and the three-character delimiter; with "[Main]" the
                    ' entry "[Main]|||Port" yields "Port".
                    Group2String = Group2String & kvp.Key.Substring(GroupName.Length + DictDelim.Length) & "=" & kvp.Value & vbCrLf
                End If
            Next

        End Function

    End Class

    Class TGWLogFile
        Public active As Boolean
        Public Extension As String
        Private KeepOpen As Boolean
        Private FileName As String
        Private NameCore As String
        Private Dir As String
        Private Writer As System.IO.StreamWriter
        ''' <summary>
        ''' Column widths for Write, one entry per argument; filled by FormatString, which must be
        ''' set before Write is called with any arguments.
        ''' </summary>
        Private Formats() As String

        WriteOnly Property FormatString() As String
            Set(ByVal value As String)
                ' Entries are separated by ";"; each is read by Write as a width with an optional
                ' part after ",".
                Formats = value.Split(";"c)
            End Set
        End Property

        ''' <summary>
        ''' Closes any open writer first, so switching logs never leaves the previous file handle
        ''' open.
        ''' </summary>
        Function NewLog(ByVal Path As String) As Boolean
            If Writer IsNot Nothing Then
                Writer.Close()
            End If
            Path = GWString.GWStr.DirCheck(Path)
            ' The name is the normalized path, a timestamp in the form yyyy-MM-dd--HH-mm-ss, "-",
            ' NameCore and Extension, so each call gets a new file down to the second.
            FileName = Path & Format(Now, "yyyy-MM-dd--HH-mm-ss") & "-" & NameCore & Extension
            ' Opened in append mode, so two NewLog calls in the same second write into the same
            ' file instead of overwriting it.
            Writer = New System.IO.StreamWriter(FileName, True)
            Return True
        End Function

        Sub WriteLine(ByVal Zeile As String)
            ' With active False nothing is written; this is also the only check, so after Close a
            ' write with active True needs a new NewLog first.
            If Not active Then Return
            Writer.WriteLine("[" & Format(Now, "yyyy-MM-dd  HH:mm:ss") & "]  " & Zeile)
        End Sub

        Sub Write(ByVal ParamArray x() As String)
            If Not active Then Return
            Writer.Write("[" & Format(Now, "yyyy-MM-dd  HH:mm:ss") & "]  ")
            For i As Integer = 0 To x.Length - 1
                If i < Formats.Length Then
                    ' Val reads the leading width, so "10,1" gives 10; the part after "," decides
                    ' the last flag, which is False only when it equals 1.
                    Writer.Write(GWString.GWStr.FormatFixWidth(x(i), "", CInt(Val(Formats(i))), " ", CBool(IIf(Val(GWString.GWStr.CopyFromDelim(Formats(i), ",")) = 1, False, True))))
                Else
                    Writer.Write(" " & x(i))
                End If
            Next
            Writer.WriteLine()
        End Sub

        Sub Close()
            ' Writer is set to Nothing, so a later Close without a NewLog in between would fail.
            Writer.Close()
            Writer.Dispose()
            Writer = Nothing
        End Sub

        ''' <summary>
        ''' NameCore and Extension are set before NewLog, because NewLog uses both to build the file
        ''' name.
        ''' </summary>
        Sub New(ByVal NamensZusatz As String, ByVal Path As String)
            NameCore = NamensZusatz
            Dir = Path
            Writer = Nothing
            active = True
            Extension = ".log"
            NewLog(Path)
        End Sub
    End Class

    Class TZeitmesser
        Private myStartValue As Long = 0
        Private myEndValue As Long = 0
        Private myDuration As Long = 0
        ''' <summary>
        ''' Counter ticks per second, read once in the constructor and used for every conversion.
        ''' </summary>
        Private myFrequency As Long = 0

        Declare Auto Function QueryPerformanceFrequency Lib "Kernel32" (ByRef lpFrequency As Long) As Boolean
        Declare Auto Function QueryPerformanceCounter Lib "Kernel32" (ByRef lpPerformanceCount As Long) As Boolean

        Sub New()
            QueryPerformanceFrequency(myFrequency)
        End Sub

        Sub Start()
            myStartValue = 0
            QueryPerformanceCounter(myStartValue)
        End Sub

        ''' <summary>
        ''' Duration is the tick difference between the last Start and this Stop; calling Stop
        ''' without Start measures from zero ticks.
        ''' </summary>
        Sub [Stop]()
            myEndValue = 0
            QueryPerformanceCounter(myEndValue)
            myDuration = myEndValue - myStartValue
        End Sub

        Sub Reset()
            myStartValue = 0
            myEndValue = 0
            myDuration = 0
        End Sub

        ReadOnly Property DurationInSeconds() As Double
            Get
                ' Long divided by Long with "/" gives a Double; 3,000,000 ticks at 10,000,000 per
                ' second give 0.3 seconds.
                Return myDuration / myFrequency
            End Get
        End Property

        ReadOnly Property DurationInMilliSeconds() As Long
            Get
                ' Rounded to whole milliseconds, so 0.3 seconds gives 300.
                Return CLng(1000 * DurationInSeconds)
            End Get
        End Property

        ReadOnly Property Frequency() As Long
            Get
                Return myFrequency
            End Get
        End Property

        Public Overrides Function ToString() As String
            Return CStr(DurationInMilliSeconds) & " Millisekunden"
        End Function
    End Class

    Class TPrintHelp
        Private gr As System.Drawing.Graphics
        Private PrintBase As System.Drawing.Printing.PrintPageEventArgs
        Private StdFont As System.Drawing.Font
        Private StdFontNorm As System.Drawing.Font
        Private StdFontBold As System.Drawing.Font
        Private CurrentX As Single
        Private CurrentY As Single
        ''' <summary>
        ''' Fixed left margin added to each x on drawing, in the page units of the print Graphics.
        ''' </summary>
        Private Const RandX As Single = 40

        ''' <summary>
        ''' Creates the normal and bold fonts; the normal one is active until BoldOn is called.
        ''' </summary>
        Sub Init(ByVal StdFontName As String, ByVal StdFontSize As Single)
            StdFontNorm = New System.Drawing.Font(StdFontName, StdFontSize)
            StdFont = StdFontNorm
            StdFontBold = New System.Drawing.Font(StdFontName, StdFontSize, System.Drawing.FontStyle.Bold)
        End Sub

        ReadOnly Property X() As Single
            Get
                Return CurrentX
            End Get
        End Property

        ReadOnly Property Y() As Single
            Get
                Return CurrentY
            End Get
        End Property

        Sub BoldOn()
            StdFont = StdFontBold
        End Sub

        Sub BoldOff()
            StdFont = StdFontNorm
        End Sub

        Sub SetGr(ByVal e As System.Drawing.Printing.PrintPageEventArgs)
            PrintBase = e
            gr = e.Graphics
        End Sub

        ''' <summary>
        ''' Draws across the paper width minus the margin on both sides and leaves CurrentX at the
        ''' right end of the line.
        ''' </summary>
        Sub LineFullWid(ByRef y As Single)
            gr.DrawLine(System.Drawing.Pens.Black, RandX, y, PrintBase.PageSettings.PaperSize.Width - RandX, y)
            CurrentX = PrintBase.PageSettings.PaperSize.Width - RandX
        End Sub

        Sub WriteRight(ByVal Zeile As String, ByVal x As Single, ByVal y As Single)
            ' Right-aligns by moving the start left by the measured text width, so the text ends
            ' at x plus the margin.
            Me.Write(Zeile, x - gr.MeasureString(Zeile, StdFont).Width, y)
            CurrentX = x
        End Sub

        ''' <summary>
        ''' y is ByRef and is advanced by the height of "W" in the font, so repeated calls with the
        ''' same variable print line under line.
        ''' </summary>
        Sub WritelnF(ByVal Zeile As String, ByVal f As System.Drawing.Font, ByVal x As Single, ByRef y As Single)
            gr.DrawString(Zeile, f, System.Drawing.Brushes.Black, x + RandX, y)
            y = y + gr.MeasureString("W", f).Height
            CurrentY = y
            CurrentX = 0
        End Sub

        Sub Writeln(ByVal Zeile As String, ByVal x As Single, ByRef y As Single)
            WritelnF(Zeile, StdFont, x, y)
        End Sub

        Sub WriteF(ByVal Zeile As String, ByVal Fnt As System.Drawing.Font, ByVal x As Single, ByVal y As Single)
            gr.DrawString(Zeile, Fnt, System.Drawing.Brushes.Black, x + RandX, y)
            ' CurrentX holds the end of the text without the margin, so it can be passed as the
            ' next x.
            CurrentX = x + gr.MeasureString(Zeile, Fnt).Width
        End Sub

        Sub Write(ByVal Zeile As String, ByVal x As Single, ByVal y As Single)
            WriteF(Zeile, StdFont, x, y)
        End Sub

        Function StdHeight() As Single
            Return gr.MeasureString("W", StdFont).Height
        End Function

        ''' <summary>
        ''' Converts centimetres to hundredths of an inch, the usual unit of print Graphics; 2.54 cm
        ''' gives 100.
        ''' </summary>
        Function cm(ByVal zentimeter As Single) As Single
            Return CSng(zentimeter / 2.54 * 100)
        End Function

        ''' <summary>
        ''' Prints the pieces side by side, moving each next start by 0.87 of the measured width; a
        ''' piece 100 units wide moves the next one by 87.
        ''' </summary>
        Sub WriteFTest(ByVal Fnt As System.Drawing.Font, ByVal x As Single, ByVal y As Single, ByVal ParamArray txt() As String)
            CurrentX = x
            For i As Integer = 0 To UBound(txt)
                gr.DrawString(txt(i), Fnt, System.Drawing.Brushes.Black, CurrentX + RandX, y)
                CurrentX = CSng(CurrentX + gr.MeasureString(txt(i), Fnt).Width * 0.87)
            Next
        End Sub

        Sub WriteTest(ByVal x As Single, ByVal y As Single, ByVal ParamArray txt() As String)
            WriteFTest(StdFont, x, y, txt)
        End Sub
    End Class


    ''' <summary>
    ''' Open dialog that requires the chosen file to exist.
    ''' </summary>
    Public Function OpenDlg(ByRef fn As String, ByVal Title As String, ByVal Filter As String, ByVal RegProject As String, ByVal RegKey As String, ByVal RegSubKey As String) As Boolean
        OpenDlg = OpenSaveDlgIntern(True, fn, False, Title, Filter, RegProject, RegKey, RegSubKey)
    End Function
    ''' <summary>
    ''' Open dialog that also accepts a file name that does not exist yet.
    ''' </summary>
    Public Function OpenNewDlg(ByRef fn As String, ByVal Title As String, ByVal Filter As String, ByVal RegProject As String, ByVal RegKey As String, ByVal RegSubKey As String) As Boolean
        OpenNewDlg = OpenSaveDlgIntern(True, fn, True, Title, Filter, RegProject, RegKey, RegSubKey)
    End Function
    Private Function OpenSaveDlgIntern(ByVal OpenDlg As Boolean, ByRef fn As String, ByVal AllowNew As Boolean, ByVal Title As String, ByVal Filter As String, ByVal RegProject As String, ByVal RegKey As String, ByVal RegSubKey As String) As Boolean

        Dim dlg As System.Windows.Forms.FileDialog
        Dim evtlPath As String

        ' OpenDlg picks the dialog type; both public callers pass True, so an OpenFileDialog is
        ' created.
        dlg = If(OpenDlg, New System.Windows.Forms.OpenFileDialog(), CType(New System.Windows.Forms.SaveFileDialog(), System.Windows.Forms.FileDialog))

        With CType(dlg, System.Windows.Forms.OpenFileDialog)

            .Multiselect = False
            ' CheckFileExists is turned off when new files are allowed, so the dialog accepts a
            ' name of a file not yet created.
            .CheckFileExists = Not AllowNew
            ' Without RegSubKey the dialog starts in the user's Documents folder; otherwise the
            ' start folder is read through Reg.ReadCU under RegSubKey.
            If RegSubKey = "" Then
                .InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
            Else
                .InitialDirectory = Reg.ReadCU("", RegSubKey, "")
            End If
            If Filter <> "" Then
                .Filter = Filter
                .FilterIndex = 1
            End If
            If Title <> "" Then
                .Title = Title
            End If

        End With
        ' fn is only changed when the user confirms, so on cancel the caller keeps its old value.
        Dim result As System.Windows.Forms.DialogResult = dlg.ShowDialog()
        If result = Windows.Forms.DialogResult.OK Then
            fn = dlg.FileName
            OpenSaveDlgIntern = True

            ' The folder of the chosen file is written back under RegSubKey only when RegProject
            ' is given, so the next dialog can start there.
            If Not (RegProject = "") Then
                evtlPath = GWString.GWStr.DirExtractPath(dlg.FileName)
                Reg.WriteCU("", RegSubKey, evtlPath)
            End If

        Else
            OpenSaveDlgIntern = False
        End If
        ' Disposed on both paths after the result has been read.
        dlg.Dispose()
    End Function

    ''' <summary>
    ''' Liest einen Eintrag aus einer Ini-Datei aus
    ''' </summary>
    ''' <param name="fn">Pathname zur Inidatei</param>
    ''' <param name="group">Gruppe</param>
    ''' <param name="key">Schlüssel unter dem der Wert liegt</param>
    ''' <param name="defaultVal">Wert, der im Fehlerfall und bei Nichtvorhandensein der Gruppe oder des Schlüssels,
    ''' zurückgegeben wird</param>
    ''' <returns>Gibt den Wert aus der Inidatei zurück</returns>
    Function IniGetKey(ByVal fn As String, ByVal group As String, ByVal key As String, ByVal defaultVal As String) As String
        Return ""
    End Function

    ''' <summary>
    ''' Next value in the closed range gru..gro, wrapping to gru after gro; with 1..5, wert 5 gives
    ''' ((5-1+1) Mod 5)+1 = 1.
    ''' </summary>
    Function SuccRing(ByVal gru As Integer, ByVal gro As Integer, ByVal wert As Integer) As Integer
        SuccRing = ((wert - gru + 1) Mod (gro - gru + 1)) + gru
    End Function
    ''' <summary>
    ''' Previous value in gru..gro, wrapping to gro before gru; with 1..5, wert 1 gives ((1+5-1-1)
    ''' Mod 5)+1 = 5 and wert 3 gives 2.
    ''' </summary>
    Function DecRing(ByVal gru As Integer, ByVal gro As Integer, ByVal wert As Integer) As Integer
        Dim mod1 As Integer = (gro - gru + 1)
        DecRing = ((wert + mod1 - gru - 1) Mod (mod1)) + gru
    End Function

    ''' <summary>
    ''' Any failed conversion yields 0, so a result of 0 does not tell a zero from invalid input.
    ''' </summary>
    Function GWCDbl(ByRef inp As Object) As Double
        On Error GoTo L0
        GWCDbl = CDbl(inp)
        Exit Function
L0:
        GWCDbl = 0
    End Function

#Region "DatumsStuff"

    ''' <summary>
    ''' Tests if a DateTime Variable lies between StartDate and EndDate
    ''' </summary>
    ''' <param name="test">Given DataTime Variable</param>
    ''' <returns>true if the given DateTime Variable lies between or on Start or End</returns>
    ''' <remarks>Time is ignored. Only the Date part is compared</remarks>
    Function DateFitsInterval(ByVal test As Date, ByVal StartDate As Date, ByVal EndDate As Date) As Boolean
        ' Boundary days are tested first so the time of day cannot exclude them: a test at evening
        ' on EndDate's day is later than EndDate at midnight, yet counts as inside.
        If DateSameDay(test, StartDate) Then Return True
        If DateSameDay(test, EndDate) Then Return True
        ' Only reached when test is on neither boundary day, so a plain Date comparison is enough
        ' here.
        If test < StartDate Then Return False    'testdate
        If test > EndDate Then Return False    'testdate

        Return True

    End Function

    Function DateSameDay(ByVal d1 As Date, ByVal d2 As Date) As Boolean
        ' Compares day, month and year separately, so two values on the same calendar day are
        ' equal whatever their times.
        DateSameDay = d1.Day = d2.Day And d1.Month = d2.Month And d1.Year = d2.Year
    End Function


    ''' <summary>
    ''' Compares 2 DateValues. Time ist ignored only day+month+year is tested
    ''' </summary>
    ''' <param name="vgl">Operand which set the relation between dTest and dbase</param>
    ''' <returns>true if the Operand is true</returns>
    ''' <remarks>Time is ignored. Only the Date part is compared</remarks>
    Function DateCompare(ByVal d1 As Date, _
                                    ByVal d2 As Date, _
                                    ByVal vgl As String) As Boolean
        ' An operator string not listed here matches no case and returns False.
        Select Case vgl
            Case "<"
                'return true if dTest is smaller than dBase
                If DateSameDay(d1, d2) Then
                    Return False
                End If
                ' Different days are known here, so comparing the full values also orders the days
                ' correctly.
                Return (d1 < d2)
            Case ">"
                'return true if dTest is bigger than dBase
                If DateSameDay(d1, d2) Then
                    Return False
                End If
                Return (d1 > d2)
            Case "<="
                'return true if dTest is smaller than or same as dBase
                If DateSameDay(d1, d2) Then
                    Return True
                End If
                Return (d1 < d2)
            Case ">="
                'return true if dTest is bigger than or same as dBase
                If DateSameDay(d1, d2) Then
                    Return True
                End If
                Return (d1 > d2)
            Case "<>"
                '"same day" makes only sence if time is ignored
                If DateSameDay(d1, d2) Then
                    Return False
                Else
                    Return True
                End If
            Case "="
                If DateSameDay(d1, d2) Then
                    Return True
                Else
                    Return False
                End If
        End Select
    End Function
    ''' <summary>
    ''' Shows only the time with a spin control instead of a calendar.
    ''' </summary>
    Sub DateInitTimePicker(ByRef picker As System.Windows.Forms.DateTimePicker)

        With picker
            .CustomFormat = "HH:mm:ss"
            .Format = Windows.Forms.DateTimePickerFormat.Custom
            .ShowUpDown = True
            .ShowCheckBox = False
        End With
    End Sub
    Sub DateInitDatePicker(ByRef picker As System.Windows.Forms.DateTimePicker)
        With picker
            .CustomFormat = "yyyy-MM-dd"
            .Format = Windows.Forms.DateTimePickerFormat.Custom
            .ShowUpDown = False
            .ShowCheckBox = False
        End With
    End Sub

    Sub DateInitPickerDateANDTime(ByRef picker As System.Windows.Forms.DateTimePicker)
        With picker
            .CustomFormat = "yyyy-MM-dd   HH:mm:ss"
            .Format = Windows.Forms.DateTimePickerFormat.Custom
            .ShowUpDown = True
            .ShowCheckBox = False
        End With
    End Sub

    Function DateGetPickerTime(ByVal picker As System.Windows.Forms.DateTimePicker) As TimeSpan
        DateGetPickerTime = picker.Value.TimeOfDay
    End Function
    Function DateGetPickerDate(ByVal picker As System.Windows.Forms.DateTimePicker) As Date
        DateGetPickerDate = picker.Value
    End Function
    ''' <summary>
    ''' Values outside MinDate and MaxDate are clamped, since assigning them to Value directly would
    ''' raise an exception.
    ''' </summary>
    Sub DateSetPickerDate(ByRef ziel As System.Windows.Forms.DateTimePicker, ByVal newval As Date)
        If newval < ziel.MinDate Then
            ziel.Value = ziel.MinDate
        Else
            If newval > ziel.MaxDate Then
                ziel.Value = ziel.MaxDate
            Else
                ziel.Value = newval
            End If
        End If
    End Sub

    Sub DateSetPickerTime(ByRef ziel As System.Windows.Forms.DateTimePicker, ByVal newval As TimeSpan)
        ' Only hours, minutes and seconds are used on a fixed date, so milliseconds and whole days
        ' of the TimeSpan are dropped; 25 hours becomes 01:00:00.
        Dim newDateTime As Date = New Date(2000, 1, 1, newval.Hours, newval.Minutes, newval.Seconds)
        ziel.Value = newDateTime
    End Sub

    ''' <summary>
    ''' Days per month with the Gregorian leap rule; a month outside 1 to 12 matches no case and
    ''' returns 0.
    ''' </summary>
    Function DateMonatsTage(ByVal monat As Integer, ByVal jahr As Integer) As Integer

        Select Case monat
            Case 1, 3, 5, 7, 8, 10, 12
                DateMonatsTage = 31
            Case 4, 6, 9, 11
                DateMonatsTage = 30
            Case 2
                ' Every fourth year is a leap year except whole centuries not divisible by 400:
                ' 2100 gives 28 days, 2400 gives 29.
                If jahr Mod 4 = 0 Then
                    If jahr Mod 100 = 0 Then
                        If jahr Mod 400 = 0 Then
                            DateMonatsTage = 29
                        Else
                            DateMonatsTage = 28
                        End If
                    Else
                        DateMonatsTage = 29
                    End If
                Else
                    DateMonatsTage = 28
                End If
        End Select
    End Function

#End Region


    Public Sub SetMax(ByRef max As Double, ByVal check As Double)
        If check > max Then max = check
    End Sub

    Public Sub FileEmpty(ByVal fn As String)
        ' File.Create makes a new file or truncates an existing one to zero length; closing at
        ' once releases the handle.
        System.IO.File.Create(fn).Close()
    End Sub

End Module
