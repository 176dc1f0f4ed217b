<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WsComp_Form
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
        Me.Button2 = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.lbl_stat = New System.Windows.Forms.ToolStripStatusLabel()
        Me.prcBar = New System.Windows.Forms.ToolStripProgressBar()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbWb1 = New System.Windows.Forms.ComboBox()
        Me.cmbWs1 = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmbWs2 = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmbWb2 = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(363, 209)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(66, 33)
        Me.Button2.TabIndex = 14
        Me.Button2.Text = "退出"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmbWs1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.cmbWb1)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 10)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(212, 118)
        Me.GroupBox1.TabIndex = 15
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "最新版本"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cmbWs2)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.cmbWb2)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Location = New System.Drawing.Point(231, 10)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(211, 118)
        Me.GroupBox2.TabIndex = 16
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "较早版本"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(273, 209)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(68, 33)
        Me.Button1.TabIndex = 17
        Me.Button1.Text = "确定"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(25, 175)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(96, 16)
        Me.CheckBox1.TabIndex = 18
        Me.CheckBox1.Text = "高亮显示不同"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lbl_stat, Me.prcBar})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 251)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(448, 22)
        Me.StatusStrip1.TabIndex = 19
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'lbl_stat
        '
        Me.lbl_stat.Name = "lbl_stat"
        Me.lbl_stat.Size = New System.Drawing.Size(44, 17)
        Me.lbl_stat.Text = "状态："
        '
        'prcBar
        '
        Me.prcBar.Name = "prcBar"
        Me.prcBar.Size = New System.Drawing.Size(100, 16)
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 43)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 12)
        Me.Label1.TabIndex = 17
        Me.Label1.Text = "工作簿："
        '
        'cmbWb1
        '
        Me.cmbWb1.BackColor = System.Drawing.Color.LightGreen
        Me.cmbWb1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbWb1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbWb1.FormattingEnabled = True
        Me.cmbWb1.Location = New System.Drawing.Point(63, 40)
        Me.cmbWb1.Name = "cmbWb1"
        Me.cmbWb1.Size = New System.Drawing.Size(130, 20)
        Me.cmbWb1.TabIndex = 18
        '
        'cmbWs1
        '
        Me.cmbWs1.BackColor = System.Drawing.Color.Pink
        Me.cmbWs1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbWs1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbWs1.FormattingEnabled = True
        Me.cmbWs1.Location = New System.Drawing.Point(63, 78)
        Me.cmbWs1.Name = "cmbWs1"
        Me.cmbWs1.Size = New System.Drawing.Size(130, 20)
        Me.cmbWs1.TabIndex = 20
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(10, 81)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 12)
        Me.Label2.TabIndex = 19
        Me.Label2.Text = "工作表："
        '
        'cmbWs2
        '
        Me.cmbWs2.BackColor = System.Drawing.Color.Pink
        Me.cmbWs2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbWs2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbWs2.FormattingEnabled = True
        Me.cmbWs2.Location = New System.Drawing.Point(68, 79)
        Me.cmbWs2.Name = "cmbWs2"
        Me.cmbWs2.Size = New System.Drawing.Size(130, 20)
        Me.cmbWs2.TabIndex = 24
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(15, 82)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(53, 12)
        Me.Label3.TabIndex = 23
        Me.Label3.Text = "工作表："
        '
        'cmbWb2
        '
        Me.cmbWb2.BackColor = System.Drawing.Color.LightGreen
        Me.cmbWb2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbWb2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbWb2.FormattingEnabled = True
        Me.cmbWb2.Location = New System.Drawing.Point(68, 41)
        Me.cmbWb2.Name = "cmbWb2"
        Me.cmbWb2.Size = New System.Drawing.Size(130, 20)
        Me.cmbWb2.TabIndex = 22
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(15, 44)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 12)
        Me.Label4.TabIndex = 21
        Me.Label4.Text = "工作簿："
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Location = New System.Drawing.Point(25, 146)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(234, 16)
        Me.CheckBox2.TabIndex = 20
        Me.CheckBox2.Text = "不同则添加注释 (注释为较早版本的值)"
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'WsComp_Form
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(448, 273)
        Me.Controls.Add(Me.CheckBox2)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Button2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "WsComp_Form"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "比较工作表"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents prcBar As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents lbl_stat As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents cmbWs1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbWb1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbWs2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmbWb2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox

End Class
