Imports VelnoMex.Component
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class HotKeyInput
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(HotKeyInput))
        Me.LvFun = New System.Windows.Forms.ListView()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.删除此项ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.删除全部ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.tbHotKeyText = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ButtonAdd = New System.Windows.Forms.Button()
        Me.PictureInfo1 = New VelnoMex.Component.PictureInfo()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.lblFunName = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'LvFun
        '
        Me.LvFun.ContextMenuStrip = Me.ContextMenuStrip1
        Me.LvFun.HideSelection = False
        Me.LvFun.Location = New System.Drawing.Point(10, 20)
        Me.LvFun.Name = "LvFun"
        Me.LvFun.Size = New System.Drawing.Size(503, 381)
        Me.LvFun.TabIndex = 0
        Me.LvFun.UseCompatibleStateImageBehavior = False
        Me.LvFun.View = System.Windows.Forms.View.Details
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.删除此项ToolStripMenuItem, Me.删除全部ToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(139, 52)
        '
        '删除此项ToolStripMenuItem
        '
        Me.删除此项ToolStripMenuItem.Name = "删除此项ToolStripMenuItem"
        Me.删除此项ToolStripMenuItem.Size = New System.Drawing.Size(138, 24)
        Me.删除此项ToolStripMenuItem.Text = "删除此项"
        '
        '删除全部ToolStripMenuItem
        '
        Me.删除全部ToolStripMenuItem.Name = "删除全部ToolStripMenuItem"
        Me.删除全部ToolStripMenuItem.Size = New System.Drawing.Size(138, 24)
        Me.删除全部ToolStripMenuItem.Text = "删除全部"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(15, 82)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(67, 15)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "快捷键："
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.LvFun)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 16)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(524, 407)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "快捷键设置"
        '
        'ButtonOK
        '
        Me.ButtonOK.Location = New System.Drawing.Point(15, 435)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(93, 40)
        Me.ButtonOK.TabIndex = 3
        Me.ButtonOK.Text = "确定"
        Me.ButtonOK.UseVisualStyleBackColor = True
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Location = New System.Drawing.Point(439, 435)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(93, 40)
        Me.ButtonCancel.TabIndex = 4
        Me.ButtonCancel.Text = "关闭"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'tbHotKeyText
        '
        Me.tbHotKeyText.Location = New System.Drawing.Point(84, 76)
        Me.tbHotKeyText.Name = "tbHotKeyText"
        Me.tbHotKeyText.Size = New System.Drawing.Size(252, 25)
        Me.tbHotKeyText.TabIndex = 5
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(16, 38)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(52, 15)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "功能："
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.Green
        Me.Label4.Location = New System.Drawing.Point(49, 154)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(287, 15)
        Me.Label4.TabIndex = 23
        Me.Label4.Text = "为功能添加快捷键，按键盘ESC取消键值"
        '
        'ButtonAdd
        '
        Me.ButtonAdd.Location = New System.Drawing.Point(22, 195)
        Me.ButtonAdd.Name = "ButtonAdd"
        Me.ButtonAdd.Size = New System.Drawing.Size(89, 34)
        Me.ButtonAdd.TabIndex = 24
        Me.ButtonAdd.Text = "添加快捷键"
        Me.ButtonAdd.UseVisualStyleBackColor = True
        '
        'PictureInfo1
        '
        Me.PictureInfo1.Image = CType(resources.GetObject("PictureInfo1.Image"), System.Drawing.Image)
        Me.PictureInfo1.Location = New System.Drawing.Point(22, 122)
        Me.PictureInfo1.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureInfo1.Name = "PictureInfo1"
        Me.PictureInfo1.Size = New System.Drawing.Size(18, 19)
        Me.PictureInfo1.TabIndex = 25
        Me.PictureInfo1.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureInfo1, "仅对工具快捷键生效， 鼠标在单元格或图片上， 切换工具可以看到效果。")
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblFunName)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.PictureInfo1)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.ButtonAdd)
        Me.GroupBox2.Controls.Add(Me.tbHotKeyText)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Location = New System.Drawing.Point(547, 27)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(358, 390)
        Me.GroupBox2.TabIndex = 26
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "功能设置"
        '
        'lblFunName
        '
        Me.lblFunName.AutoSize = True
        Me.lblFunName.Location = New System.Drawing.Point(81, 38)
        Me.lblFunName.Name = "lblFunName"
        Me.lblFunName.Size = New System.Drawing.Size(45, 15)
        Me.lblFunName.TabIndex = 27
        Me.lblFunName.Text = "Label4"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.DarkGreen
        Me.Label3.Location = New System.Drawing.Point(44, 126)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(304, 15)
        Me.Label3.TabIndex = 26
        Me.Label3.Text = "仅对工具快捷键生效， 鼠标在单元格或图片上， 切换工具可以看到效果。"
        '
        'SjYbJjxBX6aiSyEAtp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(922, 494)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "SjYbJjxBX6aiSyEAtp"
        Me.Text = "设置快捷键"
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.PictureInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents LvFun As System.Windows.Forms.ListView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents tbHotKeyText As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ButtonAdd As System.Windows.Forms.Button
    Friend WithEvents PictureInfo1 As VelnoMex.Component.PictureInfo
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents 删除此项ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents 删除全部ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblFunName As System.Windows.Forms.Label
End Class
