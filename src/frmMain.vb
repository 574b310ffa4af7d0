' Edits the tarif inputs of one measurement folder and shows the computed results. On load the
' folder comes from the registry, the measurement span from the 15-minute file, and the inputs
' either from the saved OBVEZA-AL.dat or from that span. Data2Struct checks the picker dates
' against the span and copies the dialog into the tarif at CurrIndex; Calculate then runs
' CalculateAll3, and RefreshDlg copies the tarif back into the controls. InterpretData and Globals
' hold the state these steps share. PrintImage_PrintPage prints a captured bitmap of the Druck
' form, while PrnDoc_PrintPage writes a text report through GWPrinter.
Imports System.Drawing.Printing
Public Class frmMain

    ''' <summary>
    ''' Returns an empty string whatever id is passed.
    ''' </summary>
    Public Function LoadRes(ByVal id As String) As String
        LoadRes = ""
    End Function

    ''' <summary>
    ''' Reverse of Data2Struct: day flags, dates, times and target cos of tarif Index go into the
    ''' controls, then the computed sums, cos, maximum and capacitor power.
    ''' </summary>
    Public Sub RefreshDlg(ByVal Index As Integer)
        Dim I As Integer
        Dim chkTag As CheckBox

        '========= Checkboxes für Tage
        With InterpretData
            For I = 1 To 7
                ' Checkboxes are found by name inside panTage, so chkTag1 to chkTag7 must exist
                ' there; chkTagN shows UseDay(N-1).
                chkTag = CType(Me.Controls(panTage.Name).Controls("chkTag" & I), CheckBox)
                chkTag.Checked = .tarif(Index).UseDay(I - 1)
            Next


            '=================== Datum
            Call RefreshDate(Index)
            '=================== Zeit
            Call RefreshTime(Index)
            edtcos.Text = Format(.tarif(Index).CosZiel, "0.00")


            ' ExistData is set to True right here, so the result block below runs on every
            ' refresh.
            ExistData = True

            If ExistData Then
                With InterpretData
                    With .tarif(Index)

                        txtCumWirk.Text = FormatErg(.CumWirk)
                        txtCumBlind.Text = FormatErg(.CumBlind)
                        ' When both sums are zero, "---" is shown instead of CosCalc.
                        If .CumWirk = 0 And .CumBlind = 0 Then
                            txtCosCalc.Text = "---"
                        Else
                            txtCosCalc.Text = Format(.CosCalc, "0.00")
                        End If
                        ' Stored values are divided by 1000 for display; the printout labels the
                        ' same figures kW and kVAr. Example: MaxPCum 12500 is shown as
                        ' FormatErg(12.5).
                        txtMaxPCum.Text = FormatErg(.MaxPCum / 1000)
                        ' A negative QErf (printed as "ind") is shown as "0" here. IIf evaluates
                        ' both branches, so FormatErg runs in either case.
                        txtQErf.Text = IIf(.QErf >= 0, FormatErg(.QErf / 1000), "0")

                    End With

                End With
            End If

        End With

    End Sub
    Private Sub RefreshDate(ByVal index As Integer)
        With InterpretData

            DateSetPickerDate(DateFrom, .tarif(index).DateFrom)
            DateSetPickerDate(DateTo, .tarif(index).DateTo)


        End With
    End Sub

    Private Sub RefreshTime(ByVal Index As Integer)
        With InterpretData
            DateSetPickerTime(TimeFrom, .tarif(Index).TimeFrom)
            DateSetPickerTime(TimeTo, .tarif(Index).TimeTo)
        End With
    End Sub
    Private Function GetTimeFrom() As TimeSpan
        GetTimeFrom = TimeFrom.Value.TimeOfDay
    End Function
    Private Function GetTimeTo() As TimeSpan
        GetTimeTo = TimeTo.Value.TimeOfDay
    End Function

    ''' <summary>
    ''' Returns the full picker value; Data2Struct keeps only its .Date part.
    ''' </summary>
    Private Function GetDateFrom() As Date
        GetDateFrom = DateFrom.Value
    End Function

    Private Function GetDateTo() As Date
        GetDateTo = DateTo.Value

    End Function
    ''' <summary>
    ''' Copies the dialog into tarif Index. Returns False after a date message, or silently on any
    ''' runtime error; fields written before an error keep their new values.
    ''' </summary>
    Private Function Data2Struct(ByVal Index As Integer) As Boolean
        On Error GoTo L0

        Dim dtFrom As Date
        Dim dtTo As Date
        Dim I As Integer
        Dim chkTag As CheckBox

        dtFrom = GetDateFrom()
        dtTo = GetDateTo()

        ' Both ends are checked against Globals.MessStart and MessEnde, which frmMain_Load passes
        ' to GetZeitraum.
        If Not DateFitsInterval(dtFrom, Globals.MessStart, Globals.MessEnde) Then
            MsgBox("Angegebener Startzeitpunkt nicht in der Messung enthalten", MsgBoxStyle.OkOnly, dtFrom.ToString)
            Return False
        End If

        If Not DateFitsInterval(dtTo, Globals.MessStart, Globals.MessEnde) Then
            MsgBox("Angegebener Endzeitpunkt nicht in der Messung enthalten", MsgBoxStyle.OkOnly, dtTo.ToString)
            Return False
        End If

        ' Compares the full picker values before .Date is taken; equal values pass.
        If dtTo < dtFrom Then
            MsgBox("Endzeitpunkt vor dem Startzeitpunkt!")
            Return False
        End If


        '========= Checkboxes für Tage
        For I = 1 To 7
            chkTag = CType(Me.Controls(panTage.Name).Controls("chkTag" & I), CheckBox)
            ' Same mapping as RefreshDlg: chkTagN is stored in UseDay(N-1).
            InterpretData.tarif(Index).UseDay(I - 1) = chkTag.Checked
        Next


        With InterpretData
            .tarif(Index).TimeFrom = DateGetPickerTime(TimeFrom)
            .tarif(Index).TimeTo = DateGetPickerTime(TimeTo)
            ' Only the calendar day is stored; the daily window comes from the time pickers above.
            .tarif(Index).DateFrom = dtFrom.Date
            .tarif(Index).DateTo = dtTo.Date


            .tarif(Index).CosZiel = GWCDbl(edtcos.Text)

        End With
        Return True

