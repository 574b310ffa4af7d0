' Evaluates a measurement's 15-minute power records against one tariff window and keeps the
' results in shared structures, a DataSet and a text file. TPQBox100File opens the file named by
' MIN15_FILE inside Globals.MessungPath, checks its header and yields one TMessungP per record of
' id 306. The CalculateAll variants of TInterpretData pull these records in file order, keep those
' whose date, weekday and time of day fall in tarif(1), sum counter differences over each
' in-window section, pass each PMax to SetMaxIfBigger, then derive phase angle, power factor and
' required reactive power. Only tarif(1) takes part in calculation, dataset transfer and file
' storage, though five entries exist. Struct2Dataset needs DataSetCreate to have run first, and
' each calculation opens, walks and closes the one reader held by its instance, so calls on one
' instance must not overlap.
Option Explicit On

Imports System.text
Imports System.IO
Imports System.Globalization


Partial Module ModMain
    Public Const DEVELOP As Boolean = False

    ''' <summary>
    ''' Module-wide string that CheckIsBereich, CheckIsBereich2 and CheckIsBereich3 set to empty
    ''' whenever a record falls inside a window that does not cross midnight.
    ''' </summary>
    Public TestStr As String

    'Registry-Schlüssel
    Public Const REG_BASE As String = "Software\a.fendevex\PQBox100"
    Public Const REG_KBR As String = "KBR_AL"
    Public Const REG_MISC As String = "Misc"
    Public Const REG_PRINT As String = "Print"


    Public Const KBR_FILE As String = "KBR-AL.dat"
    Public Const KBR_FILEXML As String = "KBR-AL-Data.xml"

    ''' <summary>
    ''' Appended directly to Globals.MessungPath by every calculation with no separator added, so
    ''' that path must already end with a directory separator.
    ''' </summary>
    Public Const MIN15_FILE As String = "CycP.pqf"

    ''' <summary>
    ''' Shown by OpenFile when the header's file type is not 2; the ChrW codes insert the umlauts so
    ''' the text does not depend on the source file's encoding.
    ''' </summary>
    Public Const MSG_OLDFILE As String = "In der aktuellen Messung befinden sich keine 15-min-Leistungswerte. " & _
                                         "Vermutlich handelt es sich um eine Messung vor Einf" & ChrW(252) & "hrung der 15-min Werte."
    Public Const MSG_NOCYCP As String = "In der aktuellen Messung fehlt die Datei CycP.pqf. " & _
                                       "Diese Datei ist f" & ChrW(252) & "r die Berechnung unerl" & ChrW(228) & "sslich."
    Public Const MSG_NOTHINGOPEN As String = "Es ist keine Messung ge" & ChrW(246) & "ffnet. " & _
                                             "Bitte " & ChrW(246) & "ffnen Sie eine Messung und starten dann die Auslegungsdaten neu."

    ''' <summary>
    ''' Added as a tick offset to every timestamp decoded by GetTime and R_TIME_BE, so its value
    ''' shifts all record times and with them every date and time-window test.
    ''' </summary>
    Public TICKDIFF As Long

    ''' <summary>
    ''' Column names of the two DataTables in the order DataSetCreate adds them; FN_T leaves out the
    ''' leading ID column of the tariff table.
    ''' </summary>
    Private FN_AL As String() = New String() {"ID", "MaxIEffDate", "MaxINueDate", "MaxIEff", "MaxINue", "MaxIEffPhase", "MaxINuePhase"}
    Private FN_T As String() = New String() {"FrIDAuslegung", "UseDay", "TimeFrom", "TimeTo", "DateFrom", "DateTo", "CumWirk", "CumBlind", "MaxPCum", "QErf", "CosZiel", "CosCalc", "Phi1"}

    Public TNTarif As String = "Tarif"
    Public TNAL As String = "Auslegung"

    ''' <summary>
    ''' A structure held in a module field, so writes through Globals.MessungPath and the other
    ''' fields change this one shared copy.
    ''' </summary>
    Public Globals As TGlobals
    ''' <summary>
    ''' Shared instance that Struct2Dataset, Write2File and several TInterpretData methods reach by
    ''' name rather than through Me.
    ''' </summary>
    Public InterpretData As New TInterpretData

    ''' <summary>
    ''' Holds one table named by TNAL and one named by TNTarif, each with exactly one row after
    ''' DataSetCreate.
    ''' </summary>
    Public dsDaten As New DataSet

    ''' <summary>
    ''' Must run once before Struct2Dataset, which indexes Rows(0) of both tables; a second call
    ''' would add tables with names already present, which DataSet rejects with an exception.
    ''' </summary>
    Public Sub DataSetCreate()
        Dim tnAl, tnT As DataTable
        Dim tmz As Integer


        ' Column order matters: Struct2Dataset addresses the cells by position, so index 0 is ID,
        ' 1 MaxIEffDate and so on up to 6 MaxINuePhase.
        tnAl = New DataTable(ModMain.TNAL)
        With tnAl
            .Columns.Add("ID", TypeDecimal)
            .Columns.Add("MaxIEffDate", TypeDate)
            .Columns.Add("MaxINueDate", TypeDate)
            .Columns.Add("MaxIEff", TypeDouble)
            .Columns.Add("MaxINue", TypeDouble)
            .Columns.Add("MaxIEffPhase", TypeDouble)
            .Columns.Add("MaxINuePhase", TypeDouble)
        End With
        dsDaten.Tables.Add(tnAl)

        tnT = New DataTable(TNTarif)
        With tnT
            ' Index positions here, 0 for ID through 13 for Phi1, are the ones Struct2Dataset
            ' writes and reads; inserting a column shifts them all.
            .Columns.Add("ID", TypeDecimal)
            .Columns.Add("FrIDAuslegung", TypeDecimal)
            .Columns.Add("UseDay", TypeString)
            .Columns.Add("TimeFrom", TypeString)
            .Columns.Add("TimeTo", TypeString)
            .Columns.Add("DateFrom", TypeString)
            .Columns.Add("DateTo", TypeString)
            .Columns.Add("CumWirk", TypeDouble)
            .Columns.Add("CumBlind", TypeDouble)
            .Columns.Add("MaxPCum", TypeDouble)
            .Columns.Add("QErf", TypeDouble)
            .Columns.Add("CosZiel", TypeDouble)
            .Columns.Add("CosCalc", TypeDouble)
            .Columns.Add("Phi1", TypeDouble)
        End With
        dsDaten.Tables.Add(tnT)

        'Wiederholungen der anzuzeigenden Datensätze einfügen
        dsDaten.Tables(ModMain.TNAL).Rows.Add(dsDaten.Tables(ModMain.TNAL).NewRow)
        ' One row per tariff entry in use; the bound of 1 matches the loops in Struct2Dataset, so
        ' raising one needs the other raised too.
        For tmz = 1 To 1
            dsDaten.Tables(TNTarif).Rows.Add(dsDaten.Tables(TNTarif).NewRow)
        Next
    End Sub

    'Transferiert den Inhalt der Datenstruktur ins Dataset und umgekehrt
    Public Sub Struct2Dataset(ByVal AufsDataset As Boolean)
        Dim drAl As DataRow
        Dim dt As DataTable
        Dim lauf As Integer

        ' With AufsDataset True the structure is written into the single rows, with False the rows
        ' are read back; reading a row never filled throws, since CType cannot turn DBNull into
        ' Date or Double.
        drAl = dsDaten.Tables(TNAL).Rows(0)
        If AufsDataset Then
            ' The peak-current row always gets ID 0, and the tariff row's FrIDAuslegung below is
            ' also 0, which links the two rows.
            drAl(0) = 0
            drAl(1) = InterpretData.MaxIEffDate
            drAl(2) = InterpretData.MaxINueDate
            drAl(3) = InterpretData.MaxIEff
            drAl(4) = InterpretData.MaxINue
            drAl(5) = InterpretData.MaxIEffPhase
            drAl(6) = InterpretData.MaxINuePhase
        Else
            InterpretData.MaxIEffDate = CType(drAl(1), Date)
            InterpretData.MaxINueDate = CType(drAl(2), Date)
            InterpretData.MaxIEff = CType(drAl(3), Double)
            InterpretData.MaxINue = CType(drAl(4), Double)
            ' The phase cells hold Doubles; CType to Integer rounds, so 2.5 comes back as 2 by
            ' banker's rounding.
            InterpretData.MaxIEffPhase = CType(drAl(5), Integer)
            InterpretData.MaxINuePhase = CType(drAl(6), Integer)
        End If
        drAl = Nothing

        dt = dsDaten.Tables(TNTarif)
        If AufsDataset Then
            For lauf = 1 To 1
                ' Row lauf - 1 pairs with tarif(lauf), so tarif(1) lives in row 0 and tarif(0) is
                ' never transferred.
                dt.Rows(lauf - 1)(0) = lauf - 1
                dt.Rows(lauf - 1)(1) = 0
                ' The weekday flags travel as a string of 0 and 1 characters, one per array
                ' element.
                dt.Rows(lauf - 1)(2) = MakeBoolString(InterpretData.tarif(lauf).UseDay)
                ' TimeSpan.ToString gives a form such as 22:00:00 that TimeSpan.Parse reads back
                ' unchanged.
                dt.Rows(lauf - 1)(3) = InterpretData.tarif(lauf).TimeFrom.ToString
                dt.Rows(lauf - 1)(4) = InterpretData.tarif(lauf).TimeTo.ToString
                ' Dates are stored as text in the current culture and read back with CType under
                ' that same culture, so a culture change between the two directions can break the
                ' round trip.
                dt.Rows(lauf - 1)(5) = InterpretData.tarif(lauf).DateFrom.ToString
                dt.Rows(lauf - 1)(6) = InterpretData.tarif(lauf).DateTo.ToString
                dt.Rows(lauf - 1)(7) = InterpretData.tarif(lauf).CumWirk
                dt.Rows(lauf - 1)(8) = InterpretData.tarif(lauf).CumBlind
                dt.Rows(lauf - 1)(9) = InterpretData.tarif(lauf).MaxPCum
                dt.Rows(lauf - 1)(10) = InterpretData.tarif(lauf).QErf
                dt.Rows(lauf - 1)(11) = InterpretData.tarif(lauf).CosZiel
                dt.Rows(lauf - 1)(12) = InterpretData.tarif(lauf).CosCalc
                dt.Rows(lauf - 1)(13) = InterpretData.tarif(lauf).Phi1
            Next
        Else
            For lauf = 1 To 1
                ' MakeBoolFeld reads the first seven characters, so the stored string must have at
                ' least seven.
                InterpretData.tarif(lauf).UseDay = MakeBoolFeld(CStr(dt.Rows(lauf - 1)(2)))
                InterpretData.tarif(lauf).TimeFrom = TimeSpan.Parse(CType(dt.Rows(lauf - 1)(3), String))
                InterpretData.tarif(lauf).TimeTo = TimeSpan.Parse(CType(dt.Rows(lauf - 1)(4), String))
                InterpretData.tarif(lauf).DateFrom = CType(dt.Rows(lauf - 1)(5), Date)
                InterpretData.tarif(lauf).DateTo = CType(dt.Rows(lauf - 1)(6), Date)
                InterpretData.tarif(lauf).CumWirk = CType(dt.Rows(lauf - 1)(7), Double)
                InterpretData.tarif(lauf).CumBlind = CType(dt.Rows(lauf - 1)(8), Double)
                InterpretData.tarif(lauf).MaxPCum = CType(dt.Rows(lauf - 1)(9), Double)
                InterpretData.tarif(lauf).QErf = CType(dt.Rows(lauf - 1)(10), Double)
                InterpretData.tarif(lauf).CosZiel = CType(dt.Rows(lauf - 1)(11), Double)
                InterpretData.tarif(lauf).CosCalc = CType(dt.Rows(lauf - 1)(12), Double)
                InterpretData.tarif(lauf).Phi1 = CType(dt.Rows(lauf - 1)(13), Double)
            Next
        End If
        dt = Nothing

    End Sub

    ''' <summary>
    ''' Rounds to a whole number with the current culture's group separator, e.g. 12345.6 gives
    ''' 12,346 under en-US.
    ''' </summary>
    Public Function FormatErg(ByVal zahl As Single) As String
        Return Format(zahl, "#,0.")
    End Function

    ''' <summary>
    ''' Consumes lines from the reader's current position until one starts with Muster, compared
    ''' lower-cased in the current culture, and returns that line as read; at end of stream it
    ''' returns an empty string, and an empty Muster matches the first line left.
    ''' </summary>
    Public Function FileLineStartsWith(ByVal sr As StreamReader, ByVal Muster As String) As String
        Dim tmps As String

        Do While Not sr.EndOfStream
            tmps = sr.ReadLine
            If tmps.ToLower.StartsWith(Muster.ToLower) Then
                Return tmps
            End If
        Loop
        Return ""
    End Function

    ''' <summary>
    ''' Emits one character per element from lower to upper bound, so the eight-element arrays
    ''' created in New become eight characters, e.g. {True, False, True} gives 101.
    ''' </summary>
    Private Function MakeBoolString(ByVal boolfeld As Boolean()) As String
        Dim lauf As Integer
        Dim resultstring As String = ""

        For lauf = LBound(boolfeld) To UBound(boolfeld)
            resultstring &= IIf(boolfeld(lauf) = True, "1", "0")
        Next
        Return resultstring
    End Function

    ''' <summary>
    ''' Always returns a seven-element array built from characters 0 to 6, whatever the string's
    ''' length beyond that; a shorter string throws an index exception.
    ''' </summary>
    Private Function MakeBoolFeld(ByVal Boolstring As String) As Boolean()
        Dim lauf As Byte
        Dim resultfeld(6) As Boolean

        For lauf = 0 To 6
            resultfeld(lauf) = (CType(Boolstring(lauf), String) = "1")
        Next
        Return resultfeld
    End Function


#Region "Structures"
    ''' <summary>
    ''' Per-measurement settings; MessStart and MessEnde are compared with tarif(1) dates in
    ''' IsGesamtZeitraum.
    ''' </summary>
    Public Structure TGlobals
        Public MessungPath As String
        Public MessStart As Date
        Public MessEnde As Date
        Public Comments As String
        Public KundenDaten As String
        Public Titel As String
        Public Zeile2 As String
    End Structure

    Public Structure TTarif
        ''' <summary>
        ''' Indexed by Weekday(date) - 1, so index 0 is Sunday and 6 is Saturday; DayString and the
        ''' window checks rely on this order.
        ''' </summary>
        Public UseDay() As Boolean
        Public TimeFrom As TimeSpan
        Public TimeTo As TimeSpan
        Public DateFrom As Date
        Public DateTo As Date
        ''' <summary>
        ''' Active and reactive energy summed over the tariff window; the calculations derive Phi1,
        ''' CosCalc and QErf from these two.
        ''' </summary>
        Public CumWirk As Double
        Public CumBlind As Double
        Public MaxPCum As Double
        Public QErf As Double
        Public CosZiel As Double
        Public CosCalc As Double
        Public Phi1 As Double
        ''' <summary>
        ''' Raised only by CalcAusleg and reset by SummenNullSetzen.
        ''' </summary>
        Public Count As Integer
    End Structure

    ''' <summary>
    ''' One decoded record: GetRecordStructPX2 fills ZeitPunkt, PMax, P_Arb and Q_Arb,
    ''' GetRecordStructPX2_alt the same except PMax.
    ''' </summary>
    Public Structure TMessungP
        Public ZeitPunkt As Date
        Public Q_Arb As Single
        Public P_Arb As Single
        ''' <summary>
        ''' Never set by the readers; CalcAusleg copies the first in-window counters here, and since
        ''' the same variable is passed ByRef on every read these values persist across records.
        ''' </summary>
        Public Q_Arb_Start As Single
        Public P_Arb_Start As Single
        Public PMax As Single
    End Structure
