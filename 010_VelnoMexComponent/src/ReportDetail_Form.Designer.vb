<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ReportDetail_Form
    Inherits System.Windows.Forms.Form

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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ReportDetail_Form))
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.tsTotal = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.打开文件ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.全部导出ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.复制ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.TsItemJump = New System.Windows.Forms.ToolStripMenuItem()
        Me.显示正常信息ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.显示提示信息ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.显示警告信息ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.显示错误信息ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.lblDescript = New System.Windows.Forms.Label()
        Me.lblError = New System.Windows.Forms.Label()
        Me.PictureBoxIcon = New System.Windows.Forms.PictureBox()
        Me.ckTopMost = New System.Windows.Forms.CheckBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.PictureInfo1 = New PictureInfo()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        CType(Me.PictureBoxIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.PictureInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(44, Byte), Integer), CType(CType(44, Byte), Integer), CType(CType(44, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(170, 33)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(157, 15)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "小提示：双击单元格可跳转"
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.Location = New System.Drawing.Point(567, 19)
        Me.Button1.Margin = New System.Windows.Forms.Padding(4)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(104, 35)
        Me.Button1.TabIndex = 6
        Me.Button1.Text = "关闭"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'tsTotal
        '
        Me.tsTotal.Name = "tsTotal"
        Me.tsTotal.Size = New System.Drawing.Size(172, 26)
        Me.tsTotal.Text = "所有消息："
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(169, 6)
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(169, 6)
        '
        '打开文件ToolStripMenuItem
        '
        Me.打开文件ToolStripMenuItem.Name = "打开文件ToolStripMenuItem"
        Me.打开文件ToolStripMenuItem.Size = New System.Drawing.Size(172, 26)
        Me.打开文件ToolStripMenuItem.Text = "打开文件"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(169, 6)
        '
        '全部导出ToolStripMenuItem
        '
        Me.全部导出ToolStripMenuItem.Name = "全部导出ToolStripMenuItem"
        Me.全部导出ToolStripMenuItem.Size = New System.Drawing.Size(172, 26)
        Me.全部导出ToolStripMenuItem.Text = "全部导出"
        '
        '复制ToolStripMenuItem
        '
        Me.复制ToolStripMenuItem.Name = "复制ToolStripMenuItem"
        Me.复制ToolStripMenuItem.Size = New System.Drawing.Size(172, 26)
        Me.复制ToolStripMenuItem.Text = "复制"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.复制ToolStripMenuItem, Me.全部导出ToolStripMenuItem, Me.ToolStripSeparator1, Me.TsItemJump, Me.打开文件ToolStripMenuItem, Me.ToolStripSeparator2, Me.显示正常信息ToolStripMenuItem, Me.显示提示信息ToolStripMenuItem, Me.显示警告信息ToolStripMenuItem, Me.显示错误信息ToolStripMenuItem, Me.ToolStripSeparator3, Me.tsTotal})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(173, 256)
        '
        'TsItemJump
        '
        Me.TsItemJump.Name = "TsItemJump"
        Me.TsItemJump.Size = New System.Drawing.Size(172, 26)
        Me.TsItemJump.Text = "跳转"
        '
        '显示正常信息ToolStripMenuItem
        '
        Me.显示正常信息ToolStripMenuItem.Checked = True
        Me.显示正常信息ToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.显示正常信息ToolStripMenuItem.Image = Global.VelnoMex.Component.My.Resources.Resources.ok16
        Me.显示正常信息ToolStripMenuItem.Name = "显示正常信息ToolStripMenuItem"
        Me.显示正常信息ToolStripMenuItem.Size = New System.Drawing.Size(172, 26)
        Me.显示正常信息ToolStripMenuItem.Text = "显示正常信息"
        '
        '显示提示信息ToolStripMenuItem
        '
        Me.显示提示信息ToolStripMenuItem.Checked = True
        Me.显示提示信息ToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.显示提示信息ToolStripMenuItem.Image = Global.VelnoMex.Component.My.Resources.Resources.info
        Me.显示提示信息ToolStripMenuItem.Name = "显示提示信息ToolStripMenuItem"
        Me.显示提示信息ToolStripMenuItem.Size = New System.Drawing.Size(172, 26)
        Me.显示提示信息ToolStripMenuItem.Text = "显示提示信息"
        '
        '显示警告信息ToolStripMenuItem
        '
        Me.显示警告信息ToolStripMenuItem.Checked = True
        Me.显示警告信息ToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.显示警告信息ToolStripMenuItem.Image = Global.VelnoMex.Component.My.Resources.Resources.warningtri
        Me.显示警告信息ToolStripMenuItem.Name = "显示警告信息ToolStripMenuItem"
        Me.显示警告信息ToolStripMenuItem.Size = New System.Drawing.Size(172, 26)
        Me.显示警告信息ToolStripMenuItem.Text = "显示警告信息"
        '
        '显示错误信息ToolStripMenuItem
        '
        Me.显示错误信息ToolStripMenuItem.Checked = True
        Me.显示错误信息ToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.显示错误信息ToolStripMenuItem.Image = Global.VelnoMex.Component.My.Resources.Resources.error16
        Me.显示错误信息ToolStripMenuItem.Name = "显示错误信息ToolStripMenuItem"
        Me.显示错误信息ToolStripMenuItem.Size = New System.Drawing.Size(172, 26)
        Me.显示错误信息ToolStripMenuItem.Text = "显示错误信息"
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "错误类型"
        Me.ColumnHeader4.Width = 80
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "错误位置"
        Me.ColumnHeader3.Width = 200
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "编号"
        Me.ColumnHeader2.Width = 46
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "编号"
        Me.ColumnHeader1.Width = 38
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "doc_ok.png")
        Me.ImageList1.Images.SetKeyName(1, "doc_info.png")
        Me.ImageList1.Images.SetKeyName(2, "doc_warning.png")
        Me.ImageList1.Images.SetKeyName(3, "doc_error.png")
        '
        'ListView1
        '
        Me.ListView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5})
        Me.ListView1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.ListView1.FullRowSelect = True
        Me.ListView1.GridLines = True
        Me.ListView1.HideSelection = False
        Me.ListView1.Location = New System.Drawing.Point(0, 1)
        Me.ListView1.Margin = New System.Windows.Forms.Padding(4)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(708, 286)
        Me.ListView1.SmallImageList = Me.ImageList1
        Me.ListView1.TabIndex = 11
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "跳转文件"
        Me.ColumnHeader5.Width = 100
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FlowLayoutPanel1.Controls.Add(Me.lblDescript)
        Me.FlowLayoutPanel1.Controls.Add(Me.lblError)
        Me.FlowLayoutPanel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(73, 17)
        Me.FlowLayoutPanel1.Margin = New System.Windows.Forms.Padding(4)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Padding = New System.Windows.Forms.Padding(1, 4, 1, 1)
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(612, 61)
        Me.FlowLayoutPanel1.TabIndex = 15
        '
        'lblDescript
        '
        Me.lblDescript.AutoSize = True
        Me.lblDescript.Location = New System.Drawing.Point(5, 4)
        Me.lblDescript.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDescript.Name = "lblDescript"
        Me.lblDescript.Size = New System.Drawing.Size(44, 18)
        Me.lblDescript.TabIndex = 0
        Me.lblDescript.Text = "Label4"
        '
        'lblError
        '
        Me.lblError.AutoSize = True
        Me.lblError.ForeColor = System.Drawing.Color.DarkRed
        Me.lblError.Location = New System.Drawing.Point(57, 4)
        Me.lblError.Margin = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.lblError.Name = "lblError"
        Me.lblError.Size = New System.Drawing.Size(71, 18)
        Me.lblError.TabIndex = 2
        Me.lblError.Text = "Label7333"
        '
        'PictureBoxIcon
        '
        Me.PictureBoxIcon.Image = Global.VelnoMex.Component.My.Resources.Resources._error
        Me.PictureBoxIcon.Location = New System.Drawing.Point(25, 17)
        Me.PictureBoxIcon.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureBoxIcon.Name = "PictureBoxIcon"
        Me.PictureBoxIcon.Size = New System.Drawing.Size(43, 40)
        Me.PictureBoxIcon.TabIndex = 14
        Me.PictureBoxIcon.TabStop = False
        '
        'ckTopMost
        '
        Me.ckTopMost.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ckTopMost.AutoSize = True
        Me.ckTopMost.Checked = True
        Me.ckTopMost.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ckTopMost.Location = New System.Drawing.Point(31, 31)
        Me.ckTopMost.Margin = New System.Windows.Forms.Padding(4)
        Me.ckTopMost.Name = "ckTopMost"
        Me.ckTopMost.Size = New System.Drawing.Size(89, 19)
        Me.ckTopMost.TabIndex = 16
        Me.ckTopMost.Text = "窗口置前"
        Me.ckTopMost.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.PictureBoxIcon)
        Me.Panel1.Controls.Add(Me.FlowLayoutPanel1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(709, 83)
        Me.Panel1.TabIndex = 18
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.ckTopMost)
        Me.Panel2.Controls.Add(Me.Button1)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.PictureInfo1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 373)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(709, 73)
        Me.Panel2.TabIndex = 19
        '
        'PictureInfo1
        '
        Me.PictureInfo1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PictureInfo1.Image = CType(resources.GetObject("PictureInfo1.Image"), System.Drawing.Image)
        Me.PictureInfo1.Location = New System.Drawing.Point(143, 31)
        Me.PictureInfo1.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureInfo1.Name = "PictureInfo1"
        Me.PictureInfo1.Size = New System.Drawing.Size(23, 19)
        Me.PictureInfo1.TabIndex = 17
        Me.PictureInfo1.TabStop = False
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.ListView1)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(0, 83)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(709, 290)
        Me.Panel3.TabIndex = 20
        '
        'ReportDetail_Form
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(709, 446)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ReportDetail_Form"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "文件检查结果"
        Me.TopMost = True
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        CType(Me.PictureBoxIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.PictureInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents tsTotal As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 显示错误信息ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 显示警告信息ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 显示提示信息ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 显示正常信息ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 打开文件ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 全部导出ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 复制ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents lblDescript As System.Windows.Forms.Label
    Friend WithEvents lblError As System.Windows.Forms.Label
    Friend WithEvents PictureBoxIcon As System.Windows.Forms.PictureBox
    Friend WithEvents ckTopMost As System.Windows.Forms.CheckBox
    Friend WithEvents PictureInfo1 As VelnoMex.Component.PictureInfo
    Friend WithEvents TsItemJump As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
End Class
