' Stand-in for the measuring program (the host) and its device, neither of which is to be had
' here. It leaves behind what the host leaves when it opens a measurement: the device's 15-minute
' records as CycP.pqf in the measurement folder, optionally comments.pqf and header.pqf, and the
' folder recorded as the open measurement in the registry, where frmMain_Load reads it.
'
' Aufruf: Messgeraet.exe Eingabe.txt Messordner [--kommentar Datei] [--kopf Datei] [--typ N]
' Eingabe.txt: ein 15-min-Wert je Zeile, "yyyy-MM-dd HH:mm;Spitze P in W;Zähler Wirkarbeit in
' Wh;Zähler Blindarbeit in varh". Zeilen mit # am Anfang sind Kommentare.
Public Module Messgeraet
    ''' <summary>
    ''' frmMain_Load calls Init("Software\a.fendevex\PQBox100") and reads section "Loaded", value
    ''' "Path".
    ''' </summary>
    Public Const REG_LOADED As String = "Software\a.fendevex\PQBox100\Loaded"

    ''' <summary>
    ''' Record times count seconds after the date that frmMain_Load puts into TICKDIFF.
    ''' </summary>
    Public ReadOnly ZeitBasis As New Date(1990, 1, 1, 2, 0, 0)

    Public Const ID_STRUCTP_15MIN As UShort = 306

    ''' <summary>
    ''' GetRecordStructPX2 reads 212 body bytes: time 8 (seconds, then 4 unused), skip 12, PMax 4,
    ''' skip 136, P_Arb 4, skip 44, Q_Arb 4.
    ''' </summary>
    Public Const LEN_STRUCTP_15MIN As Integer = 212
    Private Const OFS_PMAX As Integer = 20
    Private Const OFS_PARB As Integer = 160
    Private Const OFS_QARB As Integer = 208

    Public Structure TMesswert
        Public Zeit As Date
        Public PMax As Single
        Public PArb As Double
        Public QArb As Double
    End Structure

    Function Main(ByVal args() As String) As Integer
        If args.Length < 2 Then
            Console.Error.WriteLine("Aufruf: Messgeraet.exe Eingabe.txt Messordner [--kommentar Datei] [--kopf Datei] [--typ N]")
            Return 1
        End If
        Dim ordner As String = Path.GetFullPath(args(1))
        Dim typ As UShort = 2
        Directory.CreateDirectory(ordner)
        For i As Integer = 2 To args.Length - 2 Step 2
            Select Case args(i)
                Case "--kommentar"
                    WriteLines(Path.Combine(ordner, "comments.pqf"), File.ReadAllLines(args(i + 1)))
                Case "--kopf"
                    WriteLines(Path.Combine(ordner, "header.pqf"), File.ReadAllLines(args(i + 1)))
                Case "--typ"
                    typ = CUShort(args(i + 1))
            End Select
        Next
        WriteCycP(Path.Combine(ordner, "CycP.pqf"), ReadMesswerte(args(0)), typ)
        RecordLoaded(ordner)
        Console.WriteLine("Messung " & ordner & " geschrieben und als geöffnete Messung eingetragen.")
        Return 0
    End Function

    Public Function ReadMesswerte(ByVal fn As String) As List(Of TMesswert)
        Dim werte As New List(Of TMesswert)
        Dim cult As CultureInfo = CultureInfo.InvariantCulture
        For Each zeile As String In File.ReadAllLines(fn)
            If zeile.Trim = "" Or zeile.StartsWith("#") Then Continue For
            Dim f() As String = zeile.Split(";"c)
            Dim m As TMesswert
            m.Zeit = Date.ParseExact(f(0).Trim, "yyyy-MM-dd HH:mm", cult)
            m.PMax = Single.Parse(f(1), cult)
            m.PArb = Double.Parse(f(2), cult)
            m.QArb = Double.Parse(f(3), cult)
            werte.Add(m)
        Next
        Return werte
    End Function

    ''' <summary>
    ''' Header: 16 characters, the file type as big-endian UInt16 (2 for 15-minute records), 30
    ''' characters. Then one record of id 306 per value.
    ''' </summary>
    Public Sub WriteCycP(ByVal fn As String, ByVal werte As IEnumerable(Of TMesswert), Optional ByVal typ As UShort = 2)
        Using bw As New BinaryWriter(File.Create(fn))
            bw.Write(New Byte(15) {})
            WriteUInt16BE(bw, typ)
            bw.Write(New Byte(29) {})
            For Each m As TMesswert In werte
                WriteRecord(bw, ID_STRUCTP_15MIN, Body(m))
            Next
        End Using
    End Sub

    ''' <summary>
    ''' The program shows the energy counters unscaled beside kWh and kvarh, and divides PMax by
    ''' 1000 for kW: the device stores the counters in kWh and kvarh, the peak in W.
    ''' </summary>
    Private Function Body(ByVal m As TMesswert) As Byte()
        Dim b(LEN_STRUCTP_15MIN - 1) As Byte
        BitConverter.GetBytes(CInt((m.Zeit - ZeitBasis).TotalSeconds)).CopyTo(b, 0)
        BitConverter.GetBytes(m.PMax).CopyTo(b, OFS_PMAX)
        BitConverter.GetBytes(CSng(m.PArb / 1000)).CopyTo(b, OFS_PARB)
        BitConverter.GetBytes(CSng(m.QArb / 1000)).CopyTo(b, OFS_QARB)
        Return b
    End Function

    ''' <summary>
    ''' A record: big-endian id, big-endian length, then the body.
    ''' </summary>
    Public Sub WriteRecord(ByVal bw As BinaryWriter, ByVal id As UShort, ByVal b() As Byte)
        WriteUInt16BE(bw, id)
        WriteUInt16BE(bw, CUShort(b.Length))
        bw.Write(b)
    End Sub

    Private Sub WriteUInt16BE(ByVal bw As BinaryWriter, ByVal wert As UShort)
        bw.Write(CByte(wert >> 8))
        bw.Write(CByte(wert And &HFF))
    End Sub

    Private Sub WriteLines(ByVal fn As String, ByVal zeilen() As String)
        File.WriteAllText(fn, String.Join(vbCrLf, zeilen))
    End Sub

    Public Sub RecordLoaded(ByVal ordner As String)
        Using key As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(REG_LOADED)
            key.SetValue("Path", ordner)
        End Using
    End Sub
End Module
