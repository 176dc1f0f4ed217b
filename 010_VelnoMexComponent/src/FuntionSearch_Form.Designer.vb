<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FuntionSearch_Form
    Inherits MyForm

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FuntionSearch_Form))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.ListView2 = New System.Windows.Forms.ListView()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.执行ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.快捷键ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.帮助文档ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PictureInfo1 = New VelnoMex.Component.PictureInfo()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ContextMenuStrip1.SuspendLayout()
        CType(Me.PictureInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(16, 25)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(52, 15)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "功能名称"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(65, 20)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(502, 25)
        Me.TextBox1.TabIndex = 1
        '
        'ListView1
        '
        Me.ListView1.HideSelection = False
        Me.ListView1.Location = New System.Drawing.Point(19, 61)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(161, 567)
        Me.ListView1.TabIndex = 3
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'ListView2
        '
        Me.ListView2.ContextMenuStrip = Me.ContextMenuStrip1
        Me.ListView2.HideSelection = False
        Me.ListView2.Location = New System.Drawing.Point(186, 61)
        Me.ListView2.Name = "ListView2"
        Me.ListView2.Size = New System.Drawing.Size(835, 567)
        Me.ListView2.TabIndex = 21
        Me.ListView2.UseCompatibleStateImageBehavior = False
        Me.ListView2.View = System.Windows.Forms.View.Details
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.执行ToolStripMenuItem, Me.ToolStripSeparator1, Me.快捷键ToolStripMenuItem, Me.帮助文档ToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(215, 116)
        '
        '执行ToolStripMenuItem
        '
        Me.执行ToolStripMenuItem.Image = Global.VelnoMex.Component.My.Resources.Resources.应用
        Me.执行ToolStripMenuItem.Name = "执行ToolStripMenuItem"
        Me.执行ToolStripMenuItem.Size = New System.Drawing.Size(214, 26)
        Me.执行ToolStripMenuItem.Text = "执行"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(211, 6)
        '
        '快捷键ToolStripMenuItem
        '
        Me.快捷键ToolStripMenuItem.Name = "快捷键ToolStripMenuItem"
        Me.快捷键ToolStripMenuItem.Size = New System.Drawing.Size(214, 26)
        Me.快捷键ToolStripMenuItem.Text = "设置快捷键"
        '
        '帮助文档ToolStripMenuItem
        '
        Me.帮助文档ToolStripMenuItem.Name = "帮助文档ToolStripMenuItem"
        Me.帮助文档ToolStripMenuItem.Size = New System.Drawing.Size(214, 26)
        Me.帮助文档ToolStripMenuItem.Text = "帮助文档"
        '
        'PictureInfo1
        '
        Me.PictureInfo1.Image = CType(resources.GetObject("PictureInfo1.Image"), System.Drawing.Image)
        Me.PictureInfo1.Location = New System.Drawing.Point(593, 23)
        Me.PictureInfo1.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureInfo1.Name = "PictureInfo1"
        Me.PictureInfo1.Size = New System.Drawing.Size(23, 19)
        Me.PictureInfo1.TabIndex = 19
        Me.PictureInfo1.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Green
        Me.Label2.Location = New System.Drawing.Point(613, 25)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(322, 15)
        Me.Label2.TabIndex = 20
        Me.Label2.Text = "Tips : 鼠标放到控件上按F1获取帮助,双击即可执行该功能!"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "文件夹.png")
        Me.ImageList1.Images.SetKeyName(1, "文档.png")
        Me.ImageList1.Images.SetKeyName(2, "应用.png")
        Me.ImageList1.Images.SetKeyName(3, "蓝色文件夹.png")
        Me.ImageList1.Images.SetKeyName(4, "垃圾车.ico")
        '
        'FuntionSearch_Form
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1038, 638)
        Me.Controls.Add(Me.ListView2)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.PictureInfo1)
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
        Me.Name = "FuntionSearch_Form"
        Me.Text = "功能检索"
        Me.ContextMenuStrip1.ResumeLayout(False)
        CType(Me.PictureInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents ListView1 As ListView
    Friend WithEvents ListView2 As ListView
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents 帮助文档ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents 快捷键ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PictureInfo1 As PictureInfo
    Friend WithEvents Label2 As Label
    Friend WithEvents 执行ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents ImageList1 As ImageList
End Class
