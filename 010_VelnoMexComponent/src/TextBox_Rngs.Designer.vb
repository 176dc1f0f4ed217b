<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class TextBox_Rngs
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
        Me.tbContent = New System.Windows.Forms.TextBox()
        Me.cmsMode = New System.Windows.Forms.ContextMenuStrip()
        Me.tsSingleSheetMode = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsMultiSheetsMode = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmbSheet = New System.Windows.Forms.ComboBox()
        Me.toolTip1 = New System.Windows.Forms.ToolTip()
        Me.btnMode = New System.Windows.Forms.Button()
        Me.btnSelect = New System.Windows.Forms.Button()
        Me.cmsMode.SuspendLayout()
        Me.SuspendLayout()
        '
        'tbContent
        '
        Me.tbContent.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbContent.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.tbContent.Location = New System.Drawing.Point(0, 0)
        Me.tbContent.Name = "tbContent"
        Me.tbContent.Size = New System.Drawing.Size(282, 25)
        Me.tbContent.TabIndex = 0
        '
        'cmsMode
        '
        Me.cmsMode.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.cmsMode.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsSingleSheetMode, Me.tsMultiSheetsMode})
        Me.cmsMode.Name = "cmsMode"
        Me.cmsMode.Size = New System.Drawing.Size(139, 56)
        '
        'tsSingleSheetMode
        '
        Me.tsSingleSheetMode.Checked = True
        Me.tsSingleSheetMode.CheckState = System.Windows.Forms.CheckState.Checked
        Me.tsSingleSheetMode.Name = "tsSingleSheetMode"
        Me.tsSingleSheetMode.Size = New System.Drawing.Size(138, 26)
        Me.tsSingleSheetMode.Text = "单表单元格"
        '
        'tsMultiSheetsMode
        '
        Me.tsMultiSheetsMode.Name = "tsMultiSheetsMode"
        Me.tsMultiSheetsMode.Size = New System.Drawing.Size(138, 26)
        Me.tsMultiSheetsMode.Text = "指定区域"
        '
        'cmbSheet
        '
        Me.cmbSheet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmbSheet.Font = New System.Drawing.Font("微软雅黑", 9.0!)
        Me.cmbSheet.FormattingEnabled = True
        Me.cmbSheet.Location = New System.Drawing.Point(0, 0)
        Me.cmbSheet.Name = "cmbSheet"
        Me.cmbSheet.Size = New System.Drawing.Size(282, 23)
        Me.cmbSheet.TabIndex = 3
        '
        'btnMode
        '
        Me.btnMode.Image = Global.VelnoMex.Component.My.Resources.Resources.composite
        Me.btnMode.Location = New System.Drawing.Point(249, 1)
        Me.btnMode.Name = "btnMode"
        Me.btnMode.Size = New System.Drawing.Size(32, 23)
        Me.btnMode.TabIndex = 6
        Me.toolTip1.SetToolTip(Me.btnMode, "选择单表单元格")
        Me.btnMode.UseVisualStyleBackColor = True
        '
        'btnSelect
        '
        Me.btnSelect.Image = Global.VelnoMex.Component.My.Resources.Resources.table_select_cell
        Me.btnSelect.Location = New System.Drawing.Point(214, 1)
        Me.btnSelect.Name = "btnSelect"
        Me.btnSelect.Size = New System.Drawing.Size(32, 23)
        Me.btnSelect.TabIndex = 5
        Me.toolTip1.SetToolTip(Me.btnSelect, "选择区域")
        Me.btnSelect.UseVisualStyleBackColor = True
        '
        'TextBox_Rngs
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.btnSelect)
        Me.Controls.Add(Me.btnMode)
        Me.Controls.Add(Me.tbContent)
        Me.Controls.Add(Me.cmbSheet)
        Me.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "TextBox_Rngs"
        Me.Size = New System.Drawing.Size(282, 26)
        Me.cmsMode.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents tbContent As TextBox
    Friend WithEvents cmsMode As ContextMenuStrip
    Friend WithEvents tsSingleSheetMode As ToolStripMenuItem
    Friend WithEvents tsMultiSheetsMode As ToolStripMenuItem
    Friend WithEvents cmbSheet As ComboBox
    Friend WithEvents toolTip1 As ToolTip
    Friend WithEvents btnMode As Button
    Friend WithEvents btnSelect As Button
End Class
