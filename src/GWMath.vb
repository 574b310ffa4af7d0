Imports System.Math
Module GWMath

    Function ToDbl(ByVal rein As Object, Optional ByVal init As Double = Double.NaN) As Object
        If rein Is Nothing Then
            ToDbl = init
            Exit Function
        End If
        Try
            ' Parsing follows the current culture. On failure the NaN default is returned, which
            ' only Double.IsNaN detects.
            ToDbl = Double.Parse(CType(rein, String))
        Catch
            ToDbl = init
        End Try
    End Function
    ''' <summary>
    ''' Formates a given Object to double using "." as split char for the decimals
    ''' and Returns based on "init" the defined init value if an error occurs
    ''' Returns init if a  decimal "," is part of Rein
    ''' </summary>
    ''' <returns>the value of rein or in error cases init</returns>
    Function ToDblPoint(ByVal rein As Object, Optional ByVal init As Double = Double.NaN) As Double

        If rein Is Nothing Then
            ToDblPoint = init
            Exit Function
        End If

        If IsNumeric(rein) Then
            ' IsNumeric may accept a comma under the current culture, but Val stops at it, so
            ' "1,5" would give 1. Such input returns init instead.
            If CType(rein, String).Trim.Contains(",") Then
                Return init
            End If
            ' Val always treats "." as the decimal separator.
            Return Val(rein)
        Else
            Return init
        End If

    End Function
    Function ToInt(ByVal rein As Object, Optional ByVal Init As Integer = 0) As Integer
        Try
            ' Strings round to the nearest even value, so "2.5" gives 2. Failures give Init.
            ToInt = CType(rein, Integer)
        Catch
            ToInt = Init
        End Try
    End Function
    Function ToLong(ByVal rein As Object, Optional ByVal Init As Long = 0) As Long
        Try
            ToLong = CType(rein, Long)
        Catch
            ToLong = Init
        End Try
    End Function
    Function IsNumNull(ByVal testvar As Object) As Boolean
        IsNumNull = IsNumeric(testvar)
    End Function


    Sub SetMaxIfBigger(ByRef max As Object, ByVal vgl As Object)
        If vgl > max Then max = vgl
    End Sub
    Sub SetMinIfSmaller(ByRef min As Object, ByVal vgl As Object)
        If vgl < min Then min = vgl
    End Sub

    Function RingSucc(ByVal stelle As Integer, ByVal cnt As Integer) As Integer
        ' cnt must be positive, since Mod by 0 throws DivideByZeroException. With cnt=4, 3 gives
        ' 0.
        Return (stelle + 1) Mod cnt
    End Function
    Function RingPred(ByVal stelle As Integer, ByVal cnt As Integer) As Integer
        If cnt = 0 Then Return 0

        ' Adding cnt keeps the dividend non-negative, so with cnt=4, 0 gives 3.
        Return (stelle + cnt - 1) Mod cnt

    End Function

End Module
