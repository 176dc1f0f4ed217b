Public Class UnitHelper
    Private Shared factor As Double = 0.75
    Private Shared isFactorInited As Boolean = False
    ''' <summary>
    ''' 磅转列宽
    ''' </summary>
    ''' <param name="x">磅</param>
    ''' <returns></returns>
    Public Shared Function Pound2ColumnWidth(x As Double) As Double
        ' Input is points; above 9 pt, drop 5 px of padding and divide by 8 px per unit, otherwise
        ' divide by 13. At 96 DPI, 60 pt is 80 px, and (80-5)/8 ≈ 9.38.
        Return Math.Round((Math.Round((x / GetPxPoundFactor()) - IIf(x > 9, 5, 0), 0) / IIf(x > 9, 8, 13)), 2)
    End Function
    ''' <summary>
    ''' 像素转列宽
    ''' </summary>
    ''' <param name="x">像素</param>
    ''' <returns></returns>
    Public Shared Function Px2ColumnWidth(x As Double) As Double
        Return Pound2ColumnWidth(Px2Pound(x))
    End Function
    ''' <summary>
    ''' 列宽转像素
    ''' </summary>
    ''' <param name="x">列宽</param>
    ''' <returns></returns>
    Public Shared Function ColumnWidth2Px(x As Double) As Double
        ' Widths under 1 use 13 px per unit with no padding; from 1 up, 8 px per unit plus 5, so
        ' 10 gives 85 px. Rounding makes round trips approximate.
        Return Math.Round(x * (If(x < 1, 13, 8)) + (If(x < 1, 0, 5)), 0)
    End Function
    ''' <summary>
    ''' 列宽转磅
    ''' </summary>
    ''' <param name="x">列宽</param>
    ''' <returns></returns>
    Public Shared Function ColumnWidth2Pound(x As Double) As Double
        ' Rounded to whole pixels before scaling, so results come in steps of the factor.
        Return Math.Round(x * (If(x < 1, 13, 8)) + (If(x < 1, 0, 5)), 0) * GetPxPoundFactor()
    End Function
    ''' <summary>
    ''' 磅转像素
    ''' </summary>
    ''' <param name="x">磅</param>
    ''' <returns></returns>
    Public Shared Function Pound2Px(x As Double) As Double
        Return x / GetPxPoundFactor()
    End Function
    ''' <summary>
    ''' 像素转磅
    ''' </summary>
    ''' <param name="x">像素</param>
    ''' <returns></returns>
    Public Shared Function Px2Pound(x As Double) As Double
        Return x * GetPxPoundFactor()
    End Function
    ''' <summary>
    ''' 获取系数
    ''' </summary>
    ''' <returns></returns>
    Private Shared Function GetPxPoundFactor() As Double

        ' Once a read succeeds it is cached, so a DPI change later in the session is not picked
        ' up.
        If isFactorInited = True Then
            Return factor
        End If
        Try
            factor = 72.0 / DpiHelper.DpiX
            isFactorInited = True
        Catch ex As Exception
            ' Falls back to the 96-DPI value; the flag stays False, so the next call tries again.
            factor = 0.750
        End Try
        Return factor
    End Function
End Class