' Error exit reached through On Error GoTo; no message is shown here, unlike the date checks.
L0:
        Err.Clear()
        Return False
    End Function

    ''' <summary>
    ''' Also called by OpenMessung to load a newly chosen folder with fresh state.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' TICKDIFF is set before any measurement file is read.
        TICKDIFF = New Date(1990, 1, 1, 2, 0, 0).Ticks

        DateInitTimePicker(TimeTo)
        DateInitTimePicker(TimeFrom)
        DateInitDatePicker(DateFrom)
        DateInitDatePicker(DateTo)
        DateFrom.CustomFormat = "dd-MM-yyyy"
        DateTo.CustomFormat = "dd-MM-yyyy"

        Init(REG_BASE)

        Globals.MessungPath = Reg.ReadCU("Loaded", "Path", "")

        ' Without a stored path End stops the whole application at once, without the usual form
        ' closing events.
        If Globals.MessungPath = "" Then
            MsgBox(MSG_NOTHINGOPEN)
            End
        End If
        ' Normalises the path so file names can be appended directly. Example: "D:/Mess" becomes
        ' "D:\Mess\".
        Globals.MessungPath = Replace(Globals.MessungPath, "/", "\")

        If Strings.Right(Globals.MessungPath, 1) <> "\" Then
            Globals.MessungPath = Globals.MessungPath & "\"
        End If

        '-------------- Zeitraum_Gesamt------------
        If My.Computer.FileSystem.FileExists(Globals.MessungPath & MIN15_FILE) Then
            ' The 15-minute file is required; without it the application ends below.
            InterpretData.GetZeitraum(Globals.MessungPath & MIN15_FILE, Globals.MessStart, Globals.MessEnde)
        Else
            MsgBox(MSG_NOCYCP)
            End
        End If

        txtMessung.Text = Globals.MessungPath
        ' Saved inputs are read if present; otherwise the dates are set from the measurement span,
        ' then the data set is created and filled, in that order.
        If My.Computer.FileSystem.FileExists(Globals.MessungPath & "OBVEZA-AL.dat") Then
            InterpretData.ReadFile(Globals.MessungPath & "OBVEZA-AL.dat")
        Else
            InterpretData.SetDateInit(Globals.MessStart, Globals.MessEnde)
            DataSetCreate()
            Struct2Dataset(True)
        End If

        ZeitraumS.Text = Globals.MessStart
        ZeitraumE.Text = Globals.MessEnde

        Globals.Comments = ""
        ' A missing or unreadable comments file leaves Comments empty; any exception is swallowed.
        Try
            Globals.Comments = My.Computer.FileSystem.ReadAllText(Globals.MessungPath & "comments.pqf")
        Catch
            'No comments
        End Try

        Globals.KundenDaten = ""
        Try
            Globals.KundenDaten = My.Computer.FileSystem.ReadAllText(Globals.MessungPath & "header.pqf")
        Catch
            'No customer data
        End Try


        Globals.Titel = Reg.ReadCU("OBVEZA_AL", "DruckTitel", "")
        Globals.Zeile2 = Reg.ReadCU("OBVEZA_AL", "DruckZ2", "")


        ' The dialog edits tarif 1; the print loop also uses tarif 1.
        CurrIndex = 1
        RefreshDlg(CurrIndex)


        GWPrinter.Init("Arial", 10)


    End Sub
    ''' <summary>
    ''' Index into InterpretData.tarif used by Calculate and Save; set only in frmMain_Load.
    ''' </summary>
    Private CurrIndex As Integer
    Private first As Boolean
    Private ExistData As Boolean
    ''' <summary>
    ''' Last captured Druck image; kept until the next print replaces it.
    ''' </summary>
    Private DruckBmp As System.Drawing.Bitmap
    Private FormShot As System.Drawing.Bitmap

    Private Sub butCalc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCalc.Click
        Call Calculate()
    End Sub

    Private Sub butClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butClose.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Results are recalculated and redisplayed only when Data2Struct accepted the inputs;
    ''' otherwise the shown results stay unchanged.
    ''' </summary>
    Public Sub Calculate()
        If Data2Struct(CurrIndex) Then
            InterpretData.CalculateAll3()
            RefreshDlg(CurrIndex)
        End If
    End Sub
    Private Sub butWerktag_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butWerktag.Click
        Call SetTage(True)
    End Sub
    ''' <summary>
    ''' True checks chkTag2 to chkTag6 and clears chkTag1 and chkTag7; False does the opposite. Only
    ''' the checkboxes change; the tarif takes them on the next Data2Struct.
    ''' </summary>
    Private Sub SetTage(ByVal werktage As Boolean)
        Me.chkTag2.Checked = werktage
        Me.chkTag3.Checked = werktage
        Me.chkTag4.Checked = werktage
        Me.chkTag5.Checked = werktage
        Me.chkTag6.Checked = werktage
        Me.chkTag7.Checked = (Not werktage)
        Me.chkTag1.Checked = (Not werktage)

    End Sub
    Private Sub butWE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butWE.Click
        Call SetTage(False)
    End Sub
    Private Sub butSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butSave.Click
        If MsgBox("Speichern?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            ' After a failed date check nothing is written: the message has been shown and the
            ' saved file stays as it was.
            If Data2Struct(CurrIndex) Then
                ' Same file frmMain_Load reads, so the inputs come back when this folder is next
                ' opened.
                InterpretData.Write2File(Globals.MessungPath & "OBVEZA-AL.dat")
            End If
        End If
    End Sub
    Private Sub MP_Open_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MP_Open.Click
        Dim FN As String = ""

        ' The filter asks for CycP.pqf, but OpenMessung uses only its folder.
        If OpenDlg(FN, "Messung öffnen", "15-min-Leistungswerte (CycP.pqf)|CycP.pqf", "", "", "") Then
            OpenMessung(FN)
        End If
    End Sub
    ''' <summary>
    ''' The folder of FN becomes the open measurement and is loaded as at start, with the tarif
    ''' inputs and the data set made anew.
    ''' </summary>
    Friend Sub OpenMessung(ByVal FN As String)
        ' Registry is written first because frmMain_Load reads the path from it.
        Reg.WriteCU("Loaded", "Path", My.Computer.FileSystem.GetParentPath(FN))
        ' Fresh InterpretData and dsDaten are created before reloading, so no inputs of the
        ' previous measurement carry over.
        InterpretData = New TInterpretData
        dsDaten = New DataSet
        frmMain_Load(Me, EventArgs.Empty)
    End Sub
    Private Sub BeendenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BeendenToolStripMenuItem.Click
        Me.Close()
    End Sub


    ''' <summary>
    ''' Draws the captured DruckBmp at its own size, 75 units in from the page origin, on a single
    ''' page.
    ''' </summary>
    Private Sub PrintImage_PrintPage(ByVal sender As Object, _
        ByVal e As System.Drawing.Printing.PrintPageEventArgs) _
        Handles PrnDoc.PrintPage
        Dim PrintOff As Integer
        PrintOff = 75
        e.Graphics.DrawImage(DruckBmp, PrintOff, PrintOff, DruckBmp.Width, DruckBmp.Height)
    End Sub

    ''' <summary>
    ''' Margins are 1.5 cm; the Druck form is shown at 0,0, captured and closed before the printer
    ''' dialog opens.
    ''' </summary>
    Private Sub butPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butPrint.Click
        With PrnDoc
            .DefaultPageSettings.Margins.Left = GWPrinter.cm(1.5)
            .DefaultPageSettings.Margins.Top = GWPrinter.cm(1.5)
            .DocumentName = "Auslegungsdaten"
        End With
        With PrnSel
            .Document = PrnDoc

            Druck.Left = 0
            Druck.Top = 0
            Druck.DoDialogModeless()
            ' The previous capture is disposed before being replaced.
            If DruckBmp IsNot Nothing Then DruckBmp.Dispose()
            DruckBmp = Druck.CaptureScreen
            Druck.Close()


            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                PrnDoc.Print()
            End If
        End With
    End Sub
    ''' <summary>
    ''' Same printer dialog without a screen capture and with a 5 cm left margin.
    ''' </summary>
    Private Sub butPrint_Click_Alt(ByVal sender As System.Object, ByVal e As System.EventArgs)
        With PrnDoc
            .DefaultPageSettings.Margins.Left = GWPrinter.cm(5)
            .DocumentName = "Auslegungsdaten"
        End With
        With PrnSel
            .Document = PrnDoc
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                PrnDoc.Print()
            End If
        End With
    End Sub
    ''' <summary>
    ''' Column layout: x = 270 for labels and colons, x2 = 470 for the daily window, xDopu = 610 for
    ''' weekdays. Numbers are right-aligned at (270 + 470) / 2 = 370 with units starting at 382.
    ''' </summary>
    Private Sub PrnDoc_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim y As Single = 0.0F
        Dim x As Single = 270.0F
        Dim x2 As Single = x + 50 * 4
        Dim xDopu As Single = x + 85 * 4
        Dim fnt As New Drawing.Font("Courier New", 10, FontStyle.Bold)
        Dim fntSymbol As New Drawing.Font("Symbol", 10)
        Dim I As Integer

        GWPrinter.SetGr(e)

        Call PrintHeader(Globals.Titel, Globals.Zeile2, y)
        Call PrintSubHeader(Globals.Comments, x, y)
        y += 3 * GWPrinter.StdHeight

        With InterpretData
            ' Loop runs once, printing tarif 1, the one the dialog edits.
            For I = 1 To 1

                GWPrinter.BoldOn()

                GWPrinter.Write("Berechnungszeitraum Tarif " & I, 0, y)
                GWPrinter.Write("Zeitraum", x, y)
                GWPrinter.Write("Täglich von bis", x2, y)
                GWPrinter.Writeln("Wochentage", xDopu, y)

                GWPrinter.BoldOff()

                GWPrinter.Write(.tarif(I).DateFrom & " - " & .tarif(I).DateTo, x, y)
                GWPrinter.Write(.tarif(I).TimeFrom.ToString() & " - " & .tarif(I).TimeTo.ToString(), x2, y)
                ' Day letters and DayString(I) use the same monospaced font, so each flag lines up
                ' under its letter.
                GWPrinter.WritelnF("M D M D F S S", fnt, xDopu, y)

                GWPrinter.WritelnF(.DayString(I), fnt, xDopu, y)
                GWPrinter.Write("Aufgel. Wirkarbeit bei Energiebezug", 0, y)
                GWPrinter.Write(":", x, y)
                GWPrinter.WriteRight(Format(.tarif(I).CumWirk / 1000, "0.00"), (x + x2) / 2, y)
                GWPrinter.Writeln("kWh", (x + x2) / 2 + 12, y)

                GWPrinter.Write("Aufgelaufene induktive Blindarbeit", 0, y)
                GWPrinter.Write(":", x, y)
                GWPrinter.WriteRight(Format(.tarif(I).CumBlind / 1000, "0.00"), (x + x2) / 2, y)
                GWPrinter.Writeln("kVArh", (x + x2) / 2 + 12, y)

                GWPrinter.Write("cos", 0, y)
                ' "j" in the Symbol font prints the Greek phi, giving "cos φ1".
                GWPrinter.WriteF("j", fntSymbol, GWPrinter.X, y)
                GWPrinter.Write("1", GWPrinter.X, y)
                GWPrinter.Write(":", x, y)
                GWPrinter.WriteRight(Format(.tarif(I).CosCalc, "0.00"), (x + x2) / 2, y)
                GWPrinter.Writeln("", 0, y)

                GWPrinter.Write("Maximum Pkum der Messperiode", 0, y)
                GWPrinter.Write(":", x, y)
                GWPrinter.WriteRight(Format(.tarif(I).MaxPCum / 1000, "0.00"), (x + x2) / 2, y)
                GWPrinter.Writeln("kW", (x + x2) / 2 + 12, y)

                GWPrinter.Write("Zielcos", 0, y)
                GWPrinter.WriteF("j", fntSymbol, GWPrinter.X, y)
                GWPrinter.Write(":", x, y)
                GWPrinter.WriteRight(Format(.tarif(I).CosZiel, "0.00"), (x + x2) / 2, y)
                GWPrinter.Writeln("", 0, y)

                y += GWPrinter.StdHeight / 2

                GWPrinter.LineFullWid(y)

                y += GWPrinter.StdHeight / 2

                GWPrinter.Write("Erforderliche Kondensatorleistung", 0, y)
                GWPrinter.Write(":", x, y)
                ' Printed as a magnitude; the sign picks "ind" for negative and "kap" otherwise,
                ' so zero prints as "kap".
                GWPrinter.WriteRight(Format(Math.Abs(.tarif(I).QErf) / 1000, "0.00"), (x + x2) / 2, y)
                GWPrinter.Writeln("kVAr " & IIf(.tarif(I).QErf < 0, " ind", " kap"), (x + x2) / 2 + 12, y)

                y += 3 * GWPrinter.StdHeight

            Next
        End With
    End Sub

    ''' <summary>
    ''' Writes two header lines, then a full-width rule with 9 units of space above and below; y is
    ''' advanced for the caller.
    ''' </summary>
    Public Sub PrintHeader(ByVal Zeile1 As String, ByVal Zeile2 As String, ByRef y As Single)
        Dim fnt As New Drawing.Font("Arial", 16, FontStyle.Bold)
        Dim fntS As New Drawing.Font("Arial", 10)

        With GWPrinter
            .WritelnF(Zeile1, fnt, 0, y)
            .WritelnF(Zeile2, fntS, 0, y)
            y += 9
            .LineFullWid(y)
            y += 9
            fnt.Dispose()
            fntS.Dispose()
        End With
    End Sub
    ''' <summary>
    ''' Lines come from Globals.Comments split on CRLF; empty lines are skipped but still counted,
    ''' so "a", "", "b" prints Comment 1 and Comment 3. The print date follows.
    ''' </summary>
    Public Sub PrintSubHeader(ByVal SubHeadText As String, ByVal xDopu As Single, ByRef y As Single)
        Dim I As Byte
        Dim Comments() As String

        Comments = Split(Globals.Comments, vbCrLf)

        With GWPrinter
            For I = 0 To Comments.Length - 1
                If Comments(I) <> "" Then
                    .Write("Comment " & I + 1, 0, y)
                    .Write(":", xDopu, y)
                    .Writeln(Comments(I), xDopu + 25, y)
                End If
            Next

            .Write("Druckdatum", 0, y)
            .Write(":", xDopu, y)
            .Writeln(Now.ToString, xDopu + 25, y)
        End With


    End Sub

    Private Sub butZusatz_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butZusatz.Click
        frmAuslegGrafik.Show()
    End Sub
    Private Sub picNote1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picNote1.Click
    End Sub
    Private Sub butNote_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butNote.Click
        ShowNote(0)
    End Sub
    ''' <summary>
    ''' Only index 0 shows a note; any other index does nothing.
    ''' </summary>
    Private Sub ShowNote(ByVal index As Integer)

        If index = 0 Then
            MsgBox("Um jeweils den ganzen Tag zu überwachen, geben Sie für 'von' und 'bis' dieselbe Zeit ein.")
            Exit Sub
        End If

    End Sub
End Class
