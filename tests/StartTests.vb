''' <summary>
''' J1: start with the measurement that the host recorded.
''' </summary>
Public Class StartTests
    Inherits FensterTest

    <Fact>
    Public Sub Start_ZeigtOrdnerUndZeitraumDerMessung()
        Dim ordner As String = NeueMessung(Woche())
        Dim f As frmMain = Starte(ordner)

        Assert.Equal(Replace(ordner, "/", "\") & "\", f.txtMessung.Text)
        Assert.Equal(CStr(New Date(2026, 3, 2, 0, 15, 0)), f.ZeitraumS.Text)
        Assert.Equal(CStr(New Date(2026, 3, 9)), f.ZeitraumE.Text)
        ' No saved settings: the tarif dates are the measurement period, all days in use.
        Assert.Equal(New Date(2026, 3, 2), f.DateFrom.Value.Date)
        Assert.Equal(New Date(2026, 3, 9), f.DateTo.Value.Date)
        Assert.True(f.chkTag1.Checked And f.chkTag4.Checked And f.chkTag7.Checked)
    End Sub

    <Fact>
    Public Sub GetZeitraum_UeberspringtDatensaetzeAndererIdNachIhrerLaenge()
        Dim ordner As String = NeueMessung({Wert(New Date(2026, 3, 2, 0, 15, 0), 1, 1, 1),
                                            Wert(New Date(2026, 3, 2, 0, 30, 0), 1, 2, 2)})
        Dim fn As String = Path.Combine(ordner, MIN15_FILE)
        ' A record of id 7 with a body of bytes of every value, before the second 15-minute record.
        Dim fremd As New MemoryStream
        Dim body(299) As Byte
        For i As Integer = 0 To 299
            body(i) = CByte(i Mod 256)
        Next
        Messgeraet.WriteRecord(New BinaryWriter(fremd), 7, body)
        Dim alt As List(Of Byte) = File.ReadAllBytes(fn).ToList
        alt.InsertRange(48 + 216, fremd.ToArray)
        File.WriteAllBytes(fn, alt.ToArray)

        Dim von, bis As Date
        InterpretData.GetZeitraum(fn, von, bis)

        Assert.Equal(New Date(2026, 3, 2, 0, 15, 0), von)
        Assert.Equal(New Date(2026, 3, 2, 0, 30, 0), bis)
    End Sub
End Class
