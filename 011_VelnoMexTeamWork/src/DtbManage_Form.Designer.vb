<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class DtbManage_Form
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
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DtbManage_Form))
		Me.Button1 = New System.Windows.Forms.Button()
		Me.Button2 = New System.Windows.Forms.Button()
		Me.DtbListView = New System.Windows.Forms.ListView()
		Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
		Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
		Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
		Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
		Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
		Me.打开网址ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.复制网址ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.删除记录ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.清空记录ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.到处到ExcelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.ToolTip2 = New System.Windows.Forms.ToolTip(Me.components)
		Me.Label2 = New System.Windows.Forms.Label()
		Me.PictureInfo2 = New VelnoMex.Component.PictureInfo()
		Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
		Me.stausLabel = New System.Windows.Forms.ToolStripStatusLabel()
		Me.ContextMenuStrip1.SuspendLayout()
		CType(Me.PictureInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.StatusStrip1.SuspendLayout()
		Me.SuspendLayout()
		'
		'Button1
		'
		Me.Button1.Location = New System.Drawing.Point(970, 529)
		Me.Button1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
		Me.Button1.Name = "Button1"
		Me.Button1.Size = New System.Drawing.Size(85, 45)
		Me.Button1.TabIndex = 0
		Me.Button1.Text = "退出"
		Me.Button1.UseVisualStyleBackColor = True
		'
		'Button2
		'
		Me.Button2.Location = New System.Drawing.Point(12, 530)
		Me.Button2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
		Me.Button2.Name = "Button2"
		Me.Button2.Size = New System.Drawing.Size(85, 45)
		Me.Button2.TabIndex = 0
		Me.Button2.Text = "刷新"
		Me.Button2.UseVisualStyleBackColor = True
		'
		'DtbListView
		'
		Me.DtbListView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4})
		Me.DtbListView.ContextMenuStrip = Me.ContextMenuStrip1
		Me.DtbListView.FullRowSelect = True
		Me.DtbListView.GridLines = True
		Me.DtbListView.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
		Me.DtbListView.HideSelection = False
		Me.DtbListView.Location = New System.Drawing.Point(12, 11)
		Me.DtbListView.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
		Me.DtbListView.Name = "DtbListView"
		Me.DtbListView.Size = New System.Drawing.Size(1043, 487)
		Me.DtbListView.TabIndex = 1
		Me.DtbListView.UseCompatibleStateImageBehavior = False
		Me.DtbListView.View = System.Windows.Forms.View.Details
		'
		'ColumnHeader1
		'
		Me.ColumnHeader1.Text = "网页地址"
		Me.ColumnHeader1.Width = 530
		'
		'ColumnHeader2
		'
		Me.ColumnHeader2.Text = "标题"
		Me.ColumnHeader2.Width = 200
		'
		'ColumnHeader3
		'
		Me.ColumnHeader3.Text = "添加时间"
		Me.ColumnHeader3.Width = 155
		'
		'ColumnHeader4
		'
		Me.ColumnHeader4.Text = "到期时间"
		Me.ColumnHeader4.Width = 155
		'
		'ContextMenuStrip1
		'
		Me.ContextMenuStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
		Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.打开网址ToolStripMenuItem, Me.复制网址ToolStripMenuItem, Me.删除记录ToolStripMenuItem, Me.清空记录ToolStripMenuItem, Me.到处到ExcelToolStripMenuItem})
		Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
		Me.ContextMenuStrip1.Size = New System.Drawing.Size(161, 124)
		'
		'打开网址ToolStripMenuItem
		'
		Me.打开网址ToolStripMenuItem.Name = "打开网址ToolStripMenuItem"
		Me.打开网址ToolStripMenuItem.Size = New System.Drawing.Size(160, 24)
		Me.打开网址ToolStripMenuItem.Text = "打开网址"
		'
		'复制网址ToolStripMenuItem
		'
		Me.复制网址ToolStripMenuItem.Name = "复制网址ToolStripMenuItem"
		Me.复制网址ToolStripMenuItem.Size = New System.Drawing.Size(160, 24)
		Me.复制网址ToolStripMenuItem.Text = "复制网址"
		'
		'删除记录ToolStripMenuItem
		'
		Me.删除记录ToolStripMenuItem.Name = "删除记录ToolStripMenuItem"
		Me.删除记录ToolStripMenuItem.Size = New System.Drawing.Size(160, 24)
		Me.删除记录ToolStripMenuItem.Text = "删除记录"
		'
		'清空记录ToolStripMenuItem
		'
		Me.清空记录ToolStripMenuItem.Name = "清空记录ToolStripMenuItem"
		Me.清空记录ToolStripMenuItem.Size = New System.Drawing.Size(160, 24)
		Me.清空记录ToolStripMenuItem.Text = "清空记录"
		'
		'到处到ExcelToolStripMenuItem
		'
		Me.到处到ExcelToolStripMenuItem.Name = "到处到ExcelToolStripMenuItem"
		Me.到处到ExcelToolStripMenuItem.Size = New System.Drawing.Size(160, 24)
		Me.到处到ExcelToolStripMenuItem.Text = "导出到Excel"
		'
		'Label2
		'
		Me.Label2.AutoSize = True
		Me.Label2.ForeColor = System.Drawing.Color.Green
		Me.Label2.Location = New System.Drawing.Point(44, 506)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(278, 20)
		Me.Label2.TabIndex = 5
		Me.Label2.Text = "1.双击项跳转网页2.记录将在31天后过期"
		'
		'PictureInfo2
		'
		Me.PictureInfo2.Image = CType(resources.GetObject("PictureInfo2.Image"), System.Drawing.Image)
		Me.PictureInfo2.Location = New System.Drawing.Point(23, 508)
		Me.PictureInfo2.Name = "PictureInfo2"
		Me.PictureInfo2.Size = New System.Drawing.Size(17, 15)
		Me.PictureInfo2.TabIndex = 4
		Me.PictureInfo2.TabStop = False
		'
		'StatusStrip1
		'
		Me.StatusStrip1.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
		Me.StatusStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
		Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.stausLabel})
		Me.StatusStrip1.Location = New System.Drawing.Point(0, 578)
		Me.StatusStrip1.Name = "StatusStrip1"
		Me.StatusStrip1.Size = New System.Drawing.Size(1067, 22)
		Me.StatusStrip1.TabIndex = 6
		Me.StatusStrip1.Text = "StatusStrip1"
		'
		'stausLabel
		'
		Me.stausLabel.Name = "stausLabel"
		Me.stausLabel.Size = New System.Drawing.Size(0, 16)
		'
		'DtbManage_Form
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(1067, 600)
		Me.Controls.Add(Me.StatusStrip1)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me.PictureInfo2)
		Me.Controls.Add(Me.DtbListView)
		Me.Controls.Add(Me.Button2)
		Me.Controls.Add(Me.Button1)
		Me.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
		Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
		Me.Name = "DtbManage_Form"
		Me.Text = "数据分发管理"
		Me.ContextMenuStrip1.ResumeLayout(False)
		CType(Me.PictureInfo2, System.ComponentModel.ISupportInitialize).EndInit()
		Me.StatusStrip1.ResumeLayout(False)
		Me.StatusStrip1.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents Button1 As Button
	Friend WithEvents Button2 As Button
	Friend WithEvents DtbListView As ListView
	Friend WithEvents ColumnHeader1 As ColumnHeader
	Friend WithEvents ColumnHeader2 As ColumnHeader
	Friend WithEvents ColumnHeader3 As ColumnHeader
	Friend WithEvents ToolTip1 As ToolTip
	Friend WithEvents ToolTip2 As ToolTip
	Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
	Friend WithEvents 打开网址ToolStripMenuItem As ToolStripMenuItem
	Friend WithEvents 复制网址ToolStripMenuItem As ToolStripMenuItem
	Friend WithEvents 删除记录ToolStripMenuItem As ToolStripMenuItem
	Friend WithEvents 到处到ExcelToolStripMenuItem As ToolStripMenuItem
	Friend WithEvents ColumnHeader4 As ColumnHeader
	Friend WithEvents Label2 As Label
	Friend WithEvents PictureInfo2 As VelnoMex.Component.PictureInfo
	Friend WithEvents StatusStrip1 As StatusStrip
	Friend WithEvents stausLabel As ToolStripStatusLabel
	Friend WithEvents 清空记录ToolStripMenuItem As ToolStripMenuItem
End Class
