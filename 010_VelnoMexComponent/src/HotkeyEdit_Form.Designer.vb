<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class HotkeyEdit_Form
    Inherits MyForm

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(HotkeyEdit_Form))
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
        Me.GroupEdit = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblType = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ckEnable = New System.Windows.Forms.CheckBox()
        Me.lblFunName = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupEdit.SuspendLayout()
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
        Me.Label1.Location = New System.Drawing.Point(15, 88)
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
        Me.GroupBox1.Text = "快捷键列表"
        '
        'ButtonOK
        '
        Me.ButtonOK.Location = New System.Drawing.Point(15, 435)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(93, 40)
        Me.ButtonOK.TabIndex = 3
        Me.ButtonOK.Text = "全部保存"
        Me.ButtonOK.UseVisualStyleBackColor = True
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Location = New System.Drawing.Point(439, 435)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(93, 40)
        Me.ButtonCancel.TabIndex = 4
        Me.ButtonCancel.Text = "取消"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'tbHotKeyText
        '
        Me.tbHotKeyText.Location = New System.Drawing.Point(107, 85)
        Me.tbHotKeyText.Name = "tbHotKeyText"
        Me.tbHotKeyText.Size = New System.Drawing.Size(229, 25)
        Me.tbHotKeyText.TabIndex = 5
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(16, 39)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(52, 15)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "功能："
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.Green
        Me.Label4.Location = New System.Drawing.Point(46, 184)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(287, 15)
        Me.Label4.TabIndex = 23
        Me.Label4.Text = "快捷键建议不要设置成Excel常用的快捷键"
        '
        'ButtonAdd
        '
        Me.ButtonAdd.Location = New System.Drawing.Point(18, 325)
        Me.ButtonAdd.Name = "ButtonAdd"
        Me.ButtonAdd.Size = New System.Drawing.Size(89, 34)
        Me.ButtonAdd.TabIndex = 24
        Me.ButtonAdd.Text = "确认修改"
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
        Me.ToolTip1.SetToolTip(Me.PictureInfo1, "支持Esc、Ctrl、Shift、Alt、F1-F12、1-9")
        '
        'GroupEdit
        '
        Me.GroupEdit.Controls.Add(Me.Label6)
        Me.GroupEdit.Controls.Add(Me.Label7)
        Me.GroupEdit.Controls.Add(Me.lblType)
        Me.GroupEdit.Controls.Add(Me.Label5)
        Me.GroupEdit.Controls.Add(Me.ckEnable)
        Me.GroupEdit.Controls.Add(Me.lblFunName)
        Me.GroupEdit.Controls.Add(Me.Label3)
        Me.GroupEdit.Controls.Add(Me.PictureInfo1)
        Me.GroupEdit.Controls.Add(Me.Label4)
        Me.GroupEdit.Controls.Add(Me.ButtonAdd)
        Me.GroupEdit.Controls.Add(Me.tbHotKeyText)
        Me.GroupEdit.Controls.Add(Me.Label1)
        Me.GroupEdit.Controls.Add(Me.Label2)
        Me.GroupEdit.Location = New System.Drawing.Point(547, 27)
        Me.GroupEdit.Name = "GroupEdit"
        Me.GroupEdit.Size = New System.Drawing.Size(358, 390)
        Me.GroupEdit.TabIndex = 26
        Me.GroupEdit.TabStop = False
        Me.GroupEdit.Text = "编辑选中"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(15, 279)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(82, 15)
        Me.Label7.TabIndex = 31
        Me.Label7.Text = "启用状态："
        '
        'lblType
        '
        Me.lblType.AutoSize = True
        Me.lblType.Location = New System.Drawing.Point(104, 228)
        Me.lblType.Name = "lblType"
        Me.lblType.Size = New System.Drawing.Size(97, 15)
        Me.lblType.TabIndex = 30
        Me.lblType.Text = "自定义快捷键"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(16, 228)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(52, 15)
        Me.Label5.TabIndex = 29
        Me.Label5.Text = "类型："
        '
        'ckEnable
        '
        Me.ckEnable.AutoSize = True
        Me.ckEnable.Location = New System.Drawing.Point(107, 279)
        Me.ckEnable.Name = "ckEnable"
        Me.ckEnable.Size = New System.Drawing.Size(59, 19)
        Me.ckEnable.TabIndex = 28
        Me.ckEnable.Text = "启用"
        Me.ckEnable.UseVisualStyleBackColor = True
        '
        'lblFunName
        '
        Me.lblFunName.AutoSize = True
        Me.lblFunName.Location = New System.Drawing.Point(104, 39)
        Me.lblFunName.Name = "lblFunName"
        Me.lblFunName.Size = New System.Drawing.Size(45, 15)
        Me.lblFunName.TabIndex = 27
        Me.lblFunName.Text = "功能1"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.DarkGreen
        Me.Label3.Location = New System.Drawing.Point(46, 154)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(304, 15)
        Me.Label3.TabIndex = 26
        Me.Label3.Text = "支持Esc、Ctrl、Shift、Alt、F1-F12、1-9"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.DarkGreen
        Me.Label6.Location = New System.Drawing.Point(47, 123)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(195, 15)
        Me.Label6.TabIndex = 32
        Me.Label6.Text = "点击键盘即可设定快捷键。 "
        '
        'HotkeyEdit_Form
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(922, 494)
        Me.Controls.Add(Me.GroupEdit)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "HotkeyEdit_Form"
        Me.Text = "快捷键 - 管理"
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.PictureInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupEdit.ResumeLayout(False)
        Me.GroupEdit.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents LvFun As ListView
    Friend WithEvents Label1 As Label
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents ButtonOK As Button
    Friend WithEvents ButtonCancel As Button
    Friend WithEvents tbHotKeyText As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents ButtonAdd As Button
    Friend WithEvents PictureInfo1 As PictureInfo
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents 删除此项ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents 删除全部ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents GroupEdit As GroupBox
    Friend WithEvents Label3 As Label
    Friend WithEvents lblFunName As Label
    Friend WithEvents ckEnable As CheckBox
    Friend WithEvents lblType As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label6 As Label
End Class
