' Fills a print-layout form from global comment, customer and measurement data, shows it, and
' copies the form's on-screen pixels into a bitmap for printing. SetData must run before the form
' is shown so that the captured image holds the values. DoDialog shows the form at the screen
' origin and lets it paint. It then captures the form into memoryImage and hands that bitmap back
' before closing. DoDialogModeless leaves the form open. Both capture methods use CopyFromScreen,
' so the form has to be visible and uncovered when they run.
Imports System.IO
Imports System.Drawing.Printing
Public Class Druck

    Dim memoryImage As Bitmap

    Private Sub SetData()
        Dim Anz As Byte
        Dim I As Integer

        Dim Kommentare() As String = Split(Globals.Comments, vbCrLf)
        Dim KDat() As String = Split(Globals.KundenDaten, vbCrLf)

        ' At most four comment lines are shown: six lines give Anz = 4, and two lines give Anz =
        ' 2.
        Anz = IIf(Kommentare.Length > 4, 4, Kommentare.Length)

        Dim pcp As StreamReader
        Dim ok As Boolean = False
        Try
            ' If the ini file cannot be opened, ok stays False, and the KDat label edits and the
            ' header boxes are skipped.
            pcp = New StreamReader(My.Application.Info.DirectoryPath & "\settings\PC_Param_default.ini")
            ok = True
        Catch ex As Exception

        End Try
        If ok Then
            If KDat.Length < 4 Then
                ' This makes five elements, so indices 0 to 3 used below exist even when
                ' KundenDaten had fewer lines. Missing entries stay Nothing and concatenate as
                ' empty text.
                ReDim Preserve KDat(4)
            End If
            Dim s2 As String

            ' KDat(0) and KDat(2) hold labels and are replaced by the ini text plus ": " when it
            ' is non-empty. KDat(1) and KDat(3) hold the values shown after them.
            s2 = GWString.GWStr.CopyFromDelim(FileLineStartsWith(pcp, "Comment1"), "=")
            If s2 <> "" Then
                KDat(0) = s2 & ": "
            End If
            s2 = GWString.GWStr.CopyFromDelim(FileLineStartsWith(pcp, "Comment2"), "=")
            If s2 <> "" Then
                KDat(2) = s2 & ": "
            End If
            pcp.Close()
        End If
        For I = 0 To Anz - 1
            ' Empty comment lines are skipped, so that box keeps its designed text.
            If Kommentare(I) <> "" Then
                If I < 4 Then
                    panInfo0.Controls("edtInfo" & I).Text = Kommentare(I)
                Else
                    panInfo1.Controls("edtInfo" & I).Text = Kommentare(I)
                End If
            End If
        Next

        If ok Then
            edtHead0.Text = KDat(0) & " " & KDat(1)
            edtHead1.Text = KDat(2) & " " & KDat(3)
        End If


        edtDate.Text = Now.ToShortDateString & vbCrLf & "Seite 1 / 1"
        edtMessStart.Text = Globals.MessStart
        edtMessENde.Text = Globals.MessEnde
        ' Zeitraum, Zeit
        With InterpretData
            ' Only tariff entry 1 is shown on this page.
            Dim ist As Integer = 1
            txtZeitraum.Text = .tarif(ist).DateFrom & " - " & .tarif(ist).DateTo
            txtZeit.Text = .tarif(ist).TimeFrom.ToString & " - " & .tarif(ist).TimeTo.ToString
            ' There are seven day boxes, txtTagJN0 to txtTagJN6, and each day whose UseDay flag is
            ' set is marked with X.
            For I = 0 To 6
                If .tarif(ist).UseDay(I) Then
                    panWochentage.Controls("txtTagJN" & I).Text = "X"
                Else
                    panWochentage.Controls("txtTagJN" & I).Text = ""
                End If
            Next
            edtWirk.Text = FormatErg(.tarif(ist).CumWirk)
            edtBlind.Text = FormatErg(.tarif(ist).CumBlind)
            edtIstCos.Text = Format(.tarif(ist).CosCalc, "0.00")
            edtKumP.Text = FormatErg(.tarif(ist).MaxPCum / 1000)
            edtZielCos.Text = Format(.tarif(ist).CosZiel, "0.00")
            ' A negative QErf is shown as "0". Otherwise, like MaxPCum, it is divided by 1000
            ' before formatting.
            edtQErf.Text = IIf(.tarif(ist).QErf >= 0, FormatErg(.tarif(ist).QErf / 1000), "0")

        End With


    End Sub

    Public Sub DoDialogModeless()
        SetData()
        Me.Show()
        Me.edtLeer.Focus()
        Me.Refresh()
        ' Under X11 the window is mapped and painted through the message queue: let it paint
        ' before CaptureScreen copies the screen.
        Application.DoEvents()

    End Sub

    Public Sub Drucken(ByVal PSettings As PrinterSettings)
        CaptureScreen()

    End Sub

    Public Sub Drucken_PP(ByVal PSettings As PrinterSettings)
        Dim pf As Object
        pf.Form = Me
        pf.PrintAction = PrintAction.PrintToPrinter
        pf.PrinterSettings = PSettings
        With pf.PrinterSettings.DefaultPageSettings
            .Margins.Right = 0
            .Margins.Left = modGWToolsDiv.GWPrinter.cm(1.5F)
            .Margins.Top = modGWToolsDiv.GWPrinter.cm(1.5F)
        End With
        pf.Print()
    End Sub

    Public Function DoDialog(ByRef DruckImage As Bitmap) As Boolean
        ' Moves the form to the top-left corner, so the screen area copied from Location lies on
        ' screen.
        Top = 0
        Left = 0
        Show()
        ' As in DoDialogModeless: let the form paint, then copy it from the screen into
        ' memoryImage.
        Application.DoEvents()
        CaptureScreen_alt()
        ' The caller receives the same bitmap object that memoryImage holds.
        DruckImage = memoryImage
        DoDialog = True
        Close()

    End Function

    Public Function CaptureScreen() As Bitmap
        ' Sizes the bitmap to the whole form including its border. The screen copy then starts at
        ' the form's location and lands at the bitmap's origin.
        Dim myBitmap As New Bitmap(Me.Width, Me.Height)
        Using g As Graphics = Graphics.FromImage(myBitmap)
            g.CopyFromScreen(Me.Location.X, Me.Location.Y, 0, 0, myBitmap.Size)
        End Using

        Return myBitmap
    End Function

    Private Sub CaptureScreen_alt()

        Dim mGraphics As Graphics = Me.CreateGraphics()
        Dim s As Size = Me.Size
        ' This Bitmap constructor takes its resolution from the form's Graphics object.
        memoryImage = New Bitmap(s.Width, s.Height, mGraphics)
        Dim memoryGraphics As Graphics = System.Drawing.Graphics.FromImage(memoryImage)

        memoryGraphics.CopyFromScreen(Me.Location.X, Me.Location.Y, 0, 0, s)

    End Sub

    Private Sub xxxLager()

    End Sub

End Class
