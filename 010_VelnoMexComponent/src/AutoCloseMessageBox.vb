''' <summary>
''' Shows a modal message box that closes itself after a delay. The constructor sets the icon,
''' message label and buttons, then sizes the window from the measured text and starts `closeTimer`.
''' A button click stores that button's result in `result` and closes the form. If no button is
''' clicked, `CloseTimer_Tick` fills in a default result and closes it. The shared `Show` method
''' runs the dialog modally, reads `result` once it has closed, and disposes the form, which also
''' disposes the timer.
''' </summary>
Public Class AutoCloseMessageBox
    Inherits Form
    ''' <summary>
    ''' Declared `WithEvents` so that `CloseTimer_Tick` can attach to it through `Handles`. It is
    ''' started at the end of the constructor, stopped in `OnFormClosed` and disposed together with
    ''' the form.
    ''' </summary>
    WithEvents closeTimer As New Timer()

    ' 按钮类型枚举
    Public Enum MessageBoxButtons
        MB_OK
        MB_YES_NO
        MB_OK_CANCEL
    End Enum

    ' 图标类型枚举
    Public Enum MessageBoxIcon
        None
        Success
        [Error]
        Warning
        Information
    End Enum

    Private messageLabel As New Label()
    Private buttonPanel As New FlowLayoutPanel()
    Private pressedButtons As MessageBoxButtons
    ''' <summary>
    ''' Stays `None` until a button click or the timer tick assigns it, and `Show` returns whatever
    ''' it holds once the dialog closes.
    ''' </summary>
    Private result As DialogResult = DialogResult.None
    Private pressedIcons As MessageBoxIcon
    Private iconBox As New PictureBox()

    ''' <summary>
    ''' Order matters here. `pressedIcons` must be set before `InitializeIcon` reads it, and the
    ''' icon's visibility and the label text must be final before `AdjustFormSize` measures them.
    ''' `autoCloseDelay` is in milliseconds.
    ''' </summary>
    Public Sub New(message As String, Optional buttons As MessageBoxButtons = MessageBoxButtons.MB_OK, Optional icon As MessageBoxIcon = MessageBoxIcon.None, Optional autoCloseDelay As Integer = 3000)
        InitializeComponent()

        ' 设置窗体属性
        Me.Text = "提示"
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Padding = New Padding(10)

        ' 记录按钮和图标类型
        pressedButtons = buttons
        pressedIcons = icon

        ' 创建图标显示区域
        InitializeIcon()

        ' 设置消息标签
        messageLabel.Text = message
        messageLabel.AutoSize = True
        ' A height of 0 leaves height unbounded, so the text wraps at 400 pixels and grows
        ' downward. `AdjustFormSize` measures with this same width.
        messageLabel.MaximumSize = New Size(400, 0)
        messageLabel.TextAlign = ContentAlignment.MiddleLeft
        messageLabel.Font = New Font("微软雅黑", 9)

        ' 创建包含消息和图标的表格布局
        Dim contentTable As New TableLayoutPanel()
        contentTable.ColumnCount = 2
        ' Fifty pixels fit the 40-pixel icon plus its 10-pixel right margin.
        contentTable.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 50)) ' 图标列
        contentTable.ColumnStyles.Add(New ColumnStyle(SizeType.AutoSize))    ' 消息列
        contentTable.RowStyles.Add(New RowStyle(SizeType.AutoSize))
        contentTable.Dock = DockStyle.Fill
        contentTable.Controls.Add(iconBox, 0, 0)
        contentTable.Controls.Add(messageLabel, 1, 0)
        ' 设置按钮面板
        buttonPanel.FlowDirection = FlowDirection.LeftToRight
        buttonPanel.Dock = DockStyle.Bottom
        buttonPanel.Height = 40
        buttonPanel.WrapContents = False

        ' 将消息标签和按钮面板添加到窗体
        Me.Controls.Add(contentTable)
        Me.Controls.Add(buttonPanel)

        ' 添加按钮到按钮面板
        AddButtons(buttons)

        ' 调整窗体大小
        AdjustFormSize()

        ' 设置自动关闭定时器
        closeTimer.Interval = autoCloseDelay
        closeTimer.Enabled = True
        ' Ties the timer's lifetime to the form, so disposing the form inside `Show` also releases
        ' the timer.
        AddHandler Me.Disposed, Sub(s, ev) closeTimer.Dispose()
    End Sub

    Protected Overrides Sub OnFormClosed(e As FormClosedEventArgs)
        ' Stopping here means a tick cannot call `Close` again after a button has already closed
        ' the form.
        closeTimer.Stop()
        MyBase.OnFormClosed(e)
    End Sub

    Private Sub InitializeIcon()
        ' 设置图标显示控件
        iconBox.SizeMode = PictureBoxSizeMode.Zoom
        iconBox.Size = New Size(40, 40)
        iconBox.Margin = New Padding(0, 0, 10, 0)

        ' 根据图标类型设置不同的图标或图片
        Select Case pressedIcons
            Case MessageBoxIcon.Success
                ' Each icon type also gives the form its own background tint, and `Error` and
                ' `Warning` play a system sound as well.
                iconBox.Image = SystemIcons.Shield.ToBitmap()
                Me.BackColor = Color.FromArgb(240, 255, 240) ' 设置背景色
            Case MessageBoxIcon.Error
                System.Media.SystemSounds.Hand.Play()
                iconBox.Image = SystemIcons.Error.ToBitmap()
                Me.BackColor = Color.FromArgb(255, 240, 240) ' 设置背景色
            Case MessageBoxIcon.Warning
                System.Media.SystemSounds.Exclamation.Play()
                iconBox.Image = SystemIcons.Warning.ToBitmap()
                Me.BackColor = Color.FromArgb(255, 255, 200) ' 设置背景色
            Case MessageBoxIcon.Information
                iconBox.Image = SystemIcons.Information.ToBitmap()
                Me.BackColor = Color.FromArgb(240, 240, 255) ' 设置背景色
            Case Else
                ' A hidden icon makes `AdjustFormSize` use the narrower base width and the smaller
                ' margin.
                iconBox.Visible = False
        End Select
    End Sub

    Private Sub AdjustFormSize()
        ' 计算消息标签所需的最小宽度和高度
        Dim size As Size = TextRenderer.MeasureText(messageLabel.Text, messageLabel.Font, New Size(messageLabel.MaximumSize.Width, Integer.MaxValue), TextFormatFlags.WordBreak)

        ' 计算窗体的大小
        Dim formWidth As Integer = If(iconBox.Visible, 350, 300)
        ' Worked example: text measuring 250×40 with an icon gives max(350, 320) = 350. Without an
        ' icon it gives max(300, 280) = 300.
        formWidth = Math.Max(formWidth, size.Width + If(iconBox.Visible, 70, 30)) ' 加上图标的宽度

        ' Adds 100 pixels of height to make room for the 40-pixel button panel and the padding.
        Dim formHeight As Integer = size.Height + 100 ' 加上按钮的高度

        ' 设置窗体大小
        Me.ClientSize = New Size(formWidth, formHeight)
    End Sub

    Private Sub AddButtons(buttons As MessageBoxButtons)
        ' 根据选择的按钮类型添加按钮到按钮面板
        Select Case buttons
            Case MessageBoxButtons.MB_OK
                ' A value outside the three cases adds no buttons, so only the timer can close the
                ' box.
                AddButton("确定", Windows.Forms.DialogResult.OK)
            Case MessageBoxButtons.MB_YES_NO
                AddButton("是(&Y)", Windows.Forms.DialogResult.Yes)
                AddButton("否(&N)", Windows.Forms.DialogResult.No)
            Case MessageBoxButtons.MB_OK_CANCEL
                AddButton("确定", Windows.Forms.DialogResult.OK)
                AddButton("取消(&C)", Windows.Forms.DialogResult.Cancel)
        End Select
    End Sub

    Private Sub AddButton(text As String, buttonResult As DialogResult)
        ' 添加按钮到按钮面板
        Dim button As New Button()
        button.Text = text
        button.DialogResult = buttonResult
        button.Size = New Size(80, 30)
        button.Margin = New Padding(5)
        ' 将按钮事件处理程序委托给结果
        AddHandler button.Click, Sub(sender, e)
                                     Me.result = buttonResult
                                     Me.Close()
                                 End Sub
        buttonPanel.Controls.Add(button)
    End Sub


    Private Sub CloseTimer_Tick(sender As Object, e As EventArgs) Handles closeTimer.Tick
        ' 停止自动关闭定时器
        closeTimer.Stop()

        ' 如果尚未选择结果，则设置默认结果
        If result = DialogResult.None Then
            ' The default is `No` for yes/no boxes and `Cancel` for both other types, so an
            ' unanswered `MB_OK` box also returns `Cancel`.
            result = If(pressedButtons = MessageBoxButtons.MB_YES_NO, DialogResult.No, DialogResult.Cancel)
        End If

        ' 关闭窗体
        Me.Close()
    End Sub

    ' 封装显示消息框的方法
    Public Shared Function Show(message As String, Optional buttons As MessageBoxButtons = MessageBoxButtons.MB_OK, Optional icon As MessageBoxIcon = MessageBoxIcon.None) As DialogResult
        ' Always uses the constructor's default 3000 ms delay. `ShowDialog` blocks until a button
        ' or the timer closes the form, and `Using` then disposes the form and its timer.
        Using autoCloseMsgBox As New AutoCloseMessageBox(message, buttons, icon)
            autoCloseMsgBox.ShowDialog()
            Return autoCloseMsgBox.result
        End Using
    End Function
End Class
