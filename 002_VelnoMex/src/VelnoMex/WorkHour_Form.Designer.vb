Namespace VelnoMex
Partial Class WorkHour_Form
    Inherits Component.MyForm

#Region "控件生成"
    Friend WithEvents PictureInfo2 As Component.PictureInfo
    Friend WithEvents ListView2 As System.Windows.Forms.ListView
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureInfo5 As Component.PictureInfo
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents CtlNum2 As Component.CtlNum
    Friend WithEvents CtlNum3 As Component.CtlNum
    Friend WithEvents CtlNum4 As Component.CtlNum
    Friend WithEvents TR13 As Component.Textbox_rng
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents TR12 As Component.Textbox_rng
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents TR11 As Component.Textbox_rng
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents 删除ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 保存此方案ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ch2 As System.Windows.Forms.CheckBox
    Friend WithEvents PictureInfo7 As Component.PictureInfo
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents PictureInfo8 As Component.PictureInfo
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents ch1 As System.Windows.Forms.CheckBox
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureInfo3 As Component.PictureInfo
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents CtlNum5 As Component.CtlNum
    Friend WithEvents CtlNum10 As Component.CtlNum
    Friend WithEvents CtlNum11 As Component.CtlNum
    Friend WithEvents Textbox_rng4 As Component.Textbox_rng
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Textbox_rng3 As Component.Textbox_rng
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Textbox_rng2 As Component.Textbox_rng
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Button5 As System.Windows.Forms.Button
#End Region

End Class
End Namespace
