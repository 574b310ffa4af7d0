<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Measurements written by the stand-in of the measuring program, and the start of the program
''' on them as the host leaves it: the folder recorded in the registry.
''' </summary>
Friend Module Hilfe
    ''' <summary>
    ''' The week Mo 02.03.2026 00:15 to Mo 09.03.2026 00:00, 672 quarter hours (k = 1..672). The
    ''' active energy counter rises 1 kWh a quarter hour (k kWh), the reactive one 0.5 kvarh, so
    ''' cos phi is 0.894 everywhere. Peak 10 kW, except Mo 03:00 80 kW, Mo 12:00 50 kW and
    ''' So 08.03. 12:00 90 kW.
    ''' </summary>
    Function Woche() As List(Of Messgeraet.TMesswert)
        Dim werte As New List(Of Messgeraet.TMesswert)
        Dim spitzen As New Dictionary(Of Date, Single) From {
            {New Date(2026, 3, 2, 3, 0, 0), 80000}, {New Date(2026, 3, 2, 12, 0, 0), 50000}, {New Date(2026, 3, 8, 12, 0, 0), 90000}}
        For k As Integer = 1 To 672
            Dim zeit As Date = New Date(2026, 3, 2).AddMinutes(15 * k)
            werte.Add(Wert(zeit, If(spitzen.ContainsKey(zeit), spitzen(zeit), 10000), 1000 * k, 500 * k))
        Next
        Return werte
    End Function

    Function Wert(ByVal zeit As Date, ByVal pMax As Single, ByVal wirkWh As Double, ByVal blindVarh As Double) As Messgeraet.TMesswert
        Dim m As Messgeraet.TMesswert
        m.Zeit = zeit
        m.PMax = pMax
        m.PArb = wirkWh
        m.QArb = blindVarh
        Return m
    End Function

    ''' <summary>
    ''' Writes CycP.pqf into a new folder and prepares the globals as frmMain_Load does: TICKDIFF,
    ''' MessungPath, the measurement period and the tarif dates set to it.
    ''' </summary>
    Function NeueMessung(ByVal werte As IEnumerable(Of Messgeraet.TMesswert)) As String
        Dim ordner As String = Path.Combine(Path.GetTempPath(), "KompAnlageTest-" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(ordner)
        Messgeraet.WriteCycP(Path.Combine(ordner, MIN15_FILE), werte)
        TICKDIFF = Messgeraet.ZeitBasis.Ticks
        Globals.MessungPath = ordner & Path.DirectorySeparatorChar
        InterpretData = New TInterpretData
        InterpretData.GetZeitraum(Globals.MessungPath & MIN15_FILE, Globals.MessStart, Globals.MessEnde)
        InterpretData.SetDateInit(Globals.MessStart, Globals.MessEnde)
        Return ordner
    End Function

    ''' <summary>
    ''' Days as seven characters, Sunday first ("0111110" are the working days), and the daily
    ''' window.
    ''' </summary>
    Sub Tarif(ByVal tage As String, ByVal von As String, ByVal bis As String, Optional ByVal cosZiel As Double = 0.95)
        With InterpretData.tarif(1)
            For i As Integer = 0 To 6
                .UseDay(i) = tage(i) = "1"c
            Next
            .TimeFrom = TimeSpan.Parse(von)
            .TimeTo = TimeSpan.Parse(bis)
            .CosZiel = cosZiel
        End With
    End Sub
End Module

''' <summary>
''' Tests that start the window: the measurement is recorded as the open one, as the host does,
''' and the recording found before is put back afterwards.
''' </summary>
Public MustInherit Class FensterTest
    Implements IDisposable
    Private ReadOnly vorher As Object = Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\" & Messgeraet.REG_LOADED, "Path", Nothing)
    Protected ReadOnly Fenster As New List(Of Form)

    Protected Function Starte(ByVal ordner As String) As frmMain
        Messgeraet.RecordLoaded(ordner)
        InterpretData = New TInterpretData
        dsDaten = New DataSet
        Dim f As New frmMain
        Fenster.Add(f)
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f As Form In Fenster
            f.Dispose()
        Next
        If vorher IsNot Nothing Then Messgeraet.RecordLoaded(CStr(vorher))
    End Sub
End Class
