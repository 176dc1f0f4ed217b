<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class IPBox
    Inherits System.Windows.Forms.UserControl

    'UserControl 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents textBox3 As System.Windows.Forms.TextBox
    Friend WithEvents label3 As System.Windows.Forms.Label
    Friend WithEvents textBox4 As System.Windows.Forms.TextBox
    Friend WithEvents label1 As System.Windows.Forms.Label
    Friend WithEvents textBox1 As System.Windows.Forms.TextBox
    Friend WithEvents label2 As System.Windows.Forms.Label
    Friend WithEvents textBox2 As System.Windows.Forms.TextBox

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.textBox3 = New System.Windows.Forms.TextBox()
        Me.label3 = New System.Windows.Forms.Label()
        Me.textBox4 = New System.Windows.Forms.TextBox()
        Me.label1 = New System.Windows.Forms.Label()
        Me.textBox1 = New System.Windows.Forms.TextBox()
        Me.label2 = New System.Windows.Forms.Label()
        Me.textBox2 = New System.Windows.Forms.TextBox()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.Window
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.textBox3)
        Me.Panel1.Controls.Add(Me.label3)
        Me.Panel1.Controls.Add(Me.textBox4)
        Me.Panel1.Controls.Add(Me.label1)
        Me.Panel1.Controls.Add(Me.textBox1)
        Me.Panel1.Controls.Add(Me.label2)
        Me.Panel1.Controls.Add(Me.textBox2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(118, 18)
        Me.Panel1.TabIndex = 0
        '
        'textBox3
        '
        Me.textBox3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.textBox3.Location = New System.Drawing.Point(59, -1)
        Me.textBox3.Name = "textBox3"
        Me.textBox3.Size = New System.Drawing.Size(24, 14)
        Me.textBox3.TabIndex = 11
        Me.textBox3.Text = ""
        Me.textBox3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'label3
        '
        Me.label3.BackColor = System.Drawing.Color.Transparent
        Me.label3.Font = New System.Drawing.Font("Arial", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label3.Location = New System.Drawing.Point(83, 1)
        Me.label3.Name = "label3"
        Me.label3.Size = New System.Drawing.Size(4, 14)
        Me.label3.TabIndex = 12
        Me.label3.Text = "."
        Me.label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'textBox4
        '
        Me.textBox4.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.textBox4.Location = New System.Drawing.Point(87, -1)
        Me.textBox4.Name = "textBox4"
        Me.textBox4.Size = New System.Drawing.Size(24, 14)
        Me.textBox4.TabIndex = 13
        Me.textBox4.Text = ""
        Me.textBox4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'label1
        '
        Me.label1.BackColor = System.Drawing.Color.Transparent
        Me.label1.Font = New System.Drawing.Font("Arial", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label1.Location = New System.Drawing.Point(27, 3)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(4, 10)
        Me.label1.TabIndex = 8
        Me.label1.Text = "."
        Me.label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'textBox1
        '
        Me.textBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.textBox1.Location = New System.Drawing.Point(3, -1)
        Me.textBox1.Name = "textBox1"
        Me.textBox1.Size = New System.Drawing.Size(24, 14)
        Me.textBox1.TabIndex = 7
        Me.textBox1.Text = ""
        Me.textBox1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'label2
        '
        Me.label2.BackColor = System.Drawing.Color.Transparent
        Me.label2.Font = New System.Drawing.Font("Arial", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label2.Location = New System.Drawing.Point(55, 1)
        Me.label2.Name = "label2"
        Me.label2.Size = New System.Drawing.Size(4, 14)
        Me.label2.TabIndex = 10
        Me.label2.Text = "."
        Me.label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'textBox2
        '
        Me.textBox2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.textBox2.Location = New System.Drawing.Point(31, -1)
        Me.textBox2.Name = "textBox2"
        Me.textBox2.Size = New System.Drawing.Size(24, 14)
        Me.textBox2.TabIndex = 9
        Me.textBox2.Text = ""
        Me.textBox2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'IPBox
        '
        Me.Controls.Add(Me.Panel1)
        Me.Name = "IPBox"
        Me.Size = New System.Drawing.Size(118, 18)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