#End Region

    Partial Public Class TInterpretData
        Public DBName As String
        Public MaxIEffDate As Date
        Public MaxINueDate As Date
        Public MaxIEff As Double
        Public MaxINue As Double
        Public MaxIEffPhase As Integer
        Public MaxINuePhase As Integer

        ''' <summary>
        ''' Five tariff entries, index 0 to 4; the calculations, transfers and file storage use only
        ''' index 1, SetDateInit sets 1 to 4.
        ''' </summary>
        Public tarif(4) As TTarif

        ''' <summary>
        ''' Owned by this instance and reused by every calculation and by GetZeitraum and test; each
        ''' opens a new reader on it and closes it again.
        ''' </summary>
        Private Box100File As New TPQBox100File
        ''' <summary>
        ''' Compared with a record's time of day when its weekday is not in use.
        ''' </summary>
        Private NullUhr As TimeSpan

        ''' <summary>
        ''' Gives each entry an eight-element day array, index 0 to 7, before Init runs, so Init and
        ''' the window checks can index the arrays.
        ''' </summary>
        Public Sub New()
            Dim lauf As Integer

            For lauf = 0 To 4
                ReDim tarif(lauf).UseDay(7)
            Next
            Init()
        End Sub

        ''' <summary>
        ''' Clears only results of tarif(1) and the two peak currents; the settings UseDay, times,
        ''' dates and CosZiel are kept so a calculation can be repeated.
        ''' </summary>
        Public Sub SummenNullSetzen()
            Dim loop1 As Integer

            For loop1 = 1 To 1
                With tarif(loop1)
                    .CumBlind = 0
                    .CumWirk = 0
                    .CosCalc = 0
                    .MaxPCum = 0
                    .QErf = 0
                    .Phi1 = 0
                    .Count = 0
                End With
            Next
            MaxIEff = 0
            MaxINue = 0
        End Sub

        ''' <summary>
        ''' Strips the time of day so the date comparisons in the calculations include the whole
        ''' first and last day.
        ''' </summary>
        Public Sub SetDateInit(ByVal startdate As Date, ByVal enddate As Date)
            Dim loop1 As Integer

            For loop1 = 1 To 4
                With tarif(loop1)
                    .DateFrom = startdate.Date
                    .DateTo = enddate.Date
                End With
            Next
        End Sub

        'Tarifbereich entspricht der kompletten Messzeit
        Private Function IsGesamtZeitraum() As Boolean
            ' True only when the window covers whole days, its dates equal the measurement's start
            ' and end dates as short date strings, and all seven weekdays are in use; then
            ' CalculateAll3 can skip the per-record filtering.
            If tarif(1).TimeFrom <> tarif(1).TimeTo Then
                Return False
            End If
            ' ToShortDateString compares the date parts in the current culture, ignoring any time
            ' of day in MessStart and MessEnde.
            If (tarif(1).DateFrom.ToShortDateString <> Globals.MessStart.ToShortDateString) Or _
                (tarif(1).DateTo.ToShortDateString <> Globals.MessEnde.ToShortDateString) Then
                Return False
            End If
            Dim dayloop As Short
            For dayloop = 1 To 7
                If Not tarif(1).UseDay(dayloop - 1) Then
                    Return False
                End If
            Next
            Return True
        End Function
        ''' <summary>
        ''' For a whole-period window it takes the last record's counters as the totals; otherwise
        ''' it adds counter differences per section of consecutive in-window records, as traced
        ''' below.
        ''' </summary>
        Public Sub CalculateAll3()
            'Berechnung der Leistung aus Daten . . . Binär-Datei "Cyclic Power"(neuer Name Cycp.pqf)
            Dim zeitpunkt As TimeSpan
            Dim datum As Date
            Dim IsInAbschnitt As Boolean = False
            Dim MessPunkt As TMessungP
            Dim pAnf, pEnd As Single    'Temporäre Variablen für die Berechnung eines Abschnitts
            Dim qAnf, qEnd As Single
            Dim pInAbschnitt As Single = 0    'Variablen zur Summierung der Working Energy- und ReActiveEnergy Verläufe
            Dim qInAbschnitt As Single = 0    'innerhalb des zu berücksichtigenden Tarifbereichs

            ' Any runtime error jumps to Ende, which clears it and still closes the reader;
            ' tarif(1) then keeps whatever was set before the error, with sums zeroed by
            ' SummenNullSetzen.
            On Error GoTo Ende
            SummenNullSetzen()

            'Files öffnen
            Box100File.OpenFile(Globals.MessungPath & MIN15_FILE)

            ' On the whole-period path the totals are the last record's counters themselves, not
            ' differences from the first record.
            If IsGesamtZeitraum() Then
                'Maximalwert
                Do While Box100File.GetRecordStructPX2(MessPunkt)
                    With tarif(1)
                        SetMaxIfBigger(.MaxPCum, MessPunkt.PMax)
                    End With
                    ' Overwritten on each record, so after the loop these hold the last record's
                    ' counters.
                    pEnd = MessPunkt.P_Arb
                    qEnd = MessPunkt.Q_Arb
                Loop
                InterpretData.tarif(1).CumWirk = pEnd
                InterpretData.tarif(1).CumBlind = qEnd
            Else
                ' Records outside the date range are skipped entirely and neither open nor close a
                ' section; only an in-range record outside the time window closes one.
                While Box100File.GetRecordStructPX2(MessPunkt)
                    zeitpunkt = MessPunkt.ZeitPunkt.TimeOfDay
                    datum = MessPunkt.ZeitPunkt.Date

                    If ((datum >= tarif(1).DateFrom) And (datum <= tarif(1).DateTo)) Then
                        ' Passes the record's time of day and date; the check also applies the
                        ' weekday flags.
                        If CheckIsBereich3(zeitpunkt, datum) Then
                            With tarif(1)
                                SetMaxIfBigger(.MaxPCum, MessPunkt.PMax)
                            End With
                            ' P_Arb and Q_Arb are treated as running counters. A section's energy
                            ' is the counter at its last in-window record (pEnd) minus the counter
                            ' at its first in-window record (pAnf). Example: counters 100, 110,
                            ' 120 inside the window add 20.
                            If IsInAbschnitt Then
                                'Intervall weiterlaufen lassen
                                pEnd = MessPunkt.P_Arb
                                qEnd = MessPunkt.Q_Arb
                            Else
                                'Intervall beginnt
                                IsInAbschnitt = True
                                pAnf = MessPunkt.P_Arb
                                qAnf = MessPunkt.Q_Arb
                                ' Its first record is also its last so far: a section of one
                                ' record adds nothing, not the last counter of the section before.
                                pEnd = pAnf
                                qEnd = qAnf
                            End If
                        Else
                            ' The section's difference is added here and pAnf, qAnf set to -1; the
                            ' next section's start overwrites them before any further use.
                            If IsInAbschnitt Then
                                'Intervall beendet
                                IsInAbschnitt = False
                                pInAbschnitt += (pEnd - pAnf)
                                qInAbschnitt += (qEnd - qAnf)
                                'Marker löschen
                                pAnf = -1
                                qAnf = -1
                            End If
                        End If
                    End If
                End While
                ' A section still open when the file ends is closed with the counters of its last
                ' in-window record.
                If IsInAbschnitt Then
                    pInAbschnitt += (pEnd - pAnf)
                    qInAbschnitt += (qEnd - qAnf)
                End If
                InterpretData.tarif(1).CumWirk = pInAbschnitt
                InterpretData.tarif(1).CumBlind = qInAbschnitt
            End If

            ' Zero reactive energy gives angle 0 and power factor 1, zero active energy gives a
            ' right angle and factor 0; both avoid the division below.
            With InterpretData.tarif(1)
                If .CumBlind = 0 Then
                    .Phi1 = 0
                    .CosCalc = 1
                ElseIf .CumWirk = 0 Then
                    .Phi1 = Math.PI / 2
                    .CosCalc = 0
                Else
                    ' Example: CumWirk 100 and CumBlind 75 give Phi1 = atan(0.75), about 0.6435,
                    ' and CosCalc 0.8.
                    .Phi1 = Math.Atan(.CumBlind / .CumWirk)
                    .CosCalc = Math.Cos(.Phi1)
                End If
                ' A target factor of 0 gets a fixed large value, avoiding tan(acos(0)).
                If .CosZiel = 0 Then
                    .QErf = 99999999
                Else
                    ' Example: Phi1 as above with CosZiel 0.95: tan(Phi1) is 0.75, tan(acos(0.95))
                    ' about 0.3287, so MaxPCum 200 gives QErf about 84.3.
                    .QErf = .MaxPCum * (Math.Tan(.Phi1) - Math.Tan(Math.Acos(.CosZiel)))
                End If
            End With
            ' Skips Err.Clear on the normal path; both paths meet at Ende2 so the reader is closed
            ' exactly once here.
            GoTo ende2
