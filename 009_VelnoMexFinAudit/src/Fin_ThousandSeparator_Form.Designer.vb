<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Fin_ThousandSeparator_Form
    Inherits VelnoMex.Component.MyForm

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

    '注意:  以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Fin_ThousandSeparator_Form))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtRng = New VelnoMex.Component.Textbox_rng()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.numDecimal = New VelnoMex.Component.TextBox_Num()
        Me.rbtnDel = New System.Windows.Forms.RadioButton()
        Me.rbtnAdd = New System.Windows.Forms.RadioButton()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.cbxDecimal = New System.Windows.Forms.CheckBox()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtRng)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 10)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(2)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(2)
        Me.GroupBox1.Size = New System.Drawing.Size(245, 67)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "选区"
        '
        'txtRng
        '
        Me.txtRng.AddressStyle = VelnoMex.Component.RangeAddressStyle.A1
        Me.txtRng.AllowOneCell = False
        Me.txtRng.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtRng.Location = New System.Drawing.Point(34, 28)
        Me.txtRng.Name = "txtRng"
        Me.txtRng.Prompt = "选择单元格"
        Me.txtRng.Size = New System.Drawing.Size(167, 21)
        Me.txtRng.TabIndex = 1
        Me.txtRng.Title = "在Excel中选取"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cbxDecimal)
        Me.GroupBox2.Controls.Add(Me.numDecimal)
        Me.GroupBox2.Controls.Add(Me.rbtnDel)
        Me.GroupBox2.Controls.Add(Me.rbtnAdd)
        Me.GroupBox2.Location = New System.Drawing.Point(16, 92)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(2)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(2)
        Me.GroupBox2.Size = New System.Drawing.Size(245, 122)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "选项"
        '
        'numDecimal
        '
        Me.numDecimal.Location = New System.Drawing.Point(144, 47)
        Me.numDecimal.MaxValue = 10
        Me.numDecimal.MinValue = 0
        Me.numDecimal.Name = "numDecimal"
        Me.numDecimal.Size = New System.Drawing.Size(86, 22)
        Me.numDecimal.TabIndex = 4
        Me.numDecimal.Value = 2
        '
        'rbtnDel
        '
        Me.rbtnDel.AutoSize = True
        Me.rbtnDel.Location = New System.Drawing.Point(14, 84)
        Me.rbtnDel.Margin = New System.Windows.Forms.Padding(2)
        Me.rbtnDel.Name = "rbtnDel"
        Me.rbtnDel.Size = New System.Drawing.Size(83, 16)
        Me.rbtnDel.TabIndex = 3
        Me.rbtnDel.TabStop = True
        Me.rbtnDel.Text = "删除千位符"
        Me.rbtnDel.UseVisualStyleBackColor = True
        '
        'rbtnAdd
        '
        Me.rbtnAdd.AutoSize = True
        Me.rbtnAdd.Checked = True
        Me.rbtnAdd.Location = New System.Drawing.Point(14, 18)
        Me.rbtnAdd.Margin = New System.Windows.Forms.Padding(2)
        Me.rbtnAdd.Name = "rbtnAdd"
        Me.rbtnAdd.Size = New System.Drawing.Size(83, 16)
        Me.rbtnAdd.TabIndex = 0
        Me.rbtnAdd.TabStop = True
        Me.rbtnAdd.Text = "插入千位符"
        Me.rbtnAdd.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.PictureBox1)
        Me.GroupBox3.Location = New System.Drawing.Point(265, 11)
        Me.GroupBox3.Margin = New System.Windows.Forms.Padding(2)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Padding = New System.Windows.Forms.Padding(2)
        Me.GroupBox3.Size = New System.Drawing.Size(167, 236)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "示例"
        '
        'PictureBox1
        '
        Me.PictureBox1.ErrorImage = CType(resources.GetObject("PictureBox1.ErrorImage"), System.Drawing.Image)
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(4, 19)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(2)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(158, 190)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(16, 218)
        Me.btnOK.Margin = New System.Windows.Forms.Padding(2)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(62, 29)
        Me.btnOK.TabIndex = 3
        Me.btnOK.Text = "确定"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(199, 218)
        Me.btnClose.Margin = New System.Windows.Forms.Padding(2)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(62, 29)
        Me.btnClose.TabIndex = 4
        Me.btnClose.Text = "退出"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'cbxDecimal
        '
        Me.cbxDecimal.AutoSize = True
        Me.cbxDecimal.Location = New System.Drawing.Point(30, 50)
        Me.cbxDecimal.Name = "cbxDecimal"
        Me.cbxDecimal.Size = New System.Drawing.Size(108, 16)
        Me.cbxDecimal.TabIndex = 5
        Me.cbxDecimal.Text = "保留小数位数："
        Me.cbxDecimal.UseVisualStyleBackColor = True
        '
        'Fin_ThousandSeparator_Form
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(443, 253)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.Name = "Fin_ThousandSeparator_Form"
        Me.Text = "插入千位符"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents rbtnAdd As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnDel As System.Windows.Forms.RadioButton
    Friend WithEvents numDecimal As VelnoMex.Component.TextBox_Num
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents txtRng As VelnoMex.Component.Textbox_rng
    Friend WithEvents cbxDecimal As System.Windows.Forms.CheckBox
End Class
