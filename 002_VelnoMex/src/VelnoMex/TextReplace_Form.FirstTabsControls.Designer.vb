Namespace VelnoMex
Partial Class TextReplace_Form
    Inherits VelnoMex.Component.MyForm

    Friend WithEvents rdBlankToNextLine As RadioButton
    Friend WithEvents btnExitSpace As Button
    Friend WithEvents btnOkSpace As Button
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents GroupBox5 As GroupBox
    Friend WithEvents tbRngSpecial As Component.Textbox_rng
    Friend WithEvents GroupBox6 As GroupBox
    Friend WithEvents GroupBox22 As GroupBox
    Friend WithEvents lblCount2 As Label
    Friend WithEvents ToolStrip2 As ToolStrip
    Friend WithEvents ToolStripDropDownButton2 As ToolStripDropDownButton
    Friend WithEvents ToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents ToolStripMenuItem4 As ToolStripMenuItem
    Friend WithEvents rtbReplaceText As RichTextBox
    Friend WithEvents rbRLf As RadioButton
    Friend WithEvents rbROther As RadioButton
    Friend WithEvents GroupBox21 As GroupBox
    Friend WithEvents lblCount1 As Label
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents ToolStripDropDownButton1 As ToolStripDropDownButton
    Friend WithEvents TsEnterCharMenuItem As ToolStripMenuItem
    Friend WithEvents TsAsteriskMenuItem As ToolStripMenuItem
    Friend WithEvents TsTildeMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents TsCharMenuItem As ToolStripMenuItem
    Friend WithEvents rtbTargetText As RichTextBox
    Friend WithEvents rbTStar As RadioButton
    Friend WithEvents rbTWave As RadioButton
    Friend WithEvents rbTLf As RadioButton
    Friend WithEvents rbTOther As RadioButton
    Friend WithEvents Label3 As Label
    Friend WithEvents PictureInfo3 As Component.PictureInfo
    Friend WithEvents btnExitSpecial As Button
    Friend WithEvents btnOkSpecial As Button
    Friend WithEvents miniToolStrip As ToolStrip
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents tbRngCustom As Component.Textbox_rng
    Friend WithEvents GroupBox4 As GroupBox
    Friend WithEvents dgReplace As DataGridView
    Friend WithEvents btnClear As Button
End Class
End Namespace
