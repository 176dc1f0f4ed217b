<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class TextBox_Sheets
    Inherits System.Windows.Forms.UserControl

    'UserControl 重写 Dispose，以清理组件列表。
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
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnSheet = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cbSheet = New System.Windows.Forms.ComboBox()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnSheet
        '
        Me.btnSheet.Image = Global.VelnoMex.Component.My.Resources.Icons.icon_ws
        Me.btnSheet.Location = New System.Drawing.Point(232, 1)
        Me.btnSheet.Margin = New System.Windows.Forms.Padding(4)
        Me.btnSheet.Name = "btnSheet"
        Me.btnSheet.Padding = New System.Windows.Forms.Padding(2)
        Me.btnSheet.Size = New System.Drawing.Size(22, 22)
        Me.btnSheet.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.btnSheet, "选择工作表")
        Me.btnSheet.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnSheet)
        Me.Panel1.Controls.Add(Me.cbSheet)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(255, 26)
        Me.Panel1.TabIndex = 8
        '
        'cbSheet
        '
        Me.cbSheet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbSheet.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSheet.FormattingEnabled = True
        Me.cbSheet.Location = New System.Drawing.Point(0, 0)
        Me.cbSheet.Name = "cbSheet"
        Me.cbSheet.Size = New System.Drawing.Size(255, 23)
        Me.cbSheet.TabIndex = 7
        '
        'TextBox_Sheets
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Panel1)
        Me.MaximumSize = New System.Drawing.Size(3000, 26)
        Me.MinimumSize = New System.Drawing.Size(0, 26)
        Me.Name = "TextBox_Sheets"
        Me.Size = New System.Drawing.Size(255, 26)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnSheet As Button
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents Panel1 As Panel
    Friend WithEvents cbSheet As ComboBox
End Class
