''' <summary>
''' Shows a non-modal, always-on-top notice that fades in, counts down on its button and fades out
''' on its own. The constructor lays out the icon, the wrapped message and the button, then starts
''' two timers: `closeTimer` fires once after the full delay, and `countdownTimer` updates the
''' button text every second. `OnShown` starts the fade-in, which raises `Opacity` from 0. Either
''' the button click or `closeTimer` calls `CloseWithFade`, which sets `isClosing` so any running
''' fade-in stops, then lowers `Opacity` and closes the form at zero. The shared `Show` helpers
''' build an instance and return right away.
''' </summary>
Public Class AutoCloseToolTip
    Inherits Form
    ''' <summary>
    ''' `closeTimer` fires once after the whole delay to start the fade-out, while `countdownTimer`
    ''' only refreshes the button label.
    ''' </summary>
    WithEvents closeTimer As New Timer()
    WithEvents countdownTimer As New Timer()

    ' 图标类型枚举
    Public Enum TipIcon
        None
        Success
        [Error]
        Warning
        Information
    End Enum

    Private iconBox As New PictureBox()
    Private messageLabel As New Label()
    Private iconContainer As New Panel()
    Private closeButton As New Button()
    Private countdownValue As Integer
    ''' <summary>
    ''' Set by `CloseWithFade` so that a fade-in still running stops raising `Opacity` while the
    ''' fade-out lowers it.
    ''' </summary>
    Private isClosing As Boolean

    Public Sub New(title As String, message As String, Optional icon As TipIcon = TipIcon.None, Optional autoCloseDelay As Integer = 3000)
        InitializeComponent()

        ' 设置窗体属性
        Me.Text = title
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.FormBorderStyle = FormBorderStyle.FixedToolWindow
        Me.TopMost = True
        Me.ControlBox = False
        Me.ShowInTaskbar = False
        Me.Padding = New Padding(10)
        ' Starts fully transparent so that `ShowWithFade` can raise `Opacity` after the form is
        ' shown.
        Me.Opacity = 0 ' 初始透明度为0
        Me.MinimumSize = New Size(300, 150)

        ' 初始化倒计时值
        countdownValue = autoCloseDelay \ 1000

        ' 设置自动关闭定时器
        closeTimer.Interval = autoCloseDelay

        ' 设置倒计时定时器
        countdownTimer.Interval = 1000 ' 每秒更新一次

        ' 创建图标显示区域
        InitializeIcon(icon)

        ' 创建消息标签
        messageLabel.Text = message
        messageLabel.AutoSize = True
        messageLabel.MaximumSize = New Size(350, 0)
        messageLabel.TextAlign = ContentAlignment.MiddleLeft
        messageLabel.Font = New Font("微软雅黑", 9)
        messageLabel.Anchor = AnchorStyles.Top Or AnchorStyles.Left

        ' 创建关闭按钮
        closeButton.Text = "确定 (" & countdownValue & "s)"
        closeButton.Size = New Size(80, 30)
        closeButton.Anchor = AnchorStyles.Top Or AnchorStyles.Left
        AddHandler closeButton.Click, AddressOf CloseButton_Click

        ' 将消息标签和图标添加到包含面板
        iconContainer.Controls.Add(iconBox)
        iconContainer.Controls.Add(messageLabel)
        iconContainer.Location = New Point(0, 0)
        iconContainer.BackColor = Color.White
        iconContainer.Padding = New Padding(10)

        ' 将控件添加到窗体
        Me.Controls.Add(iconContainer)
        Me.Controls.Add(closeButton)

        ' 调整窗体大小
        Dim hasIcon As Boolean = icon <> TipIcon.None
        AdjustFormSize(hasIcon)

        ' 显示后自动关闭
        closeTimer.Enabled = True
        countdownTimer.Enabled = True
    End Sub

    Private Sub InitializeIcon(icon As TipIcon)
        ' 设置图标显示控件
        iconBox.SizeMode = PictureBoxSizeMode.Zoom
        iconBox.Size = New Size(40, 40)
        iconBox.Margin = New Padding(0, 0, 10, 0)
        iconBox.Anchor = AnchorStyles.Top Or AnchorStyles.Left
        iconBox.Visible = True

        ' 根据图标类型设置不同的图标或图片
        Select Case icon
            Case TipIcon.Success
                ' Success uses an image from the project resources, while the other types use
                ' system icons. Unlike the message box, no background tint or sound is applied.
                iconBox.Image = My.Resources.icon5
            Case TipIcon.Error
                iconBox.Image = SystemIcons.Error.ToBitmap()
            Case TipIcon.Warning
                iconBox.Image = SystemIcons.Warning.ToBitmap()
            Case TipIcon.Information
                iconBox.Image = SystemIcons.Information.ToBitmap()
            Case Else
                iconBox.Visible = False
        End Select
    End Sub

    Private Sub AdjustFormSize(hasIcon As Boolean)
        ' 计算消息标签所需的最小宽度和高度
        Dim size As Size = TextRenderer.MeasureText(messageLabel.Text, messageLabel.Font, messageLabel.MaximumSize, TextFormatFlags.WordBreak)
        ' Only the width is multiplied by the DPI helper's `ScaleX` factor. The height is used as
        ' measured.
        size.Width = VelnoMex.Native.DPI.DPIHelper.ScaleX * size.Width

        ' 计算窗体的大小
        Dim formWidth As Integer = 0
        ' The height is the text height plus 80 pixels for the button and spacing, never less than
        ' 150. For example, a 20-pixel-high text gives max(150, 100) = 150.
        Dim formHeight As Integer = Math.Max(150, size.Height + 50 + 30)
        ' 221202
        ' 本bug主要是因为不考虑高DPI以及缩放的时候导致的，消息框内容显示不全

        ' 计算图标容器的高度
        Dim containerHeight As Integer = (size.Height + 30) / 2
        Dim leftMargin As Integer = 15

        If (hasIcon) Then
            ' 设置图标位置
            iconBox.Location = New Point(leftMargin, containerHeight - 5)

            ' 设置消息标签位置
            messageLabel.Location = New Point(leftMargin + 40 + 10, containerHeight)
            ' The icon adds 40 pixels beyond the 60 used without one, and the width never drops
            ' below 300.
            formWidth = Math.Max(300, size.Width + 100)
        Else
            ' 设置消息标签居中
            messageLabel.Location = New Point(leftMargin, containerHeight)
            ' 设置窗体宽度
            formWidth = Math.Max(300, size.Width + 60)
        End If

        ' 设置窗体大小
        Me.ClientSize = New Size(formWidth, formHeight)

        ' 设置图标容器大小和位置
        iconContainer.Width = formWidth
        ' Leaves the 30-pixel button plus 30 pixels of spacing below the container. For example,
        ' 150 − 30 − 30 = 90.
        iconContainer.Height = formHeight - closeButton.Height - 30
        iconContainer.Location = New Point(0, 0)

        ' 设置关闭按钮位置
        closeButton.Location = New Point((formWidth - closeButton.Width) / 2, iconContainer.Top + iconContainer.Height + 15)
    End Sub

    Private Sub CloseButton_Click(sender As Object, e As EventArgs)
        ' 关闭窗体
        closeTimer.Stop()
        countdownTimer.Stop()
        CloseWithFade()
    End Sub

    Private Sub CloseTimer_Tick(sender As Object, e As EventArgs) Handles closeTimer.Tick
        ' 停止自动关闭定时器
        closeTimer.Stop()

        ' 关闭窗体
        CloseWithFade()
    End Sub

    ''' <summary>
    ''' For example, 3 counts down through 2 and 1 to 0, after which the timer stops. The label may
    ''' reach 0 slightly before or after `closeTimer` fires, since the two timers run independently.
    ''' </summary>
    Private Sub CountdownTimer_Tick(sender As Object, e As EventArgs) Handles countdownTimer.Tick
        countdownValue -= 1
        closeButton.Text = $"确定 ({countdownValue}s)"

        If countdownValue <= 0 Then
            countdownTimer.Stop()
        End If
    End Sub

    ''' <summary>
    ''' The fade-in starts only once the form is first displayed, after its layout and opacity are
    ''' already set.
    ''' </summary>
    Protected Overrides Sub OnShown(e As EventArgs)
        MyBase.OnShown(e)

        ShowWithFade()
    End Sub

    Private Sub ShowWithFade()
        ' 平滑显示淡入动画
        Dim fadeInTimer As New Timer()
        fadeInTimer.Interval = 15
        ' Adds 0.05 every 15 ms, so full opacity takes about 20 ticks, roughly 300 ms. The tick
        ' stops as soon as `isClosing` is set.
        AddHandler fadeInTimer.Tick, Sub()
                                         If Not isClosing Then Me.Opacity += 0.05
                                         If isClosing OrElse Me.Opacity >= 1 Then
                                             fadeInTimer.Stop()
                                             fadeInTimer.Dispose()
                                         End If
                                     End Sub
        fadeInTimer.Start()
    End Sub

    Private Sub CloseWithFade()
        ' 平滑关闭淡出动画
        isClosing = True
        ' Every call creates its own timer that removes 0.05 per tick and closes the form once
        ' `Opacity` reaches 0. Clicking and timing out both route here.
        Dim fadeOutTimer As New Timer()
        fadeOutTimer.Interval = 15
        AddHandler fadeOutTimer.Tick, Sub()
                                          Me.Opacity -= 0.05
                                          If Me.Opacity <= 0 Then
                                              fadeOutTimer.Stop()
                                              fadeOutTimer.Dispose()
                                              Me.Close()
                                          End If
                                      End Sub
        fadeOutTimer.Start()
    End Sub

    ' 显示实例方法的重载
    Public Overloads Sub Show()
        MyBase.Show()
    End Sub

    ' 使用静态方法显示弹框
    Public Shared Overloads Sub Show(title As String, message As String, Optional icon As TipIcon = TipIcon.None, Optional autoCloseDelay As Integer = 3000)
        ' Returns immediately without keeping a reference. The form closes itself through its
        ' timers or its button.
        Dim tooltip As New AutoCloseToolTip(title, message, icon, autoCloseDelay)
        tooltip.Show()
    End Sub

    ' 显示消息弹框(带错误图标)
    Public Shared Sub ShowError(title As String, message As String, Optional autoCloseDelay As Integer = 3000)
        ' The four helpers differ only in the icon they pass to the shared `Show`.
        Show(title, message, TipIcon.Error, autoCloseDelay)
    End Sub

    ' 显示消息弹框(带成功图标)
    Public Shared Sub ShowSuccess(title As String, message As String, Optional autoCloseDelay As Integer = 3000)
        Show(title, message, TipIcon.Success, autoCloseDelay)
    End Sub

    ' 显示消息弹框(带警告图标)
    Public Shared Sub ShowWarning(title As String, message As String, Optional autoCloseDelay As Integer = 3000)
        Show(title, message, TipIcon.Warning, autoCloseDelay)
    End Sub

    ' 显示消息弹框(带信息图标)
    Public Shared Sub ShowInformation(title As String, message As String, Optional autoCloseDelay As Integer = 3000)
        Show(title, message, TipIcon.Information, autoCloseDelay)
    End Sub

End Class