Ende:
            Err.Clear()
Ende2:
            Box100File.Close()


        End Sub
        ''' <summary>
        ''' Same logic as CheckIsBereich; decides whether one record lies in tarif(1)'s weekday and
        ''' time window.
        ''' </summary>
        Private Function CheckIsBereich3(ByVal zp As TimeSpan, ByVal datum As Date) As Boolean
            ' Used Variables
            Dim TageIndex As Integer
            Dim tmz As Integer = 1
            ' Weekday counts Sunday as 1, so the index is 0 for Sunday through 6 for Saturday.
            TageIndex = Weekday(datum) - 1

            ' Body of fct
            If tarif(tmz).UseDay(TageIndex) Then
                ' Equal start and end times mean the whole day counts.
                If tarif(tmz).TimeFrom = tarif(tmz).TimeTo Then
                    Return True
                ElseIf tarif(tmz).TimeFrom > tarif(tmz).TimeTo Then
                    ' Start later than end means the window crosses midnight; with 22:00 to 06:00,
                    ' records at 23:00 and 05:00 pass and 12:00 fails, both ends inclusive.
                    If (zp >= tarif(1).TimeFrom) Or (zp <= tarif(1).TimeTo) Then
                        Return True
                    End If
                Else
                    ' Same-day window with both ends inclusive: 08:00 to 10:00 accepts 08:00 and
                    ' 10:00.
                    If (zp >= tarif(1).TimeFrom) And (zp <= tarif(1).TimeTo) Then
                        TestStr = ""
                        Return True
                    End If
                End If
            Else
                ' On a day not in use, a record at the time in NullUhr still counts when the day
                ' index given by RingPred for this weekday is in use and the window is whole-day
                ' or crosses midnight.
                If zp.Equals(NullUhr) Then
                    If tarif(tmz).UseDay(RingPred(Weekday(datum) - 1, 7)) Then
                        If tarif(tmz).TimeFrom = tarif(tmz).TimeTo Then
                            Return True
                        ElseIf tarif(tmz).TimeFrom > tarif(tmz).TimeTo Then
                            Return True
                        End If
                    End If
                End If
            End If
            Return False
        End Function
        ''' <summary>
        ''' Unlike CalculateAll3, a section's energy runs from its first in-window record to the
        ''' first record after it, so records in the window with counters 100 and 110 followed by
        ''' one outside at 120 add 20, not 10.
        ''' </summary>
        Public Sub CalculateAll()
            'Berechnung der Leistung aus Daten . . . Binär-Datei "Cyclic Power"(neuer Name Cycp.pqf)
            Dim zeitpunkt As TimeSpan
            Dim datum As Date
            Dim IsInAbschnitt As Boolean = False
            Dim MessPunkt As TMessungP
            Dim pAnf As Single    'Temporäre Variablen für die Berechnung eines Abschnitts
            Dim qAnf As Single
            Dim pInAbschnitt As Single = 0    'Variablen zur Summierung der Working Energy- und ReActiveEnergy Verläufe
            Dim qInAbschnitt As Single = 0    'innerhalb des zu berücksichtigenden Tarifbereichs

            On Error GoTo Ende
            SummenNullSetzen()

            'Files öffnen
            Box100File.OpenFile(Globals.MessungPath & MIN15_FILE)

            ' MessPunkt keeps the last record read, which closes a section still open when the
            ' file ends.
            While Box100File.GetRecordStructPX2(MessPunkt)
                zeitpunkt = MessPunkt.ZeitPunkt.TimeOfDay
                datum = MessPunkt.ZeitPunkt.Date

                ' A section still open at the end of DateTo is closed by the first record after it,
                ' as by a record outside the window.
                If ((datum >= tarif(1).DateFrom) And (datum <= tarif(1).DateTo)) Or IsInAbschnitt Then
                    ' The date test repeats DateTo so a record after the range cannot extend a
                    ' section even though the outer test let it in.
                    If (datum <= tarif(1).DateTo) And CheckIsBereich(zeitpunkt, datum) Then
                        With tarif(1)
                            SetMaxIfBigger(.MaxPCum, MessPunkt.PMax)
                        End With
                        ' Only the first in-window record of a section fixes the start counters;
                        ' later ones only feed the maximum.
                        If Not IsInAbschnitt Then
                            'Intervall beginnt
                            IsInAbschnitt = True
                            pAnf = MessPunkt.P_Arb
                            qAnf = MessPunkt.Q_Arb
                        End If
                    Else
                        If IsInAbschnitt Then
                            'Intervall beendet
                            IsInAbschnitt = False
                            ' The closing record itself lies outside the window, yet its counters
                            ' end the section.
                            pInAbschnitt += MessPunkt.P_Arb - pAnf
                            qInAbschnitt += MessPunkt.Q_Arb - qAnf
                            'Marker löschen
                            pAnf = -1
                            qAnf = -1
                        End If
                    End If
                End If
            End While
            ' After the loop MessPunkt still holds the last record of the file.
            If IsInAbschnitt Then
                pInAbschnitt += MessPunkt.P_Arb - pAnf
                qInAbschnitt += MessPunkt.Q_Arb - qAnf
            End If
            InterpretData.tarif(1).CumWirk = pInAbschnitt
            InterpretData.tarif(1).CumBlind = qInAbschnitt

            With InterpretData.tarif(1)
                If .CumBlind = 0 Then
                    .Phi1 = 0
                    .CosCalc = 1
                ElseIf .CumWirk = 0 Then
                    .Phi1 = Math.PI / 2
                    .CosCalc = 0
                Else
                    .Phi1 = Math.Atan(.CumBlind / .CumWirk)
                    .CosCalc = Math.Cos(.Phi1)
                End If
                If .CosZiel = 0 Then
                    .QErf = 99999999
                Else
                    .QErf = .MaxPCum * (Math.Tan(.Phi1) - Math.Tan(Math.Acos(.CosZiel)))
                End If
            End With
            GoTo ende2
Ende:
            Err.Clear()
Ende2:
            Box100File.Close()
        End Sub
        ''' <summary>
        ''' Decides whether one record lies in tarif(1)'s window: the weekday flag first, then the
        ''' time rule chosen by how TimeFrom and TimeTo compare, then the NullUhr case for days not
        ''' in use.
        ''' </summary>
        Private Function CheckIsBereich(ByVal zp As TimeSpan, ByVal datum As Date) As Boolean
            ' Used Variables
            Dim TageIndex As Integer
            Dim tmz As Integer = 1
            TageIndex = Weekday(datum) - 1

            ' Body of fct
            If tarif(tmz).UseDay(TageIndex) Then
                If tarif(tmz).TimeFrom = tarif(tmz).TimeTo Then
                    Return True
                ElseIf tarif(tmz).TimeFrom > tarif(tmz).TimeTo Then
                    If (zp >= tarif(1).TimeFrom) Or (zp <= tarif(1).TimeTo) Then
                        Return True
                    End If
                Else
                    If (zp >= tarif(1).TimeFrom) And (zp <= tarif(1).TimeTo) Then
                        TestStr = ""
                        Return True
                    End If
                End If
            Else
                If zp.Equals(NullUhr) Then
                    If tarif(tmz).UseDay(RingPred(Weekday(datum) - 1, 7)) Then
                        If tarif(tmz).TimeFrom = tarif(tmz).TimeTo Then
                            Return True
                        ElseIf tarif(tmz).TimeFrom > tarif(tmz).TimeTo Then
                            Return True
                        End If
                    End If
                End If
            End If
            Return False
        End Function
        ''' <summary>
        ''' Bounds sections by records whose time equals TimeFrom or TimeTo as flagged by
        ''' CheckIsBereich2; e.g. window 08:00 to 10:00 with counter 50 at 08:00 and 80 at 10:00
        ''' adds 30.
        ''' </summary>
        Public Sub CalculateAll2()
            'Berechnung der Leistung aus Daten . . . Binär-Datei "Cyclic Power"(neuer Name Cycp.pqf)
            Dim zeitpunkt As TimeSpan
            Dim datum As Date
            Dim IstErster, IstLetzter As Boolean
            Dim WasLastInTarif As Boolean = False
            Dim MessPunkt As TMessungP
            Dim ps, qs As Single
            Dim pAnf As Single    'Temporäre Variablen für die Berechnung eines Abschnitts
            Dim qAnf As Single
            Dim pInAbschnitt As Single = 0    'Variablen zur Summierung der Working Energy- und ReActiveEnergy Verläufe
            Dim qInAbschnitt As Single = 0    'innerhalb des zu berücksichtigenden Tarifbereichs
            ' Set at the first in-window record and never cleared, so later sections get their
            ' start only from a record flagged IstErster.
            Dim InAbschnitt As Boolean = False 'Intervall zwischen Anfang und Ende gestartet?

            On Error GoTo Ende
            SummenNullSetzen()

            'Files öffnen
            Box100File.OpenFile(Globals.MessungPath & MIN15_FILE)

            While Box100File.GetRecordStructPX2(MessPunkt)
                zeitpunkt = MessPunkt.ZeitPunkt.TimeOfDay()
                datum = MessPunkt.ZeitPunkt.Date

                ' Records outside the date range change neither ps, qs nor the flags from the last
                ' CheckIsBereich2 call.
                If ((datum >= tarif(1).DateFrom) And (datum <= tarif(1).DateTo)) Then
                    ' The counters of the last record up to DateTo close a section still open at
                    ' the end, not those of the last record in the file.
                    ps = MessPunkt.P_Arb
                    qs = MessPunkt.Q_Arb
                    ' The ByRef flags are reset and recomputed on every call, so after the loop
                    ' they describe the last in-range record.
                    If CheckIsBereich2(zeitpunkt, datum, IstErster, IstLetzter) Then
                        WasLastInTarif = True

                        'Maximum aufsuchen
                        With tarif(1)
                            SetMaxIfBigger(.MaxPCum, MessPunkt.PMax)
                        End With
                        'Anfangs- u. Endwert ermitteln
                        If Not InAbschnitt Then
                            pAnf = MessPunkt.P_Arb
                            qAnf = MessPunkt.Q_Arb
                            InAbschnitt = True
                        End If
                        ' Anfang und Ende in selben Intervall
                        If IstErster And IstLetzter Then
                            ' A whole-day window flags every record as first and last; skipping
                            ' here leaves pAnf at the first in-window record, and the total is
                            ' taken after the loop from ps and qs.
                            Continue While
                        End If
                        ' A record at TimeFrom restarts the section even if one was already
                        ' running.
                        If IstErster Then
                            pAnf = MessPunkt.P_Arb
                            qAnf = MessPunkt.Q_Arb
                        Else
                            ' A record at TimeTo adds its section and sets pAnf, qAnf to -1.
                            If IstLetzter Then
                                pInAbschnitt += (MessPunkt.P_Arb - pAnf)
                                qInAbschnitt += (MessPunkt.Q_Arb - qAnf)
                                pAnf = -1
                                qAnf = -1
                            End If
                        End If
                    Else
                        ' Tracks whether the last in-range record was in the window; read after
                        ' the loop.
                        WasLastInTarif = False
                    End If
                End If
            End While
            ' And binds tighter than Or, so this is (IstErster And IstLetzter) Or WasLastInTarif.
            If IstErster And IstLetzter Or WasLastInTarif Then
                pInAbschnitt += (ps - pAnf)
                qInAbschnitt += (qs - qAnf)
            End If
            InterpretData.tarif(1).CumWirk = pInAbschnitt
            InterpretData.tarif(1).CumBlind = qInAbschnitt

            With InterpretData.tarif(1)
                If .CumBlind = 0 Then
                    .Phi1 = 0
                    .CosCalc = 1
                ElseIf .CumWirk = 0 Then
                    .Phi1 = Math.PI / 2
                    .CosCalc = 0
                Else
                    .Phi1 = Math.Atan(.CumBlind / .CumWirk)
                    .CosCalc = Math.Cos(.Phi1)
                End If
                If .CosZiel = 0 Then
                    .QErf = 99999999
                Else
                    .QErf = .MaxPCum * (Math.Tan(.Phi1) - Math.Tan(Math.Acos(.CosZiel)))
                End If
            End With
            GoTo ende2
Ende:
            Err.Clear()
Ende2:
            Box100File.Close()

        End Sub
        ''' <summary>
        ''' Returns the same in-window decision as CheckIsBereich and also reports through IstErster
        ''' and IstLetzter whether the time equals TimeFrom or TimeTo.
        ''' </summary>
        Private Function CheckIsBereich2(ByVal zp As TimeSpan, ByVal datum As Date, ByRef IstErster As Boolean, ByRef IstLetzter As Boolean) As Boolean

            ' Used Variables
            Dim TageIndex As Integer
            Dim rueckgabe As Boolean = False
            Dim tmz As Integer = 1

            ' Cleared first so a record outside the window never leaves flags from an earlier
            ' call.
            IstErster = False
            IstLetzter = False
            TageIndex = Weekday(datum) - 1

            ' Body of fct
            If tarif(tmz).UseDay(TageIndex) Then
                ' Whole-day window: both flags are set, which CalculateAll2 treats as one running
                ' section.
                If tarif(tmz).TimeFrom = tarif(tmz).TimeTo Then
                    IstErster = True
                    IstLetzter = True
                    rueckgabe = True
                ElseIf tarif(tmz).TimeFrom > tarif(tmz).TimeTo Then
                    rueckgabe = (zp >= tarif(1).TimeFrom) Or (zp <= tarif(1).TimeTo)
                Else
                    rueckgabe = (zp >= tarif(1).TimeFrom) And (zp <= tarif(1).TimeTo)
                    If rueckgabe Then
                        TestStr = ""
                    End If
                End If
            Else
                If zp.Equals(NullUhr) Then
                    If tarif(tmz).UseDay(RingPred(Weekday(datum) - 1, 7)) Then
                        If tarif(tmz).TimeFrom = tarif(tmz).TimeTo Then
                            rueckgabe = True
                        ElseIf tarif(tmz).TimeFrom > tarif(tmz).TimeTo Then
                            rueckgabe = True
                        End If
                    End If
                End If
            End If
            If rueckgabe Then
                ' ElseIf means a time equal to both ends sets only IstErster here, though the
                ' whole-day branch already set both.
                If zp = tarif(1).TimeFrom Then
                    IstErster = True
                ElseIf zp = tarif(1).TimeTo Then
                    IstLetzter = True
                End If
            End If
            Return rueckgabe
        End Function

        ''' <summary>
        ''' Counts and maximises in-window records through CalcAusleg; totals are the last record's
        ''' counters minus those of the first in-window record, as stored by CalcAusleg.
        ''' </summary>
        Public Sub CalculateAll_Alt()
            'Berechnung der Leistung aus Daten . . . Binär-Datei "Cyclic Power"(neuer Name Cycp.pqf)
            Dim zeitpunkt As TimeSpan
            Dim datum As Date
            Dim lauf As Integer
            Dim first As Boolean = True
            Dim MessPunkt As TMessungP

            On Error GoTo Ende

            SummenNullSetzen()

            'Files öffnen
            Box100File.OpenFile(Globals.MessungPath & MIN15_FILE)

            While Box100File.GetRecordStructPX2(MessPunkt)
                zeitpunkt = MessPunkt.ZeitPunkt.TimeOfDay
                datum = MessPunkt.ZeitPunkt.Date

                For lauf = 1 To 1
                    ' Weekday flags and times come from InterpretData.tarif(1), the dates from
                    ' this instance's tarif(lauf).
                    With InterpretData.tarif(1)
                        'für alle Tarifzeiträume
                        If .UseDay(Weekday(datum) - 1) Then
                            If ((datum >= tarif(lauf).DateFrom) And _
                                (datum <= tarif(lauf).DateTo)) Then
                                ' Select Case True runs the first case whose expression is True.
                                Select Case True
                                    Case (.TimeFrom = .TimeTo)
                                        CalcAusleg(first, MessPunkt)

                                    Case (.TimeFrom < .TimeTo)
                                        ' Here the window is half-open: 08:00 to 10:00 takes 08:00
                                        ' but not 10:00, unlike the inclusive checks in
                                        ' CheckIsBereich.
                                        If (.TimeFrom <= zeitpunkt) Then
                                            If (.TimeTo > zeitpunkt) Then
                                                CalcAusleg(first, MessPunkt)
                                            End If
                                        End If
                                    Case Else
                                        ' Midnight-crossing window, also excluding TimeTo itself.
                                        If (zeitpunkt >= .TimeFrom) Or (zeitpunkt < .TimeTo) Then
                                            CalcAusleg(first, MessPunkt)
                                        End If
                                End Select
                            End If
                        End If

                    End With
                Next

            End While
            ' P_Arb is the last record's counter and P_Arb_Start the first in-window one, so
            ' records outside the window after the last in-window record still count.
            InterpretData.tarif(1).CumWirk = MessPunkt.P_Arb - MessPunkt.P_Arb_Start
            InterpretData.tarif(1).CumBlind = MessPunkt.Q_Arb - MessPunkt.Q_Arb_Start

            For lauf = 1 To 1
                With InterpretData.tarif(lauf)
                    If .CumBlind = 0 Then
                        .Phi1 = 0
                        .CosCalc = 1
                    ElseIf .CumWirk = 0 Then
                        .Phi1 = Math.PI / 2
                        .CosCalc = 0
                    Else : .Phi1 = Math.Atan(.CumBlind / .CumWirk)
                            .CosCalc = Math.Cos(.Phi1)
                    End If
                    If .CosZiel = 0 Then
                        .QErf = 99999999
                    Else
                        .QErf = .MaxPCum * (Math.Tan(.Phi1) - Math.Tan(Math.Acos(.CosZiel)))
                    End If
                End With
            Next
            GoTo ende2
Ende:
            Err.Clear()
Ende2:
            Box100File.Close()
        End Sub

        ''' <summary>
        ''' Writes time, P_Arb and Q_Arb of one record as a tab-separated line.
        ''' </summary>
        Private Sub TestAusgabe(ByVal sw As StreamWriter, ByVal Messpunkt As TMessungP)
            sw.Write(Messpunkt.ZeitPunkt.ToString & vbTab)
            sw.Write(Messpunkt.P_Arb & vbTab)
            sw.WriteLine(Messpunkt.Q_Arb)
        End Sub

        ''' <summary>
        ''' First is passed ByRef so only the first in-window record of a run stores its counters in
        ''' the Start fields.
        ''' </summary>
        Private Sub CalcAusleg(ByRef First As Boolean, ByRef MessPunkt As TMessungP)
            If First Then
                First = False
                ' Stored in the caller's record variable, which the reader does not overwrite, so
                ' the values survive until CalculateAll_Alt reads them.
                MessPunkt.P_Arb_Start = MessPunkt.P_Arb
                MessPunkt.Q_Arb_Start = MessPunkt.Q_Arb
            End If

            With InterpretData
                SetMaxIfBigger(.tarif(1).MaxPCum, MessPunkt.PMax)
                .tarif(1).Count += 1
            End With
        End Sub

        ''' <summary>
        ''' Passes through to the file class, which leaves MessStart and MessEnde unchanged when the
        ''' file yields no record.
        ''' </summary>
        Public Sub GetZeitraum(ByVal fn As String, ByRef MessStart As Date, ByRef MessEnde As Date)
            Box100File.GetZeitraum(fn, MessStart, MessEnde)
        End Sub

        ''' <summary>
        ''' Opens and closes the file without reading records.
        ''' </summary>
        Public Sub test(ByVal fn As String)
            Box100File.OpenFile(fn)
            Box100File.Close()
        End Sub

        ''' <summary>
        ''' Builds a 14-character row of marks in Monday-to-Sunday order: X plus a no-break space
        ''' for a used day, two no-break spaces otherwise; Monday and Sunday used give X, ten
        ''' no-break spaces, X and one more.
        ''' </summary>
        Public Function DayString(ByVal tarifnr As Short) As String
            'gibt einen String zurück, welche Tage als Nutztage geführt sind
            ' Used Variables
            Dim dayindex As Byte
            Dim Leerz As Char
            Dim Rueckgabe As String
            ' Body of fct
            Rueckgabe = ""
            ' Chr(160) is the no-break space, so the columns keep their width when displayed.
            Leerz = Chr(160)
            ' Index 1 to 6 are Monday to Saturday; Sunday, index 0, is appended last below.
            For dayindex = 1 To 6
                Rueckgabe &= IIf(tarif(tarifnr).UseDay(dayindex), "X" & Leerz, Leerz & Leerz)
            Next
            Rueckgabe &= IIf(tarif(tarifnr).UseDay(0), "X" & Leerz, Leerz & Leerz)
            Return Rueckgabe
        End Function

        Public Function Write2File(ByVal fn As String) As Boolean
            Dim sInhalt As String
            sInhalt = "1 Fileversion" & vbNewLine & "-" & vbNewLine & "-" & vbNewLine
            Dim cult As CultureInfo = CultureInfo.InvariantCulture
            Dim loop1 As Integer

            For loop1 = 1 To 1
                ' The day flags come from the module-level InterpretData, the remaining fields
                ' from this instance.
                sInhalt &= MakeBoolString(InterpretData.tarif(loop1).UseDay) & vbNewLine
                sInhalt &= tarif(loop1).TimeFrom.ToString & vbNewLine
                sInhalt &= tarif(loop1).TimeTo.ToString & vbNewLine
                sInhalt &= tarif(loop1).DateFrom.ToString & vbNewLine
                sInhalt &= tarif(loop1).DateTo.ToString & vbNewLine
                ' Numbers are written with the invariant culture, using a point as decimal mark,
                ' which Val reads back in ReadFile.
                sInhalt &= tarif(loop1).CumWirk.ToString(cult) & vbNewLine
                sInhalt &= tarif(loop1).CumBlind.ToString(cult) & vbNewLine
                sInhalt &= tarif(loop1).MaxPCum.ToString(cult) & vbNewLine
                sInhalt &= tarif(loop1).QErf.ToString(cult) & vbNewLine
                sInhalt &= tarif(loop1).CosZiel.ToString(cult) & vbNewLine
                sInhalt &= tarif(loop1).CosCalc.ToString(cult) & vbNewLine
                sInhalt &= tarif(loop1).Phi1.ToString(cult) & vbNewLine
            Next

            ' Overwrites any existing file; a write failure throws here, so the True below is
            ' returned only after a successful write.
            My.Computer.FileSystem.WriteAllText(fn, sInhalt, False)
            Return True
        End Function
        ''' <summary>
        ''' Returns False only when the file cannot be read; a missing line or an unparsable value
        ''' throws.
        ''' </summary>
        Public Function ReadFile(ByVal fn As String) As Boolean
            Dim theFields() As String
            Dim drcount As Byte
            Dim rec1 As Short
            Dim sContent As String

            Try
                sContent = My.Computer.FileSystem.ReadAllText(fn)
            Catch ex As Exception
                Return False
            End Try

            ' Lines are split on vbNewLine, so the file must use the same line breaks Write2File
            ' writes.
            theFields = Split(sContent, vbNewLine)

            For drcount = 1 To 1
                rec1 = CType(3 + (drcount - 1) * 12, Short)
                tarif(drcount).UseDay = MakeBoolFeld(theFields(rec1))
                tarif(drcount).TimeFrom = TimeSpan.Parse(theFields(rec1 + 1))
                tarif(drcount).TimeTo = TimeSpan.Parse(theFields(rec1 + 2))
                ' Dates are parsed in the current culture, as Write2File wrote them.
                tarif(drcount).DateFrom = CType(theFields(rec1 + 3), Date)
                tarif(drcount).DateTo = CType(theFields(rec1 + 4), Date)
                ' Val always reads a point as decimal mark and stops at the first character it
                ' cannot use.
                tarif(drcount).CumWirk = Val(theFields(rec1 + 5))
                tarif(drcount).CumBlind = Val(theFields(rec1 + 6))
                tarif(drcount).MaxPCum = Val(theFields(rec1 + 7))
                tarif(drcount).QErf = Val(theFields(rec1 + 8))
                tarif(drcount).CosZiel = Val(theFields(rec1 + 9))
                tarif(drcount).CosCalc = Val(theFields(rec1 + 10))
                tarif(drcount).Phi1 = Val(theFields(rec1 + 11))
            Next
            Return True
        End Function

    End Class
    ' Hier beginnt das Unterobjekt für das Öffnen und die Ausleseroutine
    ' zum Auswerten und Darstellen der externen Daten

    Public Class TPQBox100File

        Private StartDate As Date
        Private StartTime As TimeSpan
        Private br As BinaryReader
        Private FileName As String = ""
        Private EOF As Boolean
        Private FileType As Integer
        ''' <summary>
        ''' Encoding.Default is passed to the BinaryReader and governs ReadChars and PeekChar.
        ''' </summary>
        Private encoding As Encoding = System.Text.Encoding.Default

        ''' <summary>
        ''' Only records with this id are decoded; records with any other id are skipped by their
        ''' length.
        ''' </summary>
        Private Const ID_STRUCTP_15min As Integer = 306

        ''' <summary>
        ''' Header layout: 16 characters, a big-endian 16-bit file type, 30 characters; FileType is
        ''' left in the field for OpenFile to test.
        ''' </summary>
        Private Sub SkipHeader(ByVal reader As BinaryReader)
            reader.ReadChars(16)
            FileType = R_UINT16_BE(reader)
            reader.ReadChars(30)
        End Sub

        ''' <summary>
        ''' Returns True only with the reader positioned at the first record; on every False path it
        ''' returns without keeping a usable reader.
        ''' </summary>
        Public Function OpenFile(ByVal fn As String) As Boolean
            EOF = False
            If File.Exists(fn) Then
                FileName = fn
                Try
                    br = New BinaryReader(File.Open(FileName, FileMode.Open, FileAccess.Read), encoding)
                    ' An empty file returns False without reading a header. On False the file is
                    ' closed again.
                    If br.PeekChar <> -1 Then
                        'der erste Datensatz hat länge 0 --> No Data
                        SkipHeader(br)
                        ' Only type 2 is accepted; other types show MSG_OLDFILE and close the
                        ' reader.
                        If FileType <> 2 Then
                            MsgBox(MSG_OLDFILE)
                            Close()
                            Return False
                        End If
                        Return True
                    End If
                    Close()
                Catch ex As EndOfStreamException
                    ' A file that ends inside the header is treated as unusable and closed; other
                    ' IO exceptions propagate to the caller.
                    Console.WriteLine("{0} caught and ignored. Using default values.", ex.GetType().Name)
                    Close()
                Finally
                End Try
            End If
            Return False
        End Function


        ''' <summary>
        ''' Walks every record with the old layout and returns the first and last timestamps;
        ''' returns False without changing start or ende when the file does not open or holds no
        ''' record.
        ''' </summary>
        Public Function GetZeitraum(ByVal fn As String, ByRef start As Date, ByRef ende As Date) As Boolean
            Dim rueck As Boolean
            Dim first As Boolean
            Dim zp As TMessungP

            If OpenFile(fn) Then
                first = True
                ' Uses GetRecordStructPX2_alt, which reads the same number of bytes per record as
                ' GetRecordStructPX2, so the timestamps agree with either reader.
                While GetRecordStructPX2_alt(zp)
                    If first Then
                        first = False
                        start = zp.ZeitPunkt
                    End If
                    ende = zp.ZeitPunkt
                End While
                ' first stays True when no record was read, so this is False exactly then.
                rueck = Not first
                Close()
            End If
            Return rueck
        End Function

        ''' <summary>
        ''' Reads four bytes as a little-endian Int32, reinterprets them as unsigned seconds and
        ''' skips four more bytes.
        ''' </summary>
        Private Function GetTime() As Date
            Dim dw As UInt32

            dw = CType(br.ReadInt32, UInt32)
            br.ReadChars(4)
            ' Example: 60 seconds become 600,000,000 ticks, to which TICKDIFF is added.
            Return New Date(CType(dw, Long) * TimeSpan.TicksPerSecond + TICKDIFF)
        End Function
        ''' <summary>
        ''' Reads records until one has id 306 and fills MessPunkt from it, returning True; other
        ''' records are skipped by their length field; at end of stream it sets EOF and returns
        ''' False from then on.
        ''' </summary>
        Public Function GetRecordStructPX2(ByRef MessPunkt As TMessungP)
            ' Used Variables
            Dim id As UInt16    ' Struktur ID
            Dim l As UInt16

            If EOF Then
                Return False
            End If

L5:
            Try
                ' Each record starts with a big-endian id and a big-endian length.
                id = R_UINT16_BE(br)
                l = R_UINT16_BE(br)
                Select Case id
                    Case ID_STRUCTP_15min
                        ' From the timestamp on the record body is read at fixed offsets and its
                        ' length is not used: 8 bytes time, 12 skipped, PMax, 136 skipped, P_Arb,
                        ' 44 skipped, Q_Arb, 212 bytes in all.
                        MessPunkt.ZeitPunkt = GetTime()
                        br.ReadChars(12)
                        MessPunkt.PMax = br.ReadSingle
                        br.ReadChars(136)
                        MessPunkt.P_Arb = br.ReadSingle()
                        br.ReadChars(44)
                        MessPunkt.Q_Arb = br.ReadSingle()

                        Return True
                    Case Else
                        ' Skips the body of any other record so the next iteration starts at the
                        ' following header.
                        br.ReadChars(l)
                End Select
            Catch ex As EndOfStreamException
                ' Reaching the end of stream during any read ends the iteration; later calls
                ' return False without touching the reader.
                EOF = True
                Return False
            End Try
            ' Loops back to read the next header after a skipped record.
            GoTo L5
        End Function
        ''' <summary>
        ''' Older layout: P_Arb 12 bytes after the timestamp, Q_Arb 28 bytes later, 156 bytes
        ''' skipped after it, also 212 bytes in all; PMax is not read.
        ''' </summary>
        Public Function GetRecordStructPX2_alt(ByRef MessPunkt As TMessungP)
            ' Used Variables
            Dim id As UInt16    ' Struktur ID
            Dim l As UInt16

            If EOF Then
                Return False
            End If

L5:
            Try
                id = R_UINT16_BE(br)
                l = R_UINT16_BE(br)
                Select Case id
                    Case ID_STRUCTP_15min
                        MessPunkt.ZeitPunkt = GetTime()
                        br.ReadChars(12)
                        MessPunkt.P_Arb = br.ReadSingle()
                        br.ReadChars(28)
                        MessPunkt.Q_Arb = br.ReadSingle()
                        br.ReadChars(156)

                        Return True
                    Case Else
                        br.ReadChars(l)
                End Select
            Catch ex As EndOfStreamException
                EOF = True
                Return False
            End Try
            GoTo L5
        End Function
        ''' <summary>
        ''' Closes the reader opened by OpenFile.
        ''' </summary>
        Public Sub Close()
            br.Close()
        End Sub

    End Class

