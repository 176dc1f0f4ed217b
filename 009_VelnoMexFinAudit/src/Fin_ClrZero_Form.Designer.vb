<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Fin_ClrZero_Form
    Inherits VelnoMex.Component.MyForm

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Fin_ClrZero_Form))
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CB_ClrRight = New System.Windows.Forms.CheckBox()
        Me.CB_ClrLeft = New System.Windows.Forms.CheckBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.rng01 = New VelnoMex.Component.Textbox_rng()
        Me.B_ENT = New System.Windows.Forms.Button()
        Me.B_END = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.PictureInfo2 = New VelnoMex.Component.PictureInfo()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.NUD_max = New System.Windows.Forms.NumericUpDown()
        Me.NUD_min = New System.Windows.Forms.NumericUpDown()
        Me.CB_ClrCount = New System.Windows.Forms.CheckBox()
        Me.CheckBox4 = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.PictureInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUD_max, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUD_min, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.CB_ClrRight)
        Me.GroupBox2.Controls.Add(Me.CB_ClrLeft)
        Me.GroupBox2.Controls.Add(Me.CheckBox1)
        Me.GroupBox2.Location = New System.Drawing.Point(16, 79)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.GroupBox2.Size = New System.Drawing.Size(283, 62)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "选项"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.DarkGreen
        Me.Label2.Location = New System.Drawing.Point(130, 40)
        Me.Label2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(137, 12)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "例：00012300 -> 000123"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.DarkGreen
        Me.Label1.Location = New System.Drawing.Point(130, 20)
        Me.Label1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(131, 12)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "例：00012300 -> 12300"
        '
        'CB_ClrRight
        '
        Me.CB_ClrRight.AutoSize = True
        Me.CB_ClrRight.Location = New System.Drawing.Point(15, 39)
        Me.CB_ClrRight.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.CB_ClrRight.Name = "CB_ClrRight"
        Me.CB_ClrRight.Size = New System.Drawing.Size(78, 16)
        Me.CB_ClrRight.TabIndex = 0
        Me.CB_ClrRight.Text = "删除后导0"
        Me.CB_ClrRight.UseVisualStyleBackColor = True
        '
        'CB_ClrLeft
        '
        Me.CB_ClrLeft.AutoSize = True
        Me.CB_ClrLeft.Checked = True
        Me.CB_ClrLeft.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CB_ClrLeft.Location = New System.Drawing.Point(15, 19)
        Me.CB_ClrLeft.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.CB_ClrLeft.Name = "CB_ClrLeft"
        Me.CB_ClrLeft.Size = New System.Drawing.Size(78, 16)
        Me.CB_ClrLeft.TabIndex = 0
        Me.CB_ClrLeft.Text = "删除前导0"
        Me.CB_ClrLeft.UseVisualStyleBackColor = True
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(15, 19)
        Me.CheckBox1.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(78, 16)
        Me.CheckBox1.TabIndex = 0
        Me.CheckBox1.Text = "CheckBox1"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(223, 31)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(15, 15)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "-"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rng01)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 10)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.GroupBox1.Size = New System.Drawing.Size(283, 65)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "区域"
        '
        'rng01
        '
        Me.rng01.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.rng01.Location = New System.Drawing.Point(15, 30)
        Me.rng01.Prompt = "选择单元格"
        Me.rng01.Title = "在Excel中选取"
        Me.rng01.Name = "rng01"
        Me.rng01.Size = New System.Drawing.Size(176, 21)
        Me.rng01.TabIndex = 0
        '
        'B_ENT
        '
        Me.B_ENT.Location = New System.Drawing.Point(31, 246)
        Me.B_ENT.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.B_ENT.Name = "B_ENT"
        Me.B_ENT.Size = New System.Drawing.Size(70, 27)
        Me.B_ENT.TabIndex = 2
        Me.B_ENT.Text = "确定"
        Me.B_ENT.UseVisualStyleBackColor = True
        '
        'B_END
        '
        Me.B_END.Location = New System.Drawing.Point(229, 246)
        Me.B_END.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.B_END.Name = "B_END"
        Me.B_END.Size = New System.Drawing.Size(70, 27)
        Me.B_END.TabIndex = 3
        Me.B_END.Text = "退出"
        Me.B_END.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.PictureInfo2)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.NUD_max)
        Me.GroupBox3.Controls.Add(Me.NUD_min)
        Me.GroupBox3.Controls.Add(Me.CB_ClrCount)
        Me.GroupBox3.Location = New System.Drawing.Point(16, 154)
        Me.GroupBox3.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Padding = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.GroupBox3.Size = New System.Drawing.Size(283, 75)
        Me.GroupBox3.TabIndex = 4
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "高级选项"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(186, 30)
        Me.Label7.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(23, 12)
        Me.Label7.TabIndex = 15
        Me.Label7.Text = "个0"
        '
        'PictureInfo2
        '
        Me.PictureInfo2.Image = CType(resources.GetObject("PictureInfo2.Image"), System.Drawing.Image)
        Me.PictureInfo2.Location = New System.Drawing.Point(40, 54)
        Me.PictureInfo2.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.PictureInfo2.Name = "PictureInfo2"
        Me.PictureInfo2.Size = New System.Drawing.Size(13, 12)
        Me.PictureInfo2.TabIndex = 14
        Me.PictureInfo2.TabStop = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.DarkGreen
        Me.Label6.Location = New System.Drawing.Point(58, 55)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(137, 12)
        Me.Label6.TabIndex = 13
        Me.Label6.Text = "启用后，删除连续的N个0"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(128, 30)
        Me.Label5.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(11, 12)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "-"
        '
        'NUD_max
        '
        Me.NUD_max.Enabled = False
        Me.NUD_max.Location = New System.Drawing.Point(143, 26)
        Me.NUD_max.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.NUD_max.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NUD_max.Name = "NUD_max"
        Me.NUD_max.Size = New System.Drawing.Size(38, 21)
        Me.NUD_max.TabIndex = 1
        Me.NUD_max.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'NUD_min
        '
        Me.NUD_min.Enabled = False
        Me.NUD_min.Location = New System.Drawing.Point(86, 26)
        Me.NUD_min.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.NUD_min.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NUD_min.Name = "NUD_min"
        Me.NUD_min.Size = New System.Drawing.Size(37, 21)
        Me.NUD_min.TabIndex = 1
        Me.NUD_min.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'CB_ClrCount
        '
        Me.CB_ClrCount.AutoSize = True
        Me.CB_ClrCount.Location = New System.Drawing.Point(15, 27)
        Me.CB_ClrCount.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.CB_ClrCount.Name = "CB_ClrCount"
        Me.CB_ClrCount.Size = New System.Drawing.Size(72, 16)
        Me.CB_ClrCount.TabIndex = 0
        Me.CB_ClrCount.Text = "删除连续"
        Me.CB_ClrCount.UseVisualStyleBackColor = True
        '
        'CheckBox4
        '
        Me.CheckBox4.AutoSize = True
        Me.CheckBox4.Location = New System.Drawing.Point(6, 30)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(104, 19)
        Me.CheckBox4.TabIndex = 5
        Me.CheckBox4.Text = "删除个数："
        Me.CheckBox4.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.DarkGreen
        Me.Label3.Location = New System.Drawing.Point(50, 66)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(195, 15)
        Me.Label3.TabIndex = 14
        Me.Label3.Text = "启用后，仅删除指定范围的0"
        '
        'Fin_ClrZero_Form
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(322, 294)
        Me.Controls.Add(Me.B_END)
        Me.Controls.Add(Me.B_ENT)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.Name = "Fin_ClrZero_Form"
        Me.Text = "整数删零"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.PictureInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NUD_max, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NUD_min, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents B_ENT As System.Windows.Forms.Button
    Friend WithEvents B_END As System.Windows.Forms.Button
    Friend WithEvents CB_ClrRight As System.Windows.Forms.CheckBox
    Friend WithEvents CB_ClrLeft As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents PictureInfo1 As VelnoMex.Component.PictureInfo
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents rng01 As VelnoMex.Component.Textbox_rng
    Friend WithEvents CB_ClrCount As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents NUD_max As System.Windows.Forms.NumericUpDown
    Friend WithEvents NUD_min As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents PictureInfo2 As VelnoMex.Component.PictureInfo
    Friend WithEvents Label7 As System.Windows.Forms.Label
End Class
