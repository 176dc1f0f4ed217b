<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Fin_DataFraudDetection_Form
    Inherits VelnoMex.Component.MyForm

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Fin_DataFraudDetection_Form))
        Me.GroupBox15 = New System.Windows.Forms.GroupBox()
        Me.tbRng = New VelnoMex.Component.Textbox_rng()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ckUseFormula = New System.Windows.Forms.CheckBox()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.PictureInfo2 = New VelnoMex.Component.PictureInfo()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.GroupBox15.SuspendLayout()
        CType(Me.PictureInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox15
        '
        Me.GroupBox15.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox15.Controls.Add(Me.PictureBox1)
        Me.GroupBox15.Location = New System.Drawing.Point(347, 12)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(328, 393)
        Me.GroupBox15.TabIndex = 37
        Me.GroupBox15.TabStop = False
        Me.GroupBox15.Text = "示例"
        '
        'tbRng
        '
        Me.tbRng.AddressStyle = VelnoMex.Component.RangeAddressStyle.A1
        Me.tbRng.AllowOneCell = False
        Me.tbRng.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.tbRng.Location = New System.Drawing.Point(87, 37)
        Me.tbRng.Margin = New System.Windows.Forms.Padding(4)
        Me.tbRng.Name = "tbRng"
        Me.tbRng.Prompt = "选择单元格"
        Me.tbRng.Size = New System.Drawing.Size(229, 26)
        Me.tbRng.TabIndex = 38
        Me.tbRng.Title = "在Excel中选取"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.Green
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(84, 87)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(232, 45)
        Me.Label6.TabIndex = 42
        Me.Label6.Text = "使用本福特定律进行数据造假检测" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "差异值=实际占比-理论占比"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(27, 42)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(52, 15)
        Me.Label1.TabIndex = 43
        Me.Label1.Text = "区域："
        '
        'ckUseFormula
        '
        Me.ckUseFormula.AutoSize = True
        Me.ckUseFormula.Location = New System.Drawing.Point(36, 182)
        Me.ckUseFormula.Name = "ckUseFormula"
        Me.ckUseFormula.Size = New System.Drawing.Size(89, 19)
        Me.ckUseFormula.TabIndex = 44
        Me.ckUseFormula.Text = "使用公式"
        Me.ckUseFormula.UseVisualStyleBackColor = True
        '
        'btnExit
        '
        Me.btnExit.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnExit.Location = New System.Drawing.Point(232, 352)
        Me.btnExit.Margin = New System.Windows.Forms.Padding(4)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(100, 38)
        Me.btnExit.TabIndex = 47
        Me.btnExit.Text = "退出"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'btnOk
        '
        Me.btnOk.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnOk.Location = New System.Drawing.Point(30, 352)
        Me.btnOk.Margin = New System.Windows.Forms.Padding(4)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(100, 38)
        Me.btnOk.TabIndex = 46
        Me.btnOk.Text = "确定"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'PictureInfo2
        '
        Me.PictureInfo2.Image = CType(resources.GetObject("PictureInfo2.Image"), System.Drawing.Image)
        Me.PictureInfo2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PictureInfo2.Location = New System.Drawing.Point(59, 85)
        Me.PictureInfo2.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureInfo2.Name = "PictureInfo2"
        Me.PictureInfo2.Size = New System.Drawing.Size(23, 19)
        Me.PictureInfo2.TabIndex = 41
        Me.PictureInfo2.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.Image = My.Resources.Samples.Fin_DataFraudDetection
        Me.PictureBox1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PictureBox1.Location = New System.Drawing.Point(15, 24)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(300, 354)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'Fin_DataFraudDetection_Form
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(687, 416)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.ckUseFormula)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.PictureInfo2)
        Me.Controls.Add(Me.tbRng)
        Me.Controls.Add(Me.GroupBox15)
        Me.Name = "Fin_DataFraudDetection_Form"
        Me.Text = "数据造假检测"
        Me.GroupBox15.ResumeLayout(False)
        CType(Me.PictureInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents GroupBox15 As GroupBox
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents tbRng As VelnoMex.Component.Textbox_rng
    Friend WithEvents Label6 As Label
    Friend WithEvents PictureInfo2 As VelnoMex.Component.PictureInfo
    Friend WithEvents Label1 As Label
    Friend WithEvents ckUseFormula As CheckBox
    Friend WithEvents btnExit As Button
    Friend WithEvents btnOk As Button
End Class
