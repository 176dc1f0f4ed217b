' Converts between pixels, points and spreadsheet column-width units using the screen's horizontal
' DPI. UnitHelper asks DpiHelper for that DPI once and caches 72/DPI as its points-per-pixel
' factor. DpiHelper reads the DPI from a screen device context through Win32 calls.
Imports System.Runtime.InteropServices

Public Class UnitHelper
    Private Shared factor As Double = 0.75
    Private Shared isFactorInited As Boolean = False
    Public Shared Function Pound2ColumnWidth(ByVal x As Double) As Double
        ' Reverses ColumnWidth2Px. At 96 DPI the factor is 0.75, so 63.75 points becomes 85 px,
        ' then 85 - 5 = 80, then 80 / 8 = 10.
        Return Math.Round(Math.Round(x / GetPxPoundFactor() - IIf(x > 9, 5, 0), 0) / IIf(x > 9, 8, 13), 2)
    End Function

    Public Shared Function Px2ColumnWidth(ByVal x As Double) As Double
        Return Pound2ColumnWidth(Px2Pound(x))
    End Function

    Public Shared Function ColumnWidth2Px(ByVal x As Double) As Double
        ' Widths under 1 use 13 px per unit with no padding, and wider ones use 8 px per unit plus
        ' 5. So 10 gives 85, and 0.5 gives 6.5, which Math.Round takes to the even value 6.
        Return Math.Round(x * If(x < 1, 13, 8) + If(x < 1, 0, 5), 0)
    End Function

    Public Shared Function ColumnWidth2Pound(ByVal x As Double) As Double
        Return Math.Round(x * If(x < 1, 13, 8) + If(x < 1, 0, 5), 0) * GetPxPoundFactor()
    End Function

    Public Shared Function Pound2Px(ByVal x As Double) As Double
        Return x / GetPxPoundFactor()
    End Function

    Public Shared Function Px2Pound(ByVal x As Double) As Double
        Return x * GetPxPoundFactor()
    End Function

    ''' <summary>
    ''' A failed DPI read leaves the 0.75 fallback in place without setting the flag, so the next
    ''' call tries again.
    ''' </summary>
    Private Shared Function GetPxPoundFactor() As Double
        If isFactorInited Then Return factor
        Try
            factor = 72 / DpiHelper.DpiX
            isFactorInited = True
        Catch e As Exception
            factor = 0.75
        End Try
        Return factor
    End Function
End Class

Public Class DpiHelper
    Private Const LOGPIXELSX As Integer = 88
    Private Const LOGPIXELSY As Integer = 90

    <DllImport("user32.dll", EntryPoint:="SetProcessDPIAware")>
    Private Shared Function SetProcessDPIAware() As Boolean
    End Function

    <DllImport("user32.dll", EntryPoint:="GetDC")>
    Private Shared Function GetDC(ByVal hWnd As HandleRef) As IntPtr
    End Function

    <DllImport("gdi32.dll", EntryPoint:="GetDeviceCaps")>
    Private Shared Function GetDeviceCaps(
    ByVal hdc As IntPtr, ByVal nIndex As Integer) As Integer
    End Function

    <DllImport("user32.dll", EntryPoint:="ReleaseDC")>
    Private Shared Function ReleaseDC(ByVal hWnd As IntPtr, ByVal hDC As IntPtr) As Integer
    End Function

    Public Shared ReadOnly Property DpiX() As Integer
        Get
            ' The process is marked DPI-aware before the DC is read, so the real DPI is reported
            ' rather than a virtualized one. The screen DC is released after the value is taken.
            If Environment.OSVersion.Version.Major >= 6 Then SetProcessDPIAware()
            Dim hdc As IntPtr = GetDC(New HandleRef(Nothing, IntPtr.Zero))

            Dim dpiValue As Integer = GetDeviceCaps(hdc, LOGPIXELSX)
            ReleaseDC(IntPtr.Zero, hdc)

            Return dpiValue
        End Get
    End Property

    Public Shared ReadOnly Property DpiY() As Integer
        Get
            If Environment.OSVersion.Version.Major >= 6 Then SetProcessDPIAware()
            Dim hdc As IntPtr = GetDC(New HandleRef(Nothing, IntPtr.Zero))
            Dim dpiValue As Integer = GetDeviceCaps(
                hdc, LOGPIXELSY)
            ReleaseDC(IntPtr.Zero, hdc)

            Return dpiValue
        End Get
    End Property

End Class
