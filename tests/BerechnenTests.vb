''' <summary>
''' J2 and J3: edit the tarif window and calculate it. The figures come from Hilfe.Woche: k kWh
''' and k/2 kvarh at quarter hour k, so a section's energy is its count of quarter hours.
''' </summary>
Public Class BerechnenTests
    Inherits FensterTest

    <Fact>
    Public Sub WochenendeUndWerktage_SetzenDieTageSonntagZuerst()
        Dim f As frmMain = Starte(NeueMessung(Woche()))

        f.butWE.PerformClick()
        Assert.True(f.chkTag1.Checked And f.chkTag7.Checked)
        Assert.False(f.chkTag2.Checked Or f.chkTag3.Checked Or f.chkTag4.Checked Or f.chkTag5.Checked Or f.chkTag6.Checked)
        f.butWerktag.PerformClick()
        f.butCalc.PerformClick()

        Assert.Equal({False, True, True, True, True, True, False}, InterpretData.tarif(1).UseDay.Take(7).ToArray)
    End Sub

    <Fact>
    Public Sub Werktage08Bis18_Berechnen_ZeigtErgebnis()
        Dim f As frmMain = Starte(NeueMessung(Woche()))

        f.butWerktag.PerformClick()
        f.TimeFrom.Value = New Date(2000, 1, 1, 8, 0, 0)
        f.TimeTo.Value = New Date(2000, 1, 1, 18, 0, 0)
        f.edtcos.Text = "0,95"
        f.butCalc.PerformClick()

        ' Mo to Fr, each 08:00 to 18:00: 5 x 40 quarter hours. Peak Mo 12:00.
        Assert.Equal("200", f.txtCumWirk.Text)
        Assert.Equal("100", f.txtCumBlind.Text)
        Assert.Equal("0,89", f.txtCosCalc.Text)
        Assert.Equal("50", f.txtMaxPCum.Text)
        ' 50 kW x (tan phi 0,5 - tan(acos 0,95) 0,3287) = 8,57 kvar
        Assert.Equal("9", f.txtQErf.Text)

        ' Measured cos above the target: the need is negative and shows as 0.
        f.edtcos.Text = "0,8"
        f.butCalc.PerformClick()
        Assert.True(InterpretData.tarif(1).QErf < 0)
        Assert.Equal("0", f.txtQErf.Text)
    End Sub

    <Fact>
    Public Sub DatumAusserhalbDerMessung_WirdErkannt()
        Dim start As New Date(2026, 3, 2, 0, 15, 0), ende As New Date(2026, 3, 9)
        ' Only the day counts, not the time of the measurement start.
        Assert.True(DateFitsInterval(New Date(2026, 3, 2), start, ende))
        Assert.True(DateFitsInterval(New Date(2026, 3, 9, 12, 0, 0), start, ende))
        Assert.False(DateFitsInterval(New Date(2026, 3, 1, 23, 0, 0), start, ende))
        Assert.False(DateFitsInterval(New Date(2026, 3, 10), start, ende))
    End Sub

    <Fact>
    Public Sub GanzeMessung_NimmtLetztenZaehlerstandUndSpitzeAllerDatensaetze()
        NeueMessung(Woche())
        Tarif("1111111", "00:00", "00:00", 0.8)
        InterpretData.CalculateAll3()

        With InterpretData.tarif(1)
            Assert.Equal(672, .CumWirk)
            Assert.Equal(336, .CumBlind)
            Assert.Equal(90000, .MaxPCum)
            Assert.Equal(0.894, .CosCalc, 3)
            Assert.Equal(90000 * (0.5 - 0.75), .QErf, 6)
        End With
    End Sub

    <Theory>
    <InlineData("0111110", "08:00", "18:00", 200, 50000)>
    <InlineData("1111111", "22:00", "06:00", 223, 80000)>
    <InlineData("1000000", "00:00", "00:00", 96, 90000)>
    <InlineData("0111110", "00:00", "00:00", 479, 80000)>
    Public Sub Tagesfenster_ZaehltNurDieAbschnitteImFenster(ByVal tage As String, ByVal von As String, ByVal bis As String, ByVal wirk As Double, ByVal spitze As Double)
        ' 08-18 on working days: 5 x 40. 22-06 across midnight: Mo 00:15-06:00 23, six nights of 32,
        ' So 22:00 to the last record Mo 00:00 8. Sunday alone: So 00:00 to Mo 00:00, the record at
        ' Mo 00:00 counts for Sunday by the midnight rule, 96. Working days whole: Mo 00:15 to
        ' Sa 00:00 (k = 480) 479; the last record Mo 09.03. 00:00 is a section of one record
        ' and adds nothing.
        NeueMessung(Woche())
        Tarif(tage, von, bis)
        InterpretData.CalculateAll3()

        Assert.Equal(wirk, InterpretData.tarif(1).CumWirk)
        Assert.Equal(wirk / 2, InterpretData.tarif(1).CumBlind)
        Assert.Equal(spitze, InterpretData.tarif(1).MaxPCum)
    End Sub

    <Fact>
    Public Sub KuerzererDatumsbereich_ZaehltNurDessenTage()
        ' Wednesday alone: its records 00:00 (k = 192) to 23:45 (k = 287).
        NeueMessung(Woche())
        Tarif("1111111", "00:00", "00:00")
        InterpretData.tarif(1).DateFrom = New Date(2026, 3, 4)
        InterpretData.tarif(1).DateTo = New Date(2026, 3, 4)
        InterpretData.CalculateAll3()

        Assert.Equal(95, InterpretData.tarif(1).CumWirk)
        Assert.Equal(10000, InterpretData.tarif(1).MaxPCum)
    End Sub

    <Fact>
    Public Sub CosUndKompensationsleistung_Sonderfaelle()
        ' No reactive energy: cos 1. No active energy: cos 0. Target 0: the fixed large value.
        NeueMessung({Wert(New Date(2026, 3, 2, 0, 15, 0), 4000, 1000, 0), Wert(New Date(2026, 3, 2, 0, 30, 0), 4000, 2000, 0)})
        Tarif("1111111", "00:00", "00:00", 0)
        InterpretData.CalculateAll3()
        Assert.Equal(1, InterpretData.tarif(1).CosCalc)
        Assert.Equal(99999999, InterpretData.tarif(1).QErf)

        NeueMessung({Wert(New Date(2026, 3, 2, 0, 15, 0), 4000, 0, 1000), Wert(New Date(2026, 3, 2, 0, 30, 0), 4000, 0, 2000)})
        Tarif("1111111", "00:00", "00:00")
        InterpretData.CalculateAll3()
        Assert.Equal(0, InterpretData.tarif(1).CosCalc)
    End Sub
End Class
