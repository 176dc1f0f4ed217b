<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ScreenColor_Form
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.tb_rgb = New System.Windows.Forms.TextBox()
        Me.tb_pixel = New System.Windows.Forms.TextBox()
        Me.label2 = New System.Windows.Forms.Label()
        Me.label1 = New System.Windows.Forms.Label()
        Me.pb_picture = New System.Windows.Forms.PictureBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblColor = New System.Windows.Forms.Label()
        CType(Me.pb_picture, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tb_rgb
        '
        Me.tb_rgb.Location = New System.Drawing.Point(75, 59)
        Me.tb_rgb.Margin = New System.Windows.Forms.Padding(4)
        Me.tb_rgb.Name = "tb_rgb"
        Me.tb_rgb.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.tb_rgb.Size = New System.Drawing.Size(101, 25)
        Me.tb_rgb.TabIndex = 14
        Me.tb_rgb.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'tb_pixel
        '
        Me.tb_pixel.Location = New System.Drawing.Point(75, 20)
        Me.tb_pixel.Margin = New System.Windows.Forms.Padding(4)
        Me.tb_pixel.Name = "tb_pixel"
        Me.tb_pixel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tb_pixel.Size = New System.Drawing.Size(101, 25)
        Me.tb_pixel.TabIndex = 13
        Me.tb_pixel.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'label2
        '
        Me.label2.AutoSize = True
        Me.label2.Location = New System.Drawing.Point(21, 65)
        Me.label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.label2.Name = "label2"
        Me.label2.Size = New System.Drawing.Size(46, 15)
        Me.label2.TabIndex = 12
        Me.label2.Text = "RGB："
        '
        'label1
        '
        Me.label1.AutoSize = True
        Me.label1.Location = New System.Drawing.Point(20, 26)
        Me.label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(45, 15)
        Me.label1.TabIndex = 11
        Me.label1.Text = "坐标："
        '
        'pb_picture
        '
        Me.pb_picture.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.pb_picture.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pb_picture.Location = New System.Drawing.Point(194, 12)
        Me.pb_picture.Margin = New System.Windows.Forms.Padding(4)
        Me.pb_picture.Name = "pb_picture"
        Me.pb_picture.Size = New System.Drawing.Size(159, 150)
        Me.pb_picture.TabIndex = 15
        Me.pb_picture.TabStop = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(20, 109)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(45, 15)
        Me.Label3.TabIndex = 16
        Me.Label3.Text = "颜色："
        '
        'lblColor
        '
        Me.lblColor.BackColor = System.Drawing.Color.White
        Me.lblColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblColor.Location = New System.Drawing.Point(76, 102)
        Me.lblColor.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblColor.Name = "lblColor"
        Me.lblColor.Size = New System.Drawing.Size(100, 29)
        Me.lblColor.TabIndex = 31
        '
        'ScreenColor_Form
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(368, 182)
        Me.Controls.Add(Me.lblColor)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.pb_picture)
        Me.Controls.Add(Me.tb_rgb)
        Me.Controls.Add(Me.tb_pixel)
        Me.Controls.Add(Me.label2)
        Me.Controls.Add(Me.label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ScreenColor_Form"
        Me.ShowInTaskbar = False
        Me.Text = "屏幕取色器"
        Me.TopMost = True
        CType(Me.pb_picture, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents pb_picture As PictureBox
    Private WithEvents tb_rgb As TextBox
    Private WithEvents tb_pixel As TextBox
    Private WithEvents label2 As Label
    Private WithEvents label1 As Label
    Private WithEvents Label3 As Label
    Friend WithEvents lblColor As Label
End Class
