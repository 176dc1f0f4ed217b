Namespace VelnoMex.UI.Forms.Command
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ExcelWsInsRowColForm
    Inherits BaseCommandForm

    'Windows 窗体设计器所必需的。
    Private components As System.ComponentModel.IContainer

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

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ExcelWsInsRowColForm))
        Me.cbCol = New System.Windows.Forms.ComboBox()
        Me.rbCol = New System.Windows.Forms.RadioButton()
        Me.rbRow = New System.Windows.Forms.RadioButton()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cbCount = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cbRow = New System.Windows.Forms.ComboBox()
        Me.lblBegin = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.cbWs = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'cbCol
        '
        Me.cbCol.FormattingEnabled = True
        resources.ApplyResources(Me.cbCol, "cbCol")
        Me.cbCol.Name = "cbCol"
        '
        'rbCol
        '
        resources.ApplyResources(Me.rbCol, "rbCol")
        Me.rbCol.Name = "rbCol"
        Me.rbCol.UseVisualStyleBackColor = True
        '
        'rbRow
        '
        resources.ApplyResources(Me.rbRow, "rbRow")
        Me.rbRow.Checked = True
        Me.rbRow.Name = "rbRow"
        Me.rbRow.TabStop = True
        Me.rbRow.UseVisualStyleBackColor = True
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'cbCount
        '
        Me.cbCount.FormattingEnabled = True
        resources.ApplyResources(Me.cbCount, "cbCount")
        Me.cbCount.Name = "cbCount"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'cbRow
        '
        Me.cbRow.FormattingEnabled = True
        resources.ApplyResources(Me.cbRow, "cbRow")
        Me.cbRow.Name = "cbRow"
        '
        'lblBegin
        '
        resources.ApplyResources(Me.lblBegin, "lblBegin")
        Me.lblBegin.Name = "lblBegin"
        '
        'btnCancel
        '
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOk
        '
        resources.ApplyResources(Me.btnOk, "btnOk")
        Me.btnOk.Name = "btnOk"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'cbWs
        '
        Me.cbWs.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbWs.FormattingEnabled = True
        resources.ApplyResources(Me.cbWs, "cbWs")
        Me.cbWs.Name = "cbWs"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'ExcelWsInsRowColForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.cbCol)
        Me.Controls.Add(Me.rbCol)
        Me.Controls.Add(Me.rbRow)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.cbCount)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cbRow)
        Me.Controls.Add(Me.lblBegin)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.cbWs)
        Me.Controls.Add(Me.Label2)
        Me.Name = "ExcelWsInsRowColForm"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents cbCol As System.Windows.Forms.ComboBox
    Friend WithEvents rbCol As System.Windows.Forms.RadioButton
    Friend WithEvents rbRow As System.Windows.Forms.RadioButton
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cbCount As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cbRow As System.Windows.Forms.ComboBox
    Friend WithEvents lblBegin As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents cbWs As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
End Namespace
