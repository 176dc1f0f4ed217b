''' <summary>
''' 一条水平分隔线：LineColor 颜色，LineHeight 粗细（像素）
''' </summary>
Public Class LineControl
    Inherits Control

    Private _lineColor As Color = Color.DarkGray
    Private _lineHeight As Integer = 1

    Public Sub New()
        ' UserPaint hands drawing to OnPaint, and ResizeRedraw repaints the line on every resize.
        ' SupportsTransparentBackColor must be on before the next line sets a transparent
        ' BackColor, which WinForms otherwise rejects.
        SetStyle(ControlStyles.SupportsTransparentBackColor Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint, True)
        BackColor = Color.Transparent
    End Sub

    Public Property LineColor As Color
        Get
            Return _lineColor
        End Get
        Set(value As Color)
            _lineColor = value
            Invalidate()
        End Set
    End Property

    Public Property LineHeight As Integer
        Get
            Return _lineHeight
        End Get
        Set(value As Integer)
            _lineHeight = value
            Invalidate()
        End Set
    End Property

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        Using b As New SolidBrush(_lineColor)
            ' The line is centred with integer division: Height 10 and LineHeight 3 give a top of
            ' 3, so the band covers rows 3 to 5 across the full width.
            e.Graphics.FillRectangle(b, 0, (Height - _lineHeight) \ 2, Width, _lineHeight)
        End Using
    End Sub
End Class
