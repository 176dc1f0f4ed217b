<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SheetsSelectForm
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
        Me.SheetsSelect1 = New VelnoMex.Component.SheetsSelect()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.btnProc = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'SheetsSelect1
        '
        Me.SheetsSelect1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SheetsSelect1.Location = New System.Drawing.Point(0, 0)
        Me.SheetsSelect1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.SheetsSelect1.Name = "SheetsSelect1"
        Me.SheetsSelect1.Size = New System.Drawing.Size(271, 393)
        Me.SheetsSelect1.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnExit)
        Me.Panel1.Controls.Add(Me.btnProc)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 393)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(271, 55)
        Me.Panel1.TabIndex = 1
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(184, 7)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(75, 33)
        Me.btnExit.TabIndex = 1
        Me.btnExit.Text = "取消"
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
        'SheetsSelectForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(271, 448)
        Me.Controls.Add(Me.SheetsSelect1)
        Me.Controls.Add(Me.Panel1)
        Me.MaximizeBox = False
        Me.Name = "SheetsSelectForm"
        Me.Text = "选择工作表"
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents SheetsSelect1 As SheetsSelect
    Friend WithEvents Panel1 As Panel
    Friend WithEvents btnExit As Button
    Friend WithEvents btnProc As Button
End Class
