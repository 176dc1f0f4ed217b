<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MyAccountForm
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MyAccountForm))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lkLogout = New System.Windows.Forms.LinkLabel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Labelelse = New System.Windows.Forms.Label()
        Me.LabelQQ = New System.Windows.Forms.Label()
        Me.Labelphone = New System.Windows.Forms.Label()
        Me.Labelmail = New System.Windows.Forms.Label()
        Me.Labelrole = New System.Windows.Forms.Label()
        Me.Labelgold = New System.Windows.Forms.Label()
        Me.Labelcoin = New System.Windows.Forms.Label()
        Me.Labelshow = New System.Windows.Forms.Label()
        Me.LabeluserName = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.lkLogout)
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(164, 535)
        Me.Panel1.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 112)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(133, 22)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Label1"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lkLogout
        '
        Me.lkLogout.AutoSize = True
        Me.lkLogout.Location = New System.Drawing.Point(61, 165)
        Me.lkLogout.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lkLogout.Name = "lkLogout"
        Me.lkLogout.Size = New System.Drawing.Size(37, 15)
        Me.lkLogout.TabIndex = 5
        Me.lkLogout.TabStop = True
        Me.lkLogout.Text = "注销"
        '
        'Button1
        '
        Me.Button1.FlatAppearance.BorderSize = 0
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Image = My.Resources.Resources.个人资料
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button1.Location = New System.Drawing.Point(29, 186)
        Me.Button1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(99, 40)
        Me.Button1.TabIndex = 3
        Me.Button1.Text = "个人资料"
        Me.Button1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button1.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImage = CType(resources.GetObject("PictureBox1.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(164, 152)
        Me.PictureBox1.TabIndex = 1
        Me.PictureBox1.TabStop = False
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(171, -32)
        Me.TabControl1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(567, 578)
        Me.TabControl1.TabIndex = 1
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.White
        Me.TabPage1.Controls.Add(Me.Button3)
        Me.TabPage1.Controls.Add(Me.Button2)
        Me.TabPage1.Controls.Add(Me.TableLayoutPanel1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 25)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TabPage1.Size = New System.Drawing.Size(559, 549)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "TabPage1"
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(388, 494)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(91, 37)
        Me.Button3.TabIndex = 16
        Me.Button3.Text = "退出"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(60, 494)
        Me.Button2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(91, 37)
        Me.Button2.TabIndex = 15
        Me.Button2.Text = "修改"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 107.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 315.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Labelelse, 1, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelQQ, 1, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.Labelphone, 1, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.Labelmail, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.Labelrole, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Labelgold, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Labelcoin, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Labelshow, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.LabeluserName, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label8, 0, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.Label7, 0, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.Label6, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.Label5, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.Label4, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label9, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label11, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(60, 31)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 9
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(421, 444)
        Me.TableLayoutPanel1.TabIndex = 14
        '
        'Labelelse
        '
        Me.Labelelse.AutoSize = True
        Me.Labelelse.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Labelelse.Location = New System.Drawing.Point(110, 392)
        Me.Labelelse.Name = "Labelelse"
        Me.Labelelse.Size = New System.Drawing.Size(309, 52)
        Me.Labelelse.TabIndex = 16
        Me.Labelelse.Text = "Label10"
        Me.Labelelse.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelQQ
        '
        Me.LabelQQ.AutoSize = True
        Me.LabelQQ.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelQQ.Location = New System.Drawing.Point(110, 343)
        Me.LabelQQ.Name = "LabelQQ"
        Me.LabelQQ.Size = New System.Drawing.Size(309, 49)
        Me.LabelQQ.TabIndex = 16
        Me.LabelQQ.Text = "Label10"
        Me.LabelQQ.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Labelphone
        '
        Me.Labelphone.AutoSize = True
        Me.Labelphone.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Labelphone.Location = New System.Drawing.Point(110, 294)
        Me.Labelphone.Name = "Labelphone"
        Me.Labelphone.Size = New System.Drawing.Size(309, 49)
        Me.Labelphone.TabIndex = 16
        Me.Labelphone.Text = "Label10"
        Me.Labelphone.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Labelmail
        '
        Me.Labelmail.AutoSize = True
        Me.Labelmail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Labelmail.Location = New System.Drawing.Point(110, 245)
        Me.Labelmail.Name = "Labelmail"
        Me.Labelmail.Size = New System.Drawing.Size(309, 49)
        Me.Labelmail.TabIndex = 16
        Me.Labelmail.Text = "Label10"
        Me.Labelmail.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Labelrole
        '
        Me.Labelrole.AutoSize = True
        Me.Labelrole.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Labelrole.Location = New System.Drawing.Point(110, 196)
        Me.Labelrole.Name = "Labelrole"
        Me.Labelrole.Size = New System.Drawing.Size(309, 49)
        Me.Labelrole.TabIndex = 16
        Me.Labelrole.Text = "Label10"
        Me.Labelrole.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Labelgold
        '
        Me.Labelgold.AutoSize = True
        Me.Labelgold.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Labelgold.Location = New System.Drawing.Point(110, 147)
        Me.Labelgold.Name = "Labelgold"
        Me.Labelgold.Size = New System.Drawing.Size(309, 49)
        Me.Labelgold.TabIndex = 16
        Me.Labelgold.Text = "Label10"
        Me.Labelgold.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Labelcoin
        '
        Me.Labelcoin.AutoSize = True
        Me.Labelcoin.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Labelcoin.Location = New System.Drawing.Point(110, 98)
        Me.Labelcoin.Name = "Labelcoin"
        Me.Labelcoin.Size = New System.Drawing.Size(309, 49)
        Me.Labelcoin.TabIndex = 16
        Me.Labelcoin.Text = "Label10"
        Me.Labelcoin.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Labelshow
        '
        Me.Labelshow.AutoSize = True
        Me.Labelshow.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Labelshow.Location = New System.Drawing.Point(110, 49)
        Me.Labelshow.Name = "Labelshow"
        Me.Labelshow.Size = New System.Drawing.Size(309, 49)
        Me.Labelshow.TabIndex = 16
        Me.Labelshow.Text = "Label10"
        Me.Labelshow.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabeluserName
        '
        Me.LabeluserName.AutoSize = True
        Me.LabeluserName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabeluserName.Location = New System.Drawing.Point(110, 0)
        Me.LabeluserName.Name = "LabeluserName"
        Me.LabeluserName.Size = New System.Drawing.Size(309, 49)
        Me.LabeluserName.TabIndex = 16
        Me.LabeluserName.Text = "Label10"
        Me.LabeluserName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label8.Location = New System.Drawing.Point(3, 392)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(101, 52)
        Me.Label8.TabIndex = 16
        Me.Label8.Text = "其他："
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label7.Location = New System.Drawing.Point(3, 343)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(101, 49)
        Me.Label7.TabIndex = 16
        Me.Label7.Text = "QQ："
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label6.Location = New System.Drawing.Point(3, 294)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(101, 49)
        Me.Label6.TabIndex = 16
        Me.Label6.Text = "手机："
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label5.Location = New System.Drawing.Point(3, 245)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(101, 49)
        Me.Label5.TabIndex = 16
        Me.Label5.Text = "邮箱："
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label4.Location = New System.Drawing.Point(3, 196)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(101, 49)
        Me.Label4.TabIndex = 16
        Me.Label4.Text = "会员："
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label3.Location = New System.Drawing.Point(3, 147)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(101, 49)
        Me.Label3.TabIndex = 16
        Me.Label3.Text = "财富值："
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label9.Location = New System.Drawing.Point(3, 98)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(101, 49)
        Me.Label9.TabIndex = 16
        Me.Label9.Text = "积分："
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label2.Location = New System.Drawing.Point(3, 49)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(101, 49)
        Me.Label2.TabIndex = 16
        Me.Label2.Text = "个性签名："
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label11.Location = New System.Drawing.Point(3, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(101, 49)
        Me.Label11.TabIndex = 16
        Me.Label11.Text = "用户名："
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TabPage2
        '
        Me.TabPage2.Location = New System.Drawing.Point(4, 25)
        Me.TabPage2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TabPage2.Size = New System.Drawing.Size(559, 549)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "TabPage2"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "头像 大胡子男士.png")
        Me.ImageList1.Images.SetKeyName(1, "头像.png")
        Me.ImageList1.Images.SetKeyName(2, "头像 短发女孩.png")
        Me.ImageList1.Images.SetKeyName(3, "头像 红发男人.png")
        Me.ImageList1.Images.SetKeyName(4, "头像 红色毛衣男孩.png")
        Me.ImageList1.Images.SetKeyName(5, "头像 红色毛衣女孩.png")
        Me.ImageList1.Images.SetKeyName(6, "头像 简约男士.png")
        Me.ImageList1.Images.SetKeyName(7, "头像 可爱背带裤女孩 (1).png")
        Me.ImageList1.Images.SetKeyName(8, "头像 可爱背带裤女孩.png")
        Me.ImageList1.Images.SetKeyName(9, "头像 毛衣暖男.png")
        Me.ImageList1.Images.SetKeyName(10, "头像 男 客服.png")
        Me.ImageList1.Images.SetKeyName(11, "头像 暖男.png")
        Me.ImageList1.Images.SetKeyName(12, "头像 女客服.png")
        Me.ImageList1.Images.SetKeyName(13, "头像 商务男人.png")
        Me.ImageList1.Images.SetKeyName(14, "头像 商务男士.png")
        Me.ImageList1.Images.SetKeyName(15, "头像 商务女士.png")
        Me.ImageList1.Images.SetKeyName(16, "头像 双马尾女孩.png")
        Me.ImageList1.Images.SetKeyName(17, "头像 丸子头女孩.png")
        Me.ImageList1.Images.SetKeyName(18, "头像 温柔蝴蝶结女孩.png")
        Me.ImageList1.Images.SetKeyName(19, "头像 性感红发女 (1).png")
        Me.ImageList1.Images.SetKeyName(20, "头像 性感红发女.png")
        Me.ImageList1.Images.SetKeyName(21, "头像 阳光男生.png")
        Me.ImageList1.Images.SetKeyName(22, "头像 职场男士.png")
        Me.ImageList1.Images.SetKeyName(23, "头像 职场商务女士.png")
        Me.ImageList1.Images.SetKeyName(24, "头像 中长发女孩.png")
        Me.ImageList1.Images.SetKeyName(25, "mod1.png")
        '
        'MyAccountForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(729, 535)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Name = "MyAccountForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "我的账号"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel1 As Panel
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents Button1 As Button
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents Button2 As Button
    Friend WithEvents lkLogout As LinkLabel
    Friend WithEvents ImageList1 As ImageList
    Friend WithEvents Label1 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents LabeluserName As Label
    Friend WithEvents Labelshow As Label
    Friend WithEvents Labelcoin As Label
    Friend WithEvents Labelgold As Label
    Friend WithEvents Labelrole As Label
    Friend WithEvents Labelmail As Label
    Friend WithEvents Labelphone As Label
    Friend WithEvents LabelQQ As Label
    Friend WithEvents Labelelse As Label
    Friend WithEvents Button3 As Button
End Class
