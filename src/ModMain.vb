''' <summary>
''' Shared state for the whole tool: the tarif data being edited, the measurement globals and the
''' report data set.
''' </summary>
Module ModMain
    Public Const IDI_KDATA As String = "1"
    Public Const IDI_KWERTE_KURZ As String = "2"
    Public Const IDI_KWERTE_LANG As String = "3"
    Public Const IDI_ANLEITUNG As String = "4"
    Public Const IDI_PROG1 As String = "5"
    Public Const IDI_PROG2 As String = "6"
    Public Const IDI_ERGEBNIS As String = "7"
    Public Const IDI_ERGEBNIS_LZ As String = "8"
    Public Const IDI_ENDWERT1 As String = "9"
    Public Const IDI_ENDWERT2 As String = "10"
    Public Const IDI_MESSUNG1 As String = "11"
    Public Const IDI_MESSUNG2 As String = "12"
    Public Const IDI_AUSWERTUNG As String = "13"
    Public Const IDI_VERTRAG As String = "14"
    Public Const IDI_VARIANTEN As String = "15"
    Public Const IDI_FEHLER0 As String = "16"
    Public Const IDI_FEHLER2 As String = "18"
    Public Const IDI_FEHLER3 As String = "19"
    Public Const IDI_FEHLER4 As String = "20"
    ''' <summary>
    ''' The IDI_ and IDS_ groups reuse some values (both have "20"), so an id alone does not show
    ''' which group it belongs to.
    ''' </summary>
    Public Const IDI_VBNUMERIC As String = "2006"
    Public Const IDI_DATUM_ZEIT As String = "2007"
    Public Const IDI_DEUTSCHNUMERIC As String = "2008"
    Public Const IDI_KDATA2 As String = "2009"
    Public Const IDS_FELDNAME As String = "20"
    Public Const IDS_EINHEIT As String = "21"
    Public Const Language As String = "de"
    Public Const LanguagePqt As String = "de"
    Public Const LanguagePath As String = "de"

    Public Const ENDL As String = vbCrLf
    Public Const FONT_MESSAGE As String = "MS Shell Dlg, 8"

    Public InterpretData As New TInterpretData
    Public Globals As New TGlobals


    Public InterpretDataOrig As New TInterpretData
    ''' <summary>
    ''' Starts as Nothing. Struct2Dataset looks up its "Tarif" table here, and the shown code always
    ''' runs DataSetCreate first.
    ''' </summary>
    Public DataSet As DataSet


    ''' <summary>
    ''' Column names here are the keys Struct2Dataset writes, so a rename has to be made in both
    ''' places.
    ''' </summary>
    Public Sub DataSetCreate()
        Dim tbNew As DataTable = GWSQL.AddDataTable("Tarif")

        GWSQL.AddColumn(tbNew, "Von", System.Type.GetType("System.DateTime"))
        GWSQL.AddColumn(tbNew, "Bis", System.Type.GetType("System.DateTime"))
        ' The seven weekday columns run Montag to Sonntag and take UseDay(0) to UseDay(6) in that
        ' order.
        GWSQL.AddColumn(tbNew, "Montag", System.Type.GetType("System.Boolean"))
        GWSQL.AddColumn(tbNew, "Dienstag", System.Type.GetType("System.Boolean"))
        GWSQL.AddColumn(tbNew, "Mittwoch", System.Type.GetType("System.Boolean"))
        GWSQL.AddColumn(tbNew, "Donnerstag", System.Type.GetType("System.Boolean"))
        GWSQL.AddColumn(tbNew, "Freitag", System.Type.GetType("System.Boolean"))
        GWSQL.AddColumn(tbNew, "Samstag", System.Type.GetType("System.Boolean"))
        GWSQL.AddColumn(tbNew, "Sonntag", System.Type.GetType("System.Boolean"))
        GWSQL.AddColumn(tbNew, "TimeFrom", System.Type.GetType("System.TimeSpan"))
        GWSQL.AddColumn(tbNew, "TimeTo", System.Type.GetType("System.TimeSpan"))
        GWSQL.AddColumn(tbNew, "cosZiel", System.Type.GetType("System.Double"))
        GWSQL.AddColumn(tbNew, "cumWirk", System.Type.GetType("System.Double"))
        GWSQL.AddColumn(tbNew, "cumBlind", System.Type.GetType("System.Double"))
        GWSQL.AddColumn(tbNew, "cosCalc", System.Type.GetType("System.Double"))
        GWSQL.AddColumn(tbNew, "maxPCum", System.Type.GetType("System.Double"))
        GWSQL.AddColumn(tbNew, "QErf", System.Type.GetType("System.Double"))


    End Sub

    ''' <summary>
    ''' Each call appends rows and keeps the existing ones, so a second call adds a second set of
    ''' rows.
    ''' </summary>
    Public Sub Struct2Dataset(ByVal FromFile As Boolean)
        Dim tbTarif As DataTable = GWSQL.GetTable(ModMain.DataSet, "Tarif")
        Dim rowTag As DataRow
        Dim I As Short

        ' Tarifs are numbered from 1, so tarif(0) is never copied into the table.
        For I = 1 To TARIFZAHL
            rowTag = tbTarif.NewRow()
            With InterpretData.tarif(I)
                rowTag("Von") = .DateFrom
                rowTag("Bis") = .DateTo
                rowTag("Montag") = .UseDay(0)
                rowTag("Dienstag") = .UseDay(1)
                rowTag("Mittwoch") = .UseDay(2)
                rowTag("Donnerstag") = .UseDay(3)
                rowTag("Freitag") = .UseDay(4)
                rowTag("Samstag") = .UseDay(5)
                rowTag("Sonntag") = .UseDay(6)
                rowTag("TimeFrom") = .TimeFrom
                rowTag("TimeTo") = .TimeTo
                rowTag("cosZiel") = .CosZiel
                rowTag("cumWirk") = .CumWirk
                rowTag("cumBlind") = .CumBlind
                rowTag("cosCalc") = .CosCalc
                rowTag("maxPCum") = .MaxPCum
                rowTag("QErf") = .QErf

            End With
            tbTarif.Rows.Add(rowTag)
        Next
    End Sub

End Module
