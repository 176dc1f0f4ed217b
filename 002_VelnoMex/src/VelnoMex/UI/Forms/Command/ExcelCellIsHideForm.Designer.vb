Namespace VelnoMex.UI.Forms.Command
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ExcelCellIsHideForm
    Inherits BaseCommandForm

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ExcelCellIsHideForm))
        Me.btnOk = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.rbNoHide = New System.Windows.Forms.RadioButton()
        Me.rbHide = New System.Windows.Forms.RadioButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cbWs = New System.Windows.Forms.ComboBox()
        Me.Textbox_rng1 = New VelnoMex.Component.Textbox_rng()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cbCell = New System.Windows.Forms.ComboBox()
        Me.rbWs = New System.Windows.Forms.RadioButton()
        Me.rbCell = New System.Windows.Forms.RadioButton()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOk
        '
        resources.ApplyResources(Me.btnOk, "btnOk")
        Me.btnOk.Name = "btnOk"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.rbNoHide)
        Me.GroupBox2.Controls.Add(Me.rbHide)
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'rbNoHide
        '
        resources.ApplyResources(Me.rbNoHide, "rbNoHide")
        Me.rbNoHide.Name = "rbNoHide"
        Me.rbNoHide.UseVisualStyleBackColor = True
        '
        'rbHide
        '
        resources.ApplyResources(Me.rbHide, "rbHide")
        Me.rbHide.Checked = True
        Me.rbHide.Name = "rbHide"
        Me.rbHide.TabStop = True
        Me.rbHide.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Panel1)
        Me.GroupBox1.Controls.Add(Me.cbCell)
        Me.GroupBox1.Controls.Add(Me.rbWs)
        Me.GroupBox1.Controls.Add(Me.rbCell)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.cbWs)
        Me.Panel1.Controls.Add(Me.Textbox_rng1)
        Me.Panel1.Controls.Add(Me.Label1)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'cbWs
        '
        Me.cbWs.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbWs.FormattingEnabled = True
        resources.ApplyResources(Me.cbWs, "cbWs")
        Me.cbWs.Name = "cbWs"
        '
        'Textbox_rng1
        '
        Me.Textbox_rng1.AddressStyle = VelnoMex.Component.RangeAddressStyle.Both
        Me.Textbox_rng1.AllowOneCell = True
        resources.ApplyResources(Me.Textbox_rng1, "Textbox_rng1")
        Me.Textbox_rng1.Name = "Textbox_rng1"
        Me.Textbox_rng1.Prompt = ""
        Me.Textbox_rng1.Title = "单元格区域"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'cbCell
        '
        Me.cbCell.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbCell.FormattingEnabled = True
        resources.ApplyResources(Me.cbCell, "cbCell")
        Me.cbCell.Name = "cbCell"
        '
        'rbWs
        '
        resources.ApplyResources(Me.rbWs, "rbWs")
        Me.rbWs.Name = "rbWs"
        Me.rbWs.UseVisualStyleBackColor = True
        '
        'rbCell
        '
        resources.ApplyResources(Me.rbCell, "rbCell")
        Me.rbCell.Checked = True
        Me.rbCell.Name = "rbCell"
        Me.rbCell.TabStop = True
        Me.rbCell.UseVisualStyleBackColor = True
        '
        'ExcelCellIsHideForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.GroupBox2)
        Me.Name = "ExcelCellIsHideForm"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents btnOk As Button
    Friend WithEvents btnCancel As Button
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents rbNoHide As RadioButton
    Friend WithEvents rbHide As RadioButton
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents Panel1 As Panel
    Friend WithEvents cbWs As ComboBox
    Friend WithEvents Textbox_rng1 As Component.Textbox_rng
    Friend WithEvents Label1 As Label
    Friend WithEvents cbCell As ComboBox
    Friend WithEvents rbWs As RadioButton
    Friend WithEvents rbCell As RadioButton
End Class
End Namespace
