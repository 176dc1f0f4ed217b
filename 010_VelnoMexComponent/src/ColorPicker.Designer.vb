<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ColorPicker
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.components = New System.ComponentModel.Container()
        Me.lblColor = New System.Windows.Forms.Label()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmFromRange = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmFromScreen = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImageButton1 = New VelnoMex.Component.ImageButton()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblColor
        '
        Me.lblColor.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblColor.BackColor = System.Drawing.Color.MistyRose
        Me.lblColor.Location = New System.Drawing.Point(0, 0)
        Me.lblColor.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblColor.Name = "lblColor"
        Me.lblColor.Size = New System.Drawing.Size(65, 29)
        Me.lblColor.TabIndex = 30
        Me.ToolTip1.SetToolTip(Me.lblColor, "颜色")
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmFromRange, Me.tsmFromScreen})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(154, 52)
        '
        'tsmFromRange
        '
        Me.tsmFromRange.Name = "tsmFromRange"
        Me.tsmFromRange.Size = New System.Drawing.Size(153, 24)
        Me.tsmFromRange.Text = "从区域获取"
        '
        'tsmFromScreen
        '
        Me.tsmFromScreen.Name = "tsmFromScreen"
        Me.tsmFromScreen.Size = New System.Drawing.Size(153, 24)
        Me.tsmFromScreen.Text = "从屏幕获取"
        '
        'ImageButton1
        '
        Me.ImageButton1.BackColor = System.Drawing.Color.Transparent
        Me.ImageButton1.BackGroundImage_Hover = Nothing
        Me.ImageButton1.BackGroundImage_Noraml = Global.VelnoMex.Component.My.Resources.Resources.noramlSquare
        Me.ImageButton1.BackGroundImage_Pressed = Nothing
        Me.ImageButton1.Image = Global.VelnoMex.Component.My.Resources.Resources.noramlSquare
        Me.ImageButton1.Location = New System.Drawing.Point(64, 0)
        Me.ImageButton1.Name = "ImageButton1"
        Me.ImageButton1.Size = New System.Drawing.Size(22, 29)
        Me.ImageButton1.TabIndex = 31
        '
        'ColorPicker
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ImageButton1)
        Me.Controls.Add(Me.lblColor)
        Me.Name = "ColorPicker"
        Me.Size = New System.Drawing.Size(91, 31)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblColor As Label
    Friend WithEvents ImageButton1 As ImageButton
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents tsmFromRange As ToolStripMenuItem
    Friend WithEvents tsmFromScreen As ToolStripMenuItem
    Friend WithEvents ToolTip1 As ToolTip
End Class
