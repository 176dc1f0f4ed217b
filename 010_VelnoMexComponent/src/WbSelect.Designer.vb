<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WbSelect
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
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.TslblCount = New System.Windows.Forms.ToolStripLabel()
        Me.TsbtnCheckAll = New System.Windows.Forms.ToolStripButton()
        Me.TsbtnOpenFile = New System.Windows.Forms.ToolStripButton()
        Me.TsbtnReflesh = New System.Windows.Forms.ToolStripButton()
        Me.tsBtnFullname = New System.Windows.Forms.ToolStripButton()
        Me.ckLBoxBook = New System.Windows.Forms.CheckedListBox()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TslblCount, Me.TsbtnCheckAll, Me.TsbtnOpenFile, Me.TsbtnReflesh, Me.tsBtnFullname})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 262)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(191, 25)
        Me.ToolStrip1.TabIndex = 49
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'TslblCount
        '
        Me.TslblCount.Name = "TslblCount"
        Me.TslblCount.Size = New System.Drawing.Size(55, 22)
        Me.TslblCount.Text = "0项/0项"
        '
        'TsbtnCheckAll
        '
        Me.TsbtnCheckAll.CheckOnClick = True
        Me.TsbtnCheckAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TsbtnCheckAll.Image = Global.VelnoMex.Component.My.Resources.Resources.select_16px
        Me.TsbtnCheckAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TsbtnCheckAll.Name = "TsbtnCheckAll"
        Me.TsbtnCheckAll.Size = New System.Drawing.Size(23, 22)
        Me.TsbtnCheckAll.Text = "全选/反选"
        '
        'TsbtnOpenFile
        '
        Me.TsbtnOpenFile.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TsbtnOpenFile.Image = Global.VelnoMex.Component.My.Resources.Resources.excel16
        Me.TsbtnOpenFile.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TsbtnOpenFile.Name = "TsbtnOpenFile"
        Me.TsbtnOpenFile.Size = New System.Drawing.Size(23, 22)
        Me.TsbtnOpenFile.Text = "打开"
        '
        'TsbtnReflesh
        '
        Me.TsbtnReflesh.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TsbtnReflesh.Image = Global.VelnoMex.Component.My.Resources.Resources.refresh3_16px
        Me.TsbtnReflesh.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TsbtnReflesh.Name = "TsbtnReflesh"
        Me.TsbtnReflesh.Size = New System.Drawing.Size(23, 22)
        Me.TsbtnReflesh.Text = "刷新"
        '
        'tsBtnFullname
        '
        Me.tsBtnFullname.CheckOnClick = True
        Me.tsBtnFullname.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsBtnFullname.Image = Global.VelnoMex.Component.My.Resources.Resources.toGlobal_16px
        Me.tsBtnFullname.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsBtnFullname.Name = "tsBtnFullname"
        Me.tsBtnFullname.Size = New System.Drawing.Size(23, 22)
        Me.tsBtnFullname.Text = "完整名称"
        '
        'ckLBoxBook
        '
        Me.ckLBoxBook.AllowDrop = True
        Me.ckLBoxBook.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ckLBoxBook.FormattingEnabled = True
        Me.ckLBoxBook.Location = New System.Drawing.Point(0, 0)
        Me.ckLBoxBook.Name = "ckLBoxBook"
        Me.ckLBoxBook.Size = New System.Drawing.Size(191, 262)
        Me.ckLBoxBook.TabIndex = 50
        '
        'WbSelect
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ckLBoxBook)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Name = "WbSelect"
        Me.Size = New System.Drawing.Size(191, 287)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents TslblCount As ToolStripLabel
    Friend WithEvents TsbtnCheckAll As ToolStripButton
    Friend WithEvents TsbtnOpenFile As ToolStripButton
    Friend WithEvents TsbtnReflesh As ToolStripButton
    Friend WithEvents ckLBoxBook As CheckedListBox
    Friend WithEvents tsBtnFullname As ToolStripButton
End Class
