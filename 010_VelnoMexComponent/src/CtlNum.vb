' Draws a small circular badge with centred white text, filled orange normally or grey when
' IsOptional is set, and changing IsOptional repaints it at once. In design mode it also listens
' to the designer's component-change notifications: when a CtlNum's Text is edited to equal its
' own Name, that text is replaced with a fixed default label.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms
Imports System.ComponentModel.Design
Imports System.Drawing.Design
Public Class CtlNum
    Inherits Control

    Public Sub New()

        ' 允许子控件设置背景色为透明
        SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        ' 设置此控件的背景色为透明
        BackColor = Color.Transparent

        ' Starts as a 22 by 22 square; painting uses the shorter side, so a non-square control
        ' still draws a circle anchored at the top-left.
        Width = 22
        Height = 22
    End Sub
    <Browsable(True)> _
    Public Overrides Property Text() As String = ""

    Private changeService As IComponentChangeService

    ''' <summary>Override "Site" property in order to connect to IComponent change events</summary>
    Public Overrides Property Site() As ISite
        Get
            Return MyBase.Site
        End Get
        Set(value As ISite)
            ' Unhooks from the service reached through the current site before the site is
            ' replaced, so a control moved between sites stops receiving the old designer's
            ' events; a new handler is attached only if the new site puts the control in design
            ' mode.
            changeService = DirectCast(GetService(GetType(IComponentChangeService)), IComponentChangeService)
            If (changeService IsNot Nothing) Then RemoveHandler changeService.ComponentChanged, AddressOf ComponentChanged
            MyBase.Site = value
            If DesignMode Then
                ' Hook to the IComponentChangeService.ComponentChanged Event
                changeService = DirectCast(GetService(GetType(IComponentChangeService)), IComponentChangeService)
                If (changeService IsNot Nothing) Then AddHandler changeService.ComponentChanged, AddressOf ComponentChanged
            End If
        End Set
    End Property

    ''' <summary>
    ''' Receives change events for every component in the designer, so it filters down to CtlNum
    ''' instances in design mode whose Text member was edited.
    ''' </summary>
    Private Sub ComponentChanged(sender As Object, e As ComponentChangedEventArgs)
        Dim changedComponent As CtlNum = TryCast(e.Component, CtlNum)
        If changedComponent IsNot Nothing AndAlso changedComponent.DesignMode Then
            If e.Component.Site IsNot Nothing AndAlso e.Member IsNot Nothing Then
                If e.Member.Name = "Text" Then
                    ' Example: a control named CtlNum1 whose Text is set to "CtlNum1" gets the
                    ' default label instead; any other text is kept.
                    If changedComponent.Text = changedComponent.Name Then
                        changedComponent.Text = "字母索引"
                    End If
                End If
            End If
        End If
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)

        Dim shortSide As Integer = Math.Min(Width, Height)

        Dim g As Graphics = e.Graphics
        ' Painting runs inside a graphics container so the anti-aliasing setting is undone at
        ' EndContainer and does not carry over to later drawing on the same Graphics.
        Dim originalGraphicsContainer As GraphicsContainer = g.BeginContainer()
        ' 画圆
        g.SmoothingMode = SmoothingMode.AntiAlias '抗锯齿
        ' 圆形的填充颜色
        Dim fillBrush As Brush = New SolidBrush(Color.FromArgb(228, 108, 10))
        Dim fillBrush2 As Brush = New SolidBrush(Color.FromArgb(191, 191, 191))

        If IsOptional = True Then
            ' The circle is one pixel smaller than the short side so its edge stays inside the
            ' client area; a 22 by 30 control draws a 21 by 21 circle.
            g.FillEllipse(fillBrush2, 0, 0, shortSide - 1, shortSide - 1)
        Else
            g.FillEllipse(fillBrush, 0, 0, shortSide - 1, shortSide - 1)
        End If
        fillBrush.Dispose()
        fillBrush2.Dispose()
        '绘制文字，居中
        ' 字体
        Dim font As Font = New Font("微软雅黑", 11, FontStyle.Bold)
        Dim textSize As SizeF = g.MeasureString(Text, font)
        ' Centres the measured text within the circle's square: with shortSide 22 and text
        ' measuring 14 by 20, drawing starts at (4, 1); text wider than the circle gets a negative
        ' x and spills out on both sides.
        Dim x As Single = (shortSide - textSize.Width) / 2
        Dim y As Single = (shortSide - textSize.Height) / 2
        g.DrawString(Text, font, Brushes.White, x, y)
        font.Dispose()
        g.EndContainer(originalGraphicsContainer)
    End Sub
    ''' <summary>
    ''' 是否是可选项标签
    ''' </summary>
    <Category("自定义属性"), Description("是否是可选项标签。默认false。可选项的背景颜色为灰色")>
    Public Property IsOptional() As Boolean

        Set(value As Boolean)
            _IsOptional = value
            Invalidate()
        End Set
        Get
            Return _IsOptional
        End Get
    End Property
    Private _IsOptional As Boolean = False

End Class
