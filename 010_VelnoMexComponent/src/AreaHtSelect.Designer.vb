<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AreaHtSelect
    Inherits System.Windows.Forms.UserControl

    'UserControl 重写 Dispose，以清理组件列表。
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
        Me.PContainHeaderTail = New System.Windows.Forms.Panel()
        Me.L1 = New System.Windows.Forms.Label()
        Me.L3 = New System.Windows.Forms.Label()
        Me.b2 = New System.Windows.Forms.NumericUpDown()
        Me.b1 = New System.Windows.Forms.NumericUpDown()
        Me.L2 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PContainHeaderTail.SuspendLayout()
        CType(Me.b2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.b1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PContainHeaderTail
        '
        Me.PContainHeaderTail.Controls.Add(Me.L1)
        Me.PContainHeaderTail.Controls.Add(Me.L3)
        Me.PContainHeaderTail.Controls.Add(Me.b2)
        Me.PContainHeaderTail.Controls.Add(Me.b1)
        Me.PContainHeaderTail.Controls.Add(Me.L2)
        Me.PContainHeaderTail.Location = New System.Drawing.Point(69, 5)
        Me.PContainHeaderTail.Name = "PContainHeaderTail"
        Me.PContainHeaderTail.Size = New System.Drawing.Size(220, 27)
        Me.PContainHeaderTail.TabIndex = 17
        '
        'L1
        '
        Me.L1.AutoSize = True
        Me.L1.Location = New System.Drawing.Point(3, 6)
        Me.L1.Name = "L1"
        Me.L1.Size = New System.Drawing.Size(29, 12)
        Me.L1.TabIndex = 9
        Me.L1.Text = "表头"
        '
        'L3
        '
        Me.L3.AutoSize = True
        Me.L3.Location = New System.Drawing.Point(182, 6)
        Me.L3.Name = "L3"
        Me.L3.Size = New System.Drawing.Size(17, 12)
        Me.L3.TabIndex = 8
        Me.L3.Text = "行"
        '
        'b2
        '
        Me.b2.Location = New System.Drawing.Point(136, 3)
        Me.b2.Name = "b2"
        Me.b2.Size = New System.Drawing.Size(44, 21)
        Me.b2.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.b2, "不含表头的行数，数据区的整数行")
        '
        'b1
        '
        Me.b1.Location = New System.Drawing.Point(34, 3)
        Me.b1.Name = "b1"
        Me.b1.Size = New System.Drawing.Size(44, 21)
        Me.b1.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.b1, "表头行数，标题行；0为不设置省略表头")
        '
        'L2
        '
        Me.L2.AutoSize = True
        Me.L2.Location = New System.Drawing.Point(80, 6)
        Me.L2.Name = "L2"
        Me.L2.Size = New System.Drawing.Size(53, 12)
        Me.L2.TabIndex = 3
        Me.L2.Text = "行数据区"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 12)
        Me.Label1.TabIndex = 18
        Me.Label1.Text = "选择区域"
        '
        'AreaHtSelect
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PContainHeaderTail)
        Me.Name = "AreaHtSelect"
        Me.Size = New System.Drawing.Size(296, 37)
        Me.PContainHeaderTail.ResumeLayout(False)
        Me.PContainHeaderTail.PerformLayout()
        CType(Me.b2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.b1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents PContainHeaderTail As System.Windows.Forms.Panel
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents L1 As System.Windows.Forms.Label
    Friend WithEvents L3 As System.Windows.Forms.Label
    Friend WithEvents b2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents b1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents L2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label

End Class
