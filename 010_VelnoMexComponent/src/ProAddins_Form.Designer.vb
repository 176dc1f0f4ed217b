<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ProAddins_Form
    Inherits MyForm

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ProAddins_Form))
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Button1 = New System.Windows.Forms.Button()
        Me.btnVip = New System.Windows.Forms.Button()
        Me.UserLoginPanel1 = New NewMem.UserLoginPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PanelR = New System.Windows.Forms.Panel()
        Me.lblStat = New System.Windows.Forms.Label()
        Me.PanelVIP = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lkRegVip = New System.Windows.Forms.LinkLabel()
        Me.lkInfo = New System.Windows.Forms.LinkLabel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.LabelInfo = New System.Windows.Forms.Label()
        Me.LabelTitle = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblVip = New System.Windows.Forms.Label()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.LinkLabel3 = New System.Windows.Forms.LinkLabel()
        Me.TreeView1 = New System.Windows.Forms.TreeView()
        Me.PanelR.SuspendLayout()
        Me.PanelVIP.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "Favorite_128.png")
        Me.ImageList1.Images.SetKeyName(1, "f6.png")
        '
        'Button1
        '
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.Name = "Button1"
        Me.ToolTip1.SetToolTip(Me.Button1, resources.GetString("Button1.ToolTip"))
        Me.Button1.UseVisualStyleBackColor = True
        '
        'btnVip
        '
        resources.ApplyResources(Me.btnVip, "btnVip")
        Me.btnVip.Name = "btnVip"
        Me.ToolTip1.SetToolTip(Me.btnVip, resources.GetString("btnVip.ToolTip"))
        Me.btnVip.UseVisualStyleBackColor = True
        '
        'UserLoginPanel1
        '
        resources.ApplyResources(Me.UserLoginPanel1, "UserLoginPanel1")
        Me.UserLoginPanel1.Name = "UserLoginPanel1"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Name = "Label1"
        '
        'PanelR
        '
        Me.PanelR.Controls.Add(Me.lblStat)
        Me.PanelR.Controls.Add(Me.PanelVIP)
        Me.PanelR.Controls.Add(Me.FlowLayoutPanel1)
        Me.PanelR.Controls.Add(Me.Label8)
        Me.PanelR.Controls.Add(Me.CheckBox1)
        Me.PanelR.Controls.Add(Me.LinkLabel3)
        resources.ApplyResources(Me.PanelR, "PanelR")
        Me.PanelR.Name = "PanelR"
        '
        'lblStat
        '
        resources.ApplyResources(Me.lblStat, "lblStat")
        Me.lblStat.Name = "lblStat"
        '
        'PanelVIP
        '
        Me.PanelVIP.Controls.Add(Me.Panel2)
        Me.PanelVIP.Controls.Add(Me.Panel1)
        resources.ApplyResources(Me.PanelVIP, "PanelVIP")
        Me.PanelVIP.Name = "PanelVIP"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Button1)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.lkRegVip)
        Me.Panel2.Controls.Add(Me.lkInfo)
        Me.Panel2.Controls.Add(Me.PictureBox1)
        Me.Panel2.Controls.Add(Me.LabelInfo)
        Me.Panel2.Controls.Add(Me.LabelTitle)
        Me.Panel2.Controls.Add(Me.btnVip)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Name = "Label6"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(34, Byte), Integer), CType(CType(34, Byte), Integer), CType(CType(34, Byte), Integer))
        Me.Label5.Name = "Label5"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(34, Byte), Integer), CType(CType(34, Byte), Integer), CType(CType(34, Byte), Integer))
        Me.Label4.Name = "Label4"
        '
        'Label3
        '
        Me.Label3.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'lkRegVip
        '
        resources.ApplyResources(Me.lkRegVip, "lkRegVip")
        Me.lkRegVip.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lkRegVip.Name = "lkRegVip"
        Me.lkRegVip.TabStop = True
        '
        'lkInfo
        '
        resources.ApplyResources(Me.lkInfo, "lkInfo")
        Me.lkInfo.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lkInfo.Name = "lkInfo"
        Me.lkInfo.TabStop = True
        '
        'PictureBox1
        '
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'LabelInfo
        '
        resources.ApplyResources(Me.LabelInfo, "LabelInfo")
        Me.LabelInfo.ForeColor = System.Drawing.Color.Black
        Me.LabelInfo.Name = "LabelInfo"
        '
        'LabelTitle
        '
        resources.ApplyResources(Me.LabelTitle, "LabelTitle")
        Me.LabelTitle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(34, Byte), Integer), CType(CType(34, Byte), Integer), CType(CType(34, Byte), Integer))
        Me.LabelTitle.Name = "LabelTitle"
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Panel1.Controls.Add(Me.lblVip)
        Me.Panel1.Name = "Panel1"
        '
        'lblVip
        '
        resources.ApplyResources(Me.lblVip, "lblVip")
        Me.lblVip.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblVip.Name = "lblVip"
        '
        'FlowLayoutPanel1
        '
        resources.ApplyResources(Me.FlowLayoutPanel1, "FlowLayoutPanel1")
        Me.FlowLayoutPanel1.BackColor = System.Drawing.Color.White
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'CheckBox1
        '
        resources.ApplyResources(Me.CheckBox1, "CheckBox1")
        Me.CheckBox1.Checked = True
        Me.CheckBox1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'LinkLabel3
        '
        resources.ApplyResources(Me.LinkLabel3, "LinkLabel3")
        Me.LinkLabel3.Name = "LinkLabel3"
        Me.LinkLabel3.TabStop = True
        '
        'TreeView1
        '
        Me.TreeView1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TreeView1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.TreeView1, "TreeView1")
        Me.TreeView1.Name = "TreeView1"
        '
        'ProAddins_Form
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.UserLoginPanel1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PanelR)
        Me.Controls.Add(Me.TreeView1)
        Me.Name = "ProAddins_Form"
        Me.PanelR.ResumeLayout(False)
        Me.PanelR.PerformLayout()
        Me.PanelVIP.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents FlowLayoutPanel1 As FlowLayoutPanel
    Friend WithEvents LinkLabel3 As LinkLabel
    Friend WithEvents CheckBox1 As CheckBox
    Friend WithEvents Label8 As Label
    Friend WithEvents TreeView1 As TreeView
    Friend WithEvents ImageList1 As ImageList
    Friend WithEvents PanelR As Panel
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents PanelVIP As Panel
    Friend WithEvents Panel1 As Panel
    Friend WithEvents lblVip As Label
    Friend WithEvents Panel2 As Panel
    Friend WithEvents lkInfo As LinkLabel
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents LabelInfo As Label
    Friend WithEvents LabelTitle As Label
    Friend WithEvents btnVip As Button
    Friend WithEvents lkRegVip As LinkLabel
    Friend WithEvents Label1 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Button1 As Button
    Friend WithEvents lblStat As Label
    Friend WithEvents UserLoginPanel1 As NewMem.UserLoginPanel
End Class
