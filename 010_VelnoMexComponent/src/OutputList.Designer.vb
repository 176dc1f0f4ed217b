<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OutputList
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(OutputList))
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.复制ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.清空ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.全部导出ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.打开文件ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.显示正常信息ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.显示提示信息ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.显示警告信息ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.显示错误信息ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsTotal = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ListView1
        '
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4})
        Me.ListView1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.ListView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListView1.FullRowSelect = True
        Me.ListView1.GridLines = True
        Me.ListView1.HideSelection = False
        Me.ListView1.Location = New System.Drawing.Point(0, 0)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(507, 285)
        Me.ListView1.SmallImageList = Me.ImageList1
        Me.ListView1.TabIndex = 0
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = ""
        Me.ColumnHeader1.Width = 38
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = ""
        Me.ColumnHeader2.Width = 46
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = ""
        Me.ColumnHeader3.Width = 283
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = ""
        Me.ColumnHeader4.Width = 120
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.复制ToolStripMenuItem, Me.清空ToolStripMenuItem, Me.全部导出ToolStripMenuItem, Me.ToolStripSeparator1, Me.打开文件ToolStripMenuItem, Me.ToolStripSeparator2, Me.显示正常信息ToolStripMenuItem, Me.显示提示信息ToolStripMenuItem, Me.显示警告信息ToolStripMenuItem, Me.显示错误信息ToolStripMenuItem, Me.ToolStripSeparator3, Me.tsTotal})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(149, 220)
        '
        '复制ToolStripMenuItem
        '
        Me.复制ToolStripMenuItem.Name = "复制ToolStripMenuItem"
        Me.复制ToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.复制ToolStripMenuItem.Text = "复制(&Z)"
        '
        '清空ToolStripMenuItem
        '
        Me.清空ToolStripMenuItem.Name = "清空ToolStripMenuItem"
        Me.清空ToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.清空ToolStripMenuItem.Text = "清空(&E)"
        '
        '全部导出ToolStripMenuItem
        '
        Me.全部导出ToolStripMenuItem.Name = "全部导出ToolStripMenuItem"
        Me.全部导出ToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.全部导出ToolStripMenuItem.Text = "全部导出(&E)"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(145, 6)
        '
        '打开文件ToolStripMenuItem
        '
        Me.打开文件ToolStripMenuItem.Name = "打开文件ToolStripMenuItem"
        Me.打开文件ToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.打开文件ToolStripMenuItem.Text = "打开文件(&O)"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(145, 6)
        '
        '显示正常信息ToolStripMenuItem
        '
        Me.显示正常信息ToolStripMenuItem.Checked = True
        Me.显示正常信息ToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.显示正常信息ToolStripMenuItem.Image = Global.VelnoMex.Component.My.Resources.Resources.bullet_ball_glass_green
        Me.显示正常信息ToolStripMenuItem.Name = "显示正常信息ToolStripMenuItem"
        Me.显示正常信息ToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.显示正常信息ToolStripMenuItem.Text = "显示正常信息"
        '
        '显示提示信息ToolStripMenuItem
        '
        Me.显示提示信息ToolStripMenuItem.Checked = True
        Me.显示提示信息ToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.显示提示信息ToolStripMenuItem.Image = Global.VelnoMex.Component.My.Resources.Resources.bullet_ball_glass_blue
        Me.显示提示信息ToolStripMenuItem.Name = "显示提示信息ToolStripMenuItem"
        Me.显示提示信息ToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.显示提示信息ToolStripMenuItem.Text = "显示提示信息"
        '
        '显示警告信息ToolStripMenuItem
        '
        Me.显示警告信息ToolStripMenuItem.Checked = True
        Me.显示警告信息ToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.显示警告信息ToolStripMenuItem.Image = Global.VelnoMex.Component.My.Resources.Resources.bullet_ball_glass_yellow
        Me.显示警告信息ToolStripMenuItem.Name = "显示警告信息ToolStripMenuItem"
        Me.显示警告信息ToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.显示警告信息ToolStripMenuItem.Text = "显示警告信息"
        '
        '显示错误信息ToolStripMenuItem
        '
        Me.显示错误信息ToolStripMenuItem.Checked = True
        Me.显示错误信息ToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.显示错误信息ToolStripMenuItem.Image = Global.VelnoMex.Component.My.Resources.Resources.bullet_ball_glass_red
        Me.显示错误信息ToolStripMenuItem.Name = "显示错误信息ToolStripMenuItem"
        Me.显示错误信息ToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.显示错误信息ToolStripMenuItem.Text = "显示错误信息"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(145, 6)
        '
        'tsTotal
        '
        Me.tsTotal.Name = "tsTotal"
        Me.tsTotal.Size = New System.Drawing.Size(148, 22)
        Me.tsTotal.Text = "ss/tt"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "bullet_ball_glass_green.png")
        Me.ImageList1.Images.SetKeyName(1, "bullet_ball_glass_blue.png")
        Me.ImageList1.Images.SetKeyName(2, "bullet_ball_glass_yellow.png")
        Me.ImageList1.Images.SetKeyName(3, "bullet_ball_glass_red.png")
        '
        'OutputList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ListView1)
        Me.Name = "OutputList"
        Me.Size = New System.Drawing.Size(507, 285)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents 复制ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 清空ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 全部导出ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 显示正常信息ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 显示提示信息ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 显示警告信息ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 显示错误信息ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsTotal As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 打开文件ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