#Region "R_XXX_BE-Routinen"
    ''' <summary>
    ''' Reads two bytes most significant first by storing them in reverse before BitConverter; bytes
    ''' 0x01 0x02 give 258 on a little-endian machine.
    ''' </summary>
    Private Function R_UINT16_BE(ByVal reader As BinaryReader) As UInt16
        Dim reversed() As Byte = New Byte(2) {}
        reversed(1) = reader.ReadByte
        reversed(0) = reader.ReadByte
        Return BitConverter.ToUInt16(reversed, 0)
    End Function

    ''' <summary>
    ''' Same reversal for four bytes, giving a big-endian single-precision value.
    ''' </summary>
    Private Function R_FLOAT32_BE(ByVal reader As BinaryReader) As Single
        Dim reversed() As Byte = New Byte(4) {}
        reversed(3) = reader.ReadByte
        reversed(2) = reader.ReadByte
        reversed(1) = reader.ReadByte
        reversed(0) = reader.ReadByte
        Return BitConverter.ToSingle(reversed, 0)
    End Function

    ''' <summary>
    ''' Four-byte big-endian unsigned integer read by the same reversal as R_FLOAT32_BE.
    ''' </summary>
    Private Function R_UINT32_BE(ByVal reader As BinaryReader) As UInt32
        Dim reversed() As Byte = New Byte(4) {}
        reversed(3) = reader.ReadByte
        reversed(2) = reader.ReadByte
        reversed(1) = reader.ReadByte
        reversed(0) = reader.ReadByte
        Return BitConverter.ToUInt32(reversed, 0)
    End Function

    ''' <summary>
    ''' Decodes a timestamp exactly like GetTime, reading from the given reader, and shows it in a
    ''' message box before returning it.
    ''' </summary>
    Private Function R_TIME_BE(ByVal reader As BinaryReader) As Date
        Dim ts As UInt32
        Dim ergebnis As Date

        ts = CType(reader.ReadInt32, UInt32)
        reader.ReadChars(4)
        ergebnis = New Date(CType(ts, Long) * TimeSpan.TicksPerSecond + TICKDIFF)
        MsgBox(ergebnis)
        Return ergebnis
    End Function
#End Region
End Module
