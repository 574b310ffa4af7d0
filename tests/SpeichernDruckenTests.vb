''' <summary>
''' J4 to J8: save, print, Zusatz, open another measurement, close.
''' </summary>
Public Class SpeichernDruckenTests
    Inherits FensterTest

    ''' <summary>
    ''' Saves a tarif before the window starts and checks that the start shows it. DateFrom 03.03.
    ''' is a Tuesday, so Monday drops out: Tu to Fr 08:00 to 18:00 are 4 x 40 quarter hours, 160 kWh
    ''' and 80 kvarh, and only 10 kW peaks remain.
    ''' </summary>
    <Fact>
    Public Sub Speichern_NaechsterStartZeigtGespeicherteEingabenUndErgebnisse()
        Dim ordner As String = NeueMessung(Woche())
        Tarif("0111110", "08:00", "18:00", 0.95)
        ' Only the start date is moved. DateTo keeps the measurement end, 09.03., that NeueMessung
        ' set through SetDateInit, and the window shows that date later.
        InterpretData.tarif(1).DateFrom = New Date(2026, 3, 3)
        InterpretData.CalculateAll3()
        ' What butSave writes after "Speichern?": Tu to Fr 4 x 40, peak 10 kW.
        InterpretData.Write2File(Globals.MessungPath & "OBVEZA-AL.dat")

        ' Starte records the folder in the registry and creates a new InterpretData, so the
        ' window's fields can only come from the file written above.
        Dim f As frmMain = Starte(ordner)

        Assert.False(f.chkTag1.Checked Or f.chkTag7.Checked)
        Assert.True(f.chkTag2.Checked And f.chkTag6.Checked)
        Assert.Equal(New TimeSpan(8, 0, 0), f.TimeFrom.Value.TimeOfDay)
        Assert.Equal(New TimeSpan(18, 0, 0), f.TimeTo.Value.TimeOfDay)
        Assert.Equal(New Date(2026, 3, 3), f.DateFrom.Value.Date)
        Assert.Equal(New Date(2026, 3, 9), f.DateTo.Value.Date)
        Assert.Equal("0,95", f.edtcos.Text)
        Assert.Equal("160", f.txtCumWirk.Text)
        Assert.Equal("80", f.txtCumBlind.Text)
        Assert.Equal("10", f.txtMaxPCum.Text)
        ' 10 kW x (0,5 - 0,3287) = 1,71 kvar, shown rounded as 2.
        Assert.Equal("2", f.txtQErf.Text)
        ' ReadFile, which the start calls, reports that it has read the file.
        Assert.True(InterpretData.ReadFile(Path.Combine(ordner, "OBVEZA-AL.dat")))
    End Sub

    ''' <summary>
    ''' Druck is built straight from the globals set here. No frmMain is started and no file is
    ''' saved first.
    ''' </summary>
    <Fact>
    Public Sub Drucken_DruckformularZeigtKundeKommentareZeitraumTageUndErgebnisse()
        NeueMessung(Woche())
        Tarif("0111110", "08:00", "18:00", 0.95)
        InterpretData.CalculateAll3()
        Globals.Comments = "Halle 3" & vbCrLf & "Trafo 1"
        ' The lines alternate label and value. The heads show only the values, behind headings
        ' that are not the labels given here.
        Globals.KundenDaten = "Kunde" & vbCrLf & "Muster GmbH" & vbCrLf & "Abteilung" & vbCrLf & "Technik"
        Dim d As New Druck
        Fenster.Add(d)
        d.DoDialogModeless()

        ' The headings come from settings\PC_Param_default.ini.
        Assert.Equal("Firma:  Muster GmbH", d.edtHead0.Text)
        Assert.Equal("Abteilung:  Technik", d.edtHead1.Text)
        Assert.Equal("Halle 3", d.edtInfo0.Text)
        Assert.Equal("Trafo 1", d.edtInfo1.Text)
        Assert.Equal(CStr(New Date(2026, 3, 2, 0, 15, 0)), d.edtMessStart.Text)
        Assert.Equal(CStr(New Date(2026, 3, 9)), d.edtMessENde.Text)
        Assert.Equal("02.03.2026 - 09.03.2026", d.txtZeitraum.Text)
        Assert.Equal("08:00:00 - 18:00:00", d.txtZeit.Text)
        ' txtTagJN1 to txtTagJN5 are Monday to Friday, txtTagJN0 Sunday.
        Assert.Equal("|X|X|X|X|X|", String.Join("|", Enumerable.Range(0, 7).Select(Function(i) d.panWochentage.Controls("txtTagJN" & i).Text)))
        ' These are the same results as Mo to Fr 08:00 to 18:00 in the window: 5 x 40 quarter
        ' hours, peak Mo 12:00 50 kW, and 9 kvar.
        Assert.Equal("200", d.edtWirk.Text)
        Assert.Equal("100", d.edtBlind.Text)
        Assert.Equal("0,89", d.edtIstCos.Text)
        Assert.Equal("50", d.edtKumP.Text)
        Assert.Equal("0,95", d.edtZielCos.Text)
        Assert.Equal("9", d.edtQErf.Text)
        ' The capture is the painted form: the grey customer panel, not what lay beneath it.
        Dim bild As Drawing.Bitmap = d.CaptureScreen()
        ' Takes a point just inside the bottom-right corner of panInfo0 and converts it through
        ' screen coordinates into the form's client coordinates. The bitmap is then read at that
        ' point.
        Dim p As Drawing.Point = d.PointToClient(d.panInfo0.PointToScreen(New Drawing.Point(d.panInfo0.Width - 8, d.panInfo0.Height - 4)))
        Assert.Equal(Drawing.Color.FromArgb(224, 224, 224).ToArgb, bild.GetPixel(p.X, p.Y).ToArgb)
    End Sub

    <Fact>
    Public Sub Zusatz_OeffnetDasZusatzfenster()
        Dim f As frmMain = Starte(NeueMessung(Woche()))
        f.butZusatz.PerformClick()

        ' The click does not return the window it opens, so the test looks for it among the open
        ' forms. Adding it to Fenster lets Dispose close it.
        Dim zusatz As Form = Application.OpenForms.OfType(Of frmAuslegGrafik).FirstOrDefault
        Assert.NotNull(zusatz)
        Fenster.Add(zusatz)
        Assert.True(zusatz.Visible)
    End Sub

    <Fact>
    Public Sub Oeffnen_LaedtDieGewaehlteMessungWieBeimStart()
        Dim erste As String = NeueMessung(Woche())
        ' The second measurement has two records a day apart. NeueMessung leaves the globals on
        ' it, but the window starts on the first folder.
        Dim zweite As String = NeueMessung({Wert(New Date(2026, 4, 7, 10, 0, 0), 1, 1, 1), Wert(New Date(2026, 4, 8, 9, 45, 0), 1, 2, 2)})
        Dim f As frmMain = Starte(erste)
        ' Stores a weekend-only tarif. The checked Tuesday after reopening then shows that the
        ' tarif was reset.
        f.butWE.PerformClick()
        f.butCalc.PerformClick()

        ' OpenMessung takes the path of the CycP file. The registry then holds the folder without
        ' a separator.
        f.OpenMessung(Path.Combine(zweite, MIN15_FILE))

        Assert.Equal(zweite, Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\" & Messgeraet.REG_LOADED, "Path", ""))
        Assert.Equal(Replace(zweite, "/", "\") & "\", f.txtMessung.Text)
        Assert.Equal(CStr(New Date(2026, 4, 7, 10, 0, 0)), f.ZeitraumS.Text)
        Assert.Equal(CStr(New Date(2026, 4, 8, 9, 45, 0)), f.ZeitraumE.Text)
        ' The tarif starts anew: the whole new measurement, all days.
        Assert.Equal(New Date(2026, 4, 7), f.DateFrom.Value.Date)
        Assert.True(f.chkTag2.Checked)
        ' "---" means no result has been calculated for the new measurement.
        Assert.Equal("---", f.txtCosCalc.Text)
    End Sub

    <Fact>
    Public Sub SchliessenUndBeenden_SchliessenDasFenster()
        Dim ordner As String = NeueMessung(Woche())
        Dim f As frmMain = Starte(ordner)
        ' The Close button and the Beenden menu item each dispose of the window. The second start
        ' reuses the same folder.
        f.butClose.PerformClick()
        Assert.True(f.IsDisposed)

        f = Starte(ordner)
        f.BeendenToolStripMenuItem.PerformClick()
        Assert.True(f.IsDisposed)
    End Sub
End Class
