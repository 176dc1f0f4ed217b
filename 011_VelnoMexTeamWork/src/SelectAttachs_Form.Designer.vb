<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SelectAttachs_Form
    Inherits VelnoMex.Component.MyForm

    'Form overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SelectAttachs_Form))
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.浏览ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.删除选中ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.删除全部ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.btnDelSelect = New System.Windows.Forms.Button()
        Me.btnDelAll = New System.Windows.Forms.Button()
        Me.ckShowPath = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.PanelMatchArea = New System.Windows.Forms.Panel()
        Me.Textbox_rng1 = New VelnoMex.Component.Textbox_rng()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.PictureInfo1 = New VelnoMex.Component.PictureInfo()
        Me.ckMohu = New System.Windows.Forms.CheckBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.PanelMatchArea.SuspendLayout()
        CType(Me.PictureInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.浏览ToolStripMenuItem, Me.ToolStripSeparator1, Me.删除选中ToolStripMenuItem, Me.删除全部ToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(125, 76)
        '
        '浏览ToolStripMenuItem
        '
        Me.浏览ToolStripMenuItem.Name = "浏览ToolStripMenuItem"
        Me.浏览ToolStripMenuItem.Size = New System.Drawing.Size(124, 22)
        Me.浏览ToolStripMenuItem.Text = "添加文件"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(121, 6)
        '
        '删除选中ToolStripMenuItem
        '
        Me.删除选中ToolStripMenuItem.Name = "删除选中ToolStripMenuItem"
        Me.删除选中ToolStripMenuItem.Size = New System.Drawing.Size(124, 22)
        Me.删除选中ToolStripMenuItem.Text = "移除选中"
        '
        '删除全部ToolStripMenuItem
        '
        Me.删除全部ToolStripMenuItem.Name = "删除全部ToolStripMenuItem"
        Me.删除全部ToolStripMenuItem.Size = New System.Drawing.Size(124, 22)
        Me.删除全部ToolStripMenuItem.Text = "移除全部"
        '
        'ListView1
        '
        Me.ListView1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.ListView1.HideSelection = False
        Me.ListView1.Location = New System.Drawing.Point(24, 18)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(338, 169)
        Me.ListView1.TabIndex = 32
        Me.ToolTip1.SetToolTip(Me.ListView1, "右键进行操作，支持拖放文件")
        Me.ListView1.UseCompatibleStateImageBehavior = False
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(373, 22)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(62, 26)
        Me.btnAdd.TabIndex = 33
        Me.btnAdd.Text = "添加"
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'btnDelSelect
        '
        Me.btnDelSelect.Location = New System.Drawing.Point(372, 103)
        Me.btnDelSelect.Name = "btnDelSelect"
        Me.btnDelSelect.Size = New System.Drawing.Size(62, 26)
        Me.btnDelSelect.TabIndex = 34
        Me.btnDelSelect.Text = "删除选中"
        Me.btnDelSelect.UseVisualStyleBackColor = True
        '
        'btnDelAll
        '
        Me.btnDelAll.Location = New System.Drawing.Point(372, 133)
        Me.btnDelAll.Name = "btnDelAll"
        Me.btnDelAll.Size = New System.Drawing.Size(62, 26)
        Me.btnDelAll.TabIndex = 35
        Me.btnDelAll.Text = "删除全部"
        Me.btnDelAll.UseVisualStyleBackColor = True
        '
        'ckShowPath
        '
        Me.ckShowPath.AutoSize = True
        Me.ckShowPath.Location = New System.Drawing.Point(372, 166)
        Me.ckShowPath.Name = "ckShowPath"
        Me.ckShowPath.Size = New System.Drawing.Size(72, 16)
        Me.ckShowPath.TabIndex = 36
        Me.ckShowPath.Text = "显示路径"
        Me.ckShowPath.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.PanelMatchArea)
        Me.GroupBox1.Controls.Add(Me.ckMohu)
        Me.GroupBox1.Controls.Add(Me.CheckBox1)
        Me.GroupBox1.Location = New System.Drawing.Point(24, 194)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(416, 94)
        Me.GroupBox1.TabIndex = 8
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "其他选项"
        '
        'PanelMatchArea
        '
        Me.PanelMatchArea.Controls.Add(Me.Textbox_rng1)
        Me.PanelMatchArea.Controls.Add(Me.Label3)
        Me.PanelMatchArea.Controls.Add(Me.PictureInfo1)
        Me.PanelMatchArea.Location = New System.Drawing.Point(101, 29)
        Me.PanelMatchArea.Name = "PanelMatchArea"
        Me.PanelMatchArea.Size = New System.Drawing.Size(308, 31)
        Me.PanelMatchArea.TabIndex = 10
        '
        'Textbox_rng1
        '
        Me.Textbox_rng1.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Textbox_rng1.Location = New System.Drawing.Point(4, 4)
        Me.Textbox_rng1.Prompt = "选择单元格"
        Me.Textbox_rng1.Title = "在Excel中选取"
        Me.Textbox_rng1.Name = "Textbox_rng1"
        Me.Textbox_rng1.Size = New System.Drawing.Size(149, 21)
        Me.Textbox_rng1.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.DarkGreen
        Me.Label3.Location = New System.Drawing.Point(181, 7)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(125, 12)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "附件自动匹配区域内容"
        '
        'PictureInfo1
        '
        Me.PictureInfo1.Image = CType(resources.GetObject("PictureInfo1.Image"), System.Drawing.Image)
        Me.PictureInfo1.Location = New System.Drawing.Point(164, 6)
        Me.PictureInfo1.Name = "PictureInfo1"
        Me.PictureInfo1.Size = New System.Drawing.Size(17, 15)
        Me.PictureInfo1.TabIndex = 8
        Me.PictureInfo1.TabStop = False
        '
        'ckMohu
        '
        Me.ckMohu.AutoSize = True
        Me.ckMohu.Location = New System.Drawing.Point(17, 67)
        Me.ckMohu.Name = "ckMohu"
        Me.ckMohu.Size = New System.Drawing.Size(72, 16)
        Me.ckMohu.TabIndex = 9
        Me.ckMohu.Text = "模糊匹配"
        Me.ckMohu.UseVisualStyleBackColor = True
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(16, 33)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(84, 16)
        Me.CheckBox1.TabIndex = 7
        Me.CheckBox1.Text = "匹配区域："
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(358, 297)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(76, 30)
        Me.Button2.TabIndex = 6
        Me.Button2.Text = "退出"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(25, 297)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(76, 30)
        Me.Button1.TabIndex = 5
        Me.Button1.Text = "确定"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'SelectAttachs_Form
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(453, 340)
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.btnDelSelect)
        Me.Controls.Add(Me.btnDelAll)
        Me.Controls.Add(Me.ckShowPath)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Name = "SelectAttachs_Form"
        Me.Text = "批量选择附件"
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.PanelMatchArea.ResumeLayout(False)
        Me.PanelMatchArea.PerformLayout()
        CType(Me.PictureInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Textbox_rng1 As VelnoMex.Component.Textbox_rng
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureInfo1 As VelnoMex.Component.PictureInfo
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents 浏览ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 删除选中ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 删除全部ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnDelSelect As System.Windows.Forms.Button
    Friend WithEvents btnDelAll As System.Windows.Forms.Button
    Friend WithEvents ckShowPath As System.Windows.Forms.CheckBox
    Friend WithEvents PanelMatchArea As System.Windows.Forms.Panel
    Friend WithEvents ckMohu As System.Windows.Forms.CheckBox
End Class
