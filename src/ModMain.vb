''' <summary>
''' Shared state for the whole tool: the tarif data being edited, the measurement globals and the
''' report data set.
''' </summary>
Partial Module ModMain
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



    Public InterpretDataOrig As New TInterpretData
    ''' <summary>
    ''' Starts as Nothing. DataSetCreate and Struct2Dataset work on dsDaten.
    ''' </summary>
    Public DataSet As DataSet

    Partial Public Class TInterpretData
        ''' <summary>
        ''' Start values of the tarif inputs: all seven days of every tarif are in use. With the
        ''' times at NullUhr and the dates from SetDateInit this is the whole measurement.
        ''' </summary>
        Private Sub Init()
            Dim lauf, tag As Integer

            For lauf = 0 To 4
                For tag = 0 To 6
                    tarif(lauf).UseDay(tag) = True
                Next
            Next
        End Sub
    End Class

End Module
