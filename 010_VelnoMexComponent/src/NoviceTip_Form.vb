'代码参见:VB.Net半透明材质遮罩窗体笔记 
Public Class NoviceTip_Form
    ''' <summary>
    ''' Alpha of the mask fill used by OnPaint; the constructor always replaces this 125 with its
    ''' Alpha argument, where 0 is fully clear and 255 is solid black.
    ''' </summary>
    Dim iAlpha As Integer = 125 '默认不透明度
    ''' <summary>
    ''' Area left out of the mask fill and used to place the tip; the borderless form sits at (0, 0)
    ''' over the primary screen, so its coordinates line up with that screen's coordinates.
    ''' </summary>
    Public rect As Drawing.Rectangle
    ''' <summary>
    ''' 半透明遮罩层
    ''' </summary>
    ''' <param name="Alpha">不透明度(0-255)</param>
    ''' <param name="rectangle">透明区域的矩形</param>
    Public Sub New(ByVal Alpha As Integer, ByVal IsShowTip As Boolean, ByVal rectangle As Rectangle, ByVal locationX As Integer, ByVal locationY As Integer)
        ' 此调用是设计器所必需的。
        InitializeComponent()
        rect = rectangle
        ' 在 InitializeComponent() 调用之后添加任何初始化。
        FormBorderStyle = Windows.Forms.FormBorderStyle.None '取消边框
        Size = Screen.PrimaryScreen.Bounds.Size '覆盖整个屏幕
        Location = New Point(0, 0) '移动到左上角
        Anchor = AnchorStyles.None
        BackColor = Color.Black '声明背景色
        ShowIcon = False '不显示图标
        ShowInTaskbar = False '不显示任务栏图标
        ' With Opaque set, no background is painted before OnPaint, so BackColor is never drawn
        ' over rect and only the fill in OnPaint reaches the screen.
        SetStyle(ControlStyles.Opaque, True) '设置透明
        iAlpha = Alpha

        If IsShowTip Then

            Dim noviceTip As New NoviceTip
            Dim newLocation As New System.Drawing.Point

            Dim captionSize As Size = SystemInformation.CaptionButtonSize
            Dim caption_Lenght As Integer = captionSize.Width * 2

            ' The tip goes below rect's top, offset by one caption height, when it would stick out
            ' above the screen; e.g. rect.Y = 40 and a 100-high tip give -60, so Y = 40 + caption
            ' height. Otherwise it sits directly above rect, and X is rect's right edge minus two
            ' caption-button widths and two-thirds of the tip width, then 30 further left when
            ' below or 30 right when above.
            If (rect.Location.Y - noviceTip.Height) < 0 Then
                '放置在技巧区域下面
                newLocation = New System.Drawing.Point(rect.Location.X + rect.Width - caption_Lenght - (noviceTip.Width * 2) / 3 - 30, rect.Location.Y + captionSize.Height)
            Else
                '放置在技巧区域上面
                newLocation = New System.Drawing.Point(rect.Location.X + rect.Width - (noviceTip.Width * 2) / 3 - caption_Lenght + 30, rect.Location.Y - noviceTip.Height)
            End If

            noviceTip.Location = newLocation
            noviceTip.Anchor = AnchorStyles.None
            Me.Controls.Add(noviceTip)
        End If

    End Sub

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        '覆盖OnPaint事件
        MyBase.OnPaint(e)
        ' Keeps BackColor's RGB and swaps in iAlpha, so the default 125 gives black at about half
        ' opacity.
        Dim Color As Color = Drawing.Color.FromArgb(iAlpha, BackColor)
        Dim Brush As SolidBrush = New SolidBrush(Color)
        Dim g As Graphics = e.Graphics
        Dim rsg As Drawing.Rectangle
        Dim r As Region
        rsg = e.ClipRectangle
        r = New Region(rsg)
        ' Only the invalid area outside rect is filled, which leaves rect unpainted.
        r.Exclude(Me.rect)
        g.FillRegion(Brush, r)
        ' Region and brush wrap GDI+ handles, so they are released on every paint rather than left
        ' to the finalizer.
        r.Dispose()
        Brush.Dispose()
    End Sub

End Class
