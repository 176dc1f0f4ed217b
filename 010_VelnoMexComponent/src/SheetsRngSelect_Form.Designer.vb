<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SheetsRngSelect_Form
    Inherits System.Windows.Forms.Form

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
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.btnProc = New System.Windows.Forms.Button()
        Me.tbRng = New System.Windows.Forms.TextBox()
        Me.rdSelected = New System.Windows.Forms.RadioButton()
        Me.rdAll = New System.Windows.Forms.RadioButton()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.sheetsSelectRngs1 = New VelnoMex.Component.SheetsSelect()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnExit)
        Me.Panel1.Controls.Add(Me.btnProc)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 460)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(320, 55)
        Me.Panel1.TabIndex = 1
        '
        'btnExit
        '
        Me.btnExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExit.Location = New System.Drawing.Point(233, 7)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(75, 33)
        Me.btnExit.TabIndex = 1
        Me.btnExit.Text = "放弃"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'btnProc
        '
        Me.btnProc.Location = New System.Drawing.Point(11, 7)
        Me.btnProc.Name = "btnProc"
        Me.btnProc.Size = New System.Drawing.Size(75, 33)
        Me.btnProc.TabIndex = 0
        Me.btnProc.Text = "确定"
        Me.btnProc.UseVisualStyleBackColor = True
        '
        'tbRng
        '
        Me.tbRng.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.tbRng.Location = New System.Drawing.Point(226, 423)
        Me.tbRng.Name = "tbRng"
        Me.tbRng.Size = New System.Drawing.Size(80, 25)
        Me.tbRng.TabIndex = 60
        Me.tbRng.Text = "A1:F9"
        Me.ToolTip1.SetToolTip(Me.tbRng, "清输入表和区域，区域将被自动转为大写")
        '
        'rdSelected
        '
        Me.rdSelected.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.rdSelected.AutoSize = True
        Me.rdSelected.Location = New System.Drawing.Point(119, 427)
        Me.rdSelected.Name = "rdSelected"
        Me.rdSelected.Size = New System.Drawing.Size(103, 19)
        Me.rdSelected.TabIndex = 59
        Me.rdSelected.Text = "选择下列区域"
        Me.rdSelected.UseVisualStyleBackColor = True
        '
        'rdAll
        '
        Me.rdAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.rdAll.AutoSize = True
        Me.rdAll.Checked = True
        Me.rdAll.Location = New System.Drawing.Point(8, 427)
        Me.rdAll.Name = "rdAll"
        Me.rdAll.Size = New System.Drawing.Size(88, 19)
        Me.rdAll.TabIndex = 58
        Me.rdAll.TabStop = True
        Me.rdAll.Text = "选择所有表"
        Me.ToolTip1.SetToolTip(Me.rdAll, "选择工作簿内所有的工作表（表结构要一致，如模型汇总）")
        Me.rdAll.UseVisualStyleBackColor = True
        '
        'sheetsSelectRngs1
        '
        Me.sheetsSelectRngs1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.sheetsSelectRngs1.Location = New System.Drawing.Point(0, 0)
        Me.sheetsSelectRngs1.Margin = New System.Windows.Forms.Padding(4)
        Me.sheetsSelectRngs1.Name = "sheetsSelectRngs1"
        Me.sheetsSelectRngs1.Size = New System.Drawing.Size(320, 402)
        Me.sheetsSelectRngs1.TabIndex = 61
        '
        'SheetsRngSelect_Form
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(320, 515)
        Me.Controls.Add(Me.sheetsSelectRngs1)
        Me.Controls.Add(Me.tbRng)
        Me.Controls.Add(Me.rdSelected)
        Me.Controls.Add(Me.rdAll)
        Me.Controls.Add(Me.Panel1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SheetsRngSelect_Form"
        Me.ShowInTaskbar = False
        Me.Text = "请选择工作表及区域"
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As Panel
    Friend WithEvents btnExit As Button
    Friend WithEvents btnProc As Button
    Friend WithEvents tbRng As TextBox
    Friend WithEvents rdSelected As RadioButton
    Friend WithEvents rdAll As RadioButton
    Friend WithEvents sheetsSelectRngs1 As SheetsSelect
    Friend WithEvents ToolTip1 As ToolTip
End Class
