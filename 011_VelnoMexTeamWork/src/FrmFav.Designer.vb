<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmFav
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.cmb_type = New System.Windows.Forms.ComboBox()
        Me.cmb_favData = New System.Windows.Forms.ComboBox()
        Me.txt_name = New System.Windows.Forms.TextBox()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.btn_OK = New System.Windows.Forms.Button()
        Me.btn_addCategory = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txt_path = New System.Windows.Forms.TextBox()
        Me.btn_OpenExcelFav = New System.Windows.Forms.Button()
        Me.btn_OpenFolder = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'ComboBox2
        '
        Me.ComboBox2.Enabled = False
        Me.ComboBox2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Items.AddRange(New Object() {"Excel文件"})
        Me.ComboBox2.Location = New System.Drawing.Point(115, 104)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(161, 24)
        Me.ComboBox2.TabIndex = 35
        '
        'Label72
        '
        Me.Label72.AutoSize = True
        Me.Label72.Location = New System.Drawing.Point(33, 78)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(74, 15)
        Me.Label72.TabIndex = 31
        Me.Label72.Text = "选择分组："
        '
        'Label74
        '
        Me.Label74.AutoSize = True
        Me.Label74.Location = New System.Drawing.Point(45, 108)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(62, 15)
        Me.Label74.TabIndex = 40
        Me.Label74.Text = "收藏类型"
        '
        'cmb_type
        '
        Me.cmb_type.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmb_type.FormattingEnabled = True
        Me.cmb_type.Items.AddRange(New Object() {"文件夹", "文件"})
        Me.cmb_type.Location = New System.Drawing.Point(113, 104)
        Me.cmb_type.Name = "cmb_type"
        Me.cmb_type.Size = New System.Drawing.Size(161, 24)
        Me.cmb_type.TabIndex = 41
        Me.cmb_type.Text = "文件"
        '
        'cmb_favData
        '
        Me.cmb_favData.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmb_favData.FormattingEnabled = True
        Me.cmb_favData.Location = New System.Drawing.Point(113, 74)
        Me.cmb_favData.Name = "cmb_favData"
        Me.cmb_favData.Size = New System.Drawing.Size(161, 24)
        Me.cmb_favData.TabIndex = 42
        '
        'txt_name
        '
        Me.txt_name.Location = New System.Drawing.Point(113, 12)
        Me.txt_name.Name = "txt_name"
        Me.txt_name.Size = New System.Drawing.Size(161, 21)
        Me.txt_name.TabIndex = 43
        '
        'Label76
        '
        Me.Label76.AutoSize = True
        Me.Label76.Location = New System.Drawing.Point(33, 16)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(74, 15)
        Me.Label76.TabIndex = 44
        Me.Label76.Text = "收藏名称："
        '
        'btn_OK
        '
        Me.btn_OK.Location = New System.Drawing.Point(69, 165)
        Me.btn_OK.Name = "btn_OK"
        Me.btn_OK.Size = New System.Drawing.Size(91, 24)
        Me.btn_OK.TabIndex = 45
        Me.btn_OK.Text = "立即收藏"
        Me.btn_OK.UseVisualStyleBackColor = True
        '
        'btn_addCategory
        '
        Me.btn_addCategory.Location = New System.Drawing.Point(182, 43)
        Me.btn_addCategory.Name = "btn_addCategory"
        Me.btn_addCategory.Size = New System.Drawing.Size(92, 25)
        Me.btn_addCategory.TabIndex = 46
        Me.btn_addCategory.Text = "新分组"
        Me.btn_addCategory.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(45, 136)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(62, 15)
        Me.Label3.TabIndex = 47
        Me.Label3.Text = "文件地址"
        '
        'txt_path
        '
        Me.txt_path.Location = New System.Drawing.Point(113, 132)
        Me.txt_path.Name = "txt_path"
        Me.txt_path.Size = New System.Drawing.Size(161, 21)
        Me.txt_path.TabIndex = 48
        '
        'btn_OpenExcelFav
        '
        Me.btn_OpenExcelFav.Location = New System.Drawing.Point(43, 43)
        Me.btn_OpenExcelFav.Name = "btn_OpenExcelFav"
        Me.btn_OpenExcelFav.Size = New System.Drawing.Size(102, 25)
        Me.btn_OpenExcelFav.TabIndex = 49
        Me.btn_OpenExcelFav.Text = "文件选择…"
        Me.btn_OpenExcelFav.UseVisualStyleBackColor = True
        '
        'btn_OpenFolder
        '
        Me.btn_OpenFolder.Location = New System.Drawing.Point(182, 131)
        Me.btn_OpenFolder.Name = "btn_OpenFolder"
        Me.btn_OpenFolder.Size = New System.Drawing.Size(92, 25)
        Me.btn_OpenFolder.TabIndex = 50
        Me.btn_OpenFolder.Text = "浏览资源管理器"
        Me.btn_OpenFolder.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label10.Location = New System.Drawing.Point(113, 160)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(161, 64)
        Me.Label10.TabIndex = 51
        Me.Label10.Text = "版本3.1+，可以使用环境变量，比如%computername%。"
        '
        'FrmFav
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(302, 252)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.btn_OpenFolder)
        Me.Controls.Add(Me.btn_OpenExcelFav)
        Me.Controls.Add(Me.txt_path)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.btn_addCategory)
        Me.Controls.Add(Me.btn_OK)
        Me.Controls.Add(Me.txt_name)
        Me.Controls.Add(Me.Label76)
        Me.Controls.Add(Me.cmb_favData)
        Me.Controls.Add(Me.cmb_type)
        Me.Controls.Add(Me.Label74)
        Me.Controls.Add(Me.ComboBox2)
        Me.Controls.Add(Me.Label72)
        Me.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Name = "FrmFav"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "新增收藏(v3.1+)"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Public WithEvents Label72 As System.Windows.Forms.Label
    Public WithEvents Label74 As System.Windows.Forms.Label
    Public WithEvents cmb_type As System.Windows.Forms.ComboBox
    Public WithEvents cmb_favData As System.Windows.Forms.ComboBox
    Public WithEvents txt_name As System.Windows.Forms.TextBox
    Public WithEvents Label76 As System.Windows.Forms.Label
    Public WithEvents btn_OK As System.Windows.Forms.Button
    Public WithEvents btn_addCategory As System.Windows.Forms.Button
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents txt_path As System.Windows.Forms.TextBox
    Public WithEvents btn_OpenExcelFav As System.Windows.Forms.Button
    Public WithEvents btn_OpenFolder As System.Windows.Forms.Button
    Public WithEvents Label10 As System.Windows.Forms.Label
End Class
