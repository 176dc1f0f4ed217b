''' <summary>
''' Lets the user pick a color from anywhere on screen. Load starts a global mouse hook, and on each
''' hook move the form reads the cursor with GetCursorPos and copies a screen patch centred on it
''' into _bitmap. The patch is half the picture box's width and height, so a 200×100 box gives a
''' 100×50 patch. The form samples the centre pixel, here (50,25), before drawing red crosshairs,
''' then shows a copy of the patch and updates the coordinate, RGB and swatch displays and the Color
''' property. A left or right press sets DialogResult to OK, which closes a modally shown form, and
''' FormClosing removes the handlers and stops the hook.
''' </summary>
Public Class ScreenColor_Form

    Private _bitmap As Bitmap = Nothing

    Private _color As System.Drawing.Color = System.Drawing.Color.Empty

    Private _hook As ScreenColorPicker.LibHelper.MouseHook = Nothing

    Public Property Color As Object
        Get
            Return _color
        End Get
        Set(value As Object)
            _color = CType(value, System.Drawing.Color)
        End Set
    End Property

    Public Sub New()
        InitializeComponent()

        _bitmap = New Bitmap(pb_picture.Width \ 2, pb_picture.Height \ 2)  ' 定义用于存放截取到屏幕图像的位图 (截取面积是pb_picture控件的1/4)
    End Sub

    Private Sub ScreenColor_Form_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        StartHook()
    End Sub

    Private Sub ScreenColor_Form_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        StopHook()
    End Sub

    Private Sub StartHook()
        If _hook Is Nothing Then
            _hook = New ScreenColorPicker.LibHelper.MouseHook()
            AddHandler _hook.MouseMove, AddressOf HookMouseMove
            AddHandler _hook.MouseDown, AddressOf HookMouseDown
            _hook.Start()
        End If

    End Sub

    Private Sub StopHook()
        If _hook IsNot Nothing Then
            RemoveHandler _hook.MouseMove, AddressOf HookMouseMove
            RemoveHandler _hook.MouseDown, AddressOf HookMouseDown
            _hook.Stop()
            _hook = Nothing
        End If
    End Sub

    Private Sub HookMouseDown(sender As Object, e As MouseEventArgs)
        If e.Button = MouseButtons.Left OrElse e.Button = MouseButtons.Right Then
            Me.DialogResult = DialogResult.OK
        End If
    End Sub
    Private Sub HookMouseMove(sender As Object, e As MouseEventArgs)
        UpdateCurrentInfo(e.Location.X, e.Location.Y)
    End Sub

    Private Sub UpdateCurrentInfo(x As Integer, y As Integer)
        Dim cur As New Utils.POINTAPI
        Utils.WinAPI.GetCursorPos(cur)
        tb_pixel.Text = cur.x & "," & cur.y

        Dim color1 As System.Drawing.Color
        Using g As Graphics = Graphics.FromImage(_bitmap)
            ' 截取当前鼠标位置 1/4 pb_picture 控件面积的屏幕图像
            g.CopyFromScreen(cur.x - _bitmap.Width \ 2, cur.y - _bitmap.Height \ 2, 0, 0, New Size(_bitmap.Width, _bitmap.Height))
            color1 = _bitmap.GetPixel(_bitmap.Width \ 2, _bitmap.Height \ 2)    '获取图像中心位置的颜色值
            Dim p As Pen = New Pen(System.Drawing.Color.Red)
            g.DrawLine(p, New Point(_bitmap.Width \ 2, 0), New Point(_bitmap.Width \ 2, _bitmap.Height)) '画竖线
            g.DrawLine(p, New Point(0, _bitmap.Height \ 2), New Point(_bitmap.Width, _bitmap.Height \ 2)) '画横线
            p.Dispose()
        End Using
        ' A copy, because _bitmap is redrawn on every mouse move; the copy it replaces is released.
        Dim shown As Image = pb_picture.BackgroundImage
        pb_picture.BackgroundImage = New Bitmap(_bitmap)
        If shown IsNot Nothing Then shown.Dispose()

        Dim r As UInteger = CUInt(color1.R And 255)
        Dim g1 As UInteger = CUInt(color1.G And 255)
        Dim b As UInteger = CUInt(color1.B And 255)

        tb_rgb.Text = r.ToString("000") & "," & g1.ToString("000") & "," & b.ToString("000")

        lblColor.BackColor = color1

        Color = color1
    End Sub
End Class
