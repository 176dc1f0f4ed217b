Namespace VelnoMex
Partial Class MatchCols_Form
    Inherits VelnoMex.Component.MyForm

    Friend WithEvents tabMultiFind As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents CtlNum4 As VelnoMex.Component.CtlNum
    Friend WithEvents CtlNum3 As VelnoMex.Component.CtlNum
    Friend WithEvents lvConds As System.Windows.Forms.ListView
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents CtlNum2 As VelnoMex.Component.CtlNum
    Friend WithEvents CtlNum1 As VelnoMex.Component.CtlNum
    Friend WithEvents txtCondRng1 As VelnoMex.Component.Textbox_rng
    Friend WithEvents BtnAddConditon As System.Windows.Forms.Button
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents txtCondSourceRng1 As VelnoMex.Component.Textbox_rng
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txtDataRng1 As VelnoMex.Component.Textbox_rng
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents txtRltRng1 As VelnoMex.Component.Textbox_rng
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents btnClose1 As System.Windows.Forms.Button
    Friend WithEvents btnOk1 As System.Windows.Forms.Button
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents ConMenuStripConds As ContextMenuStrip
    Friend WithEvents delMenuItem As ToolStripMenuItem
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents PictureInfo2 As VelnoMex.Component.PictureInfo
    Friend WithEvents PictureInfo1 As VelnoMex.Component.PictureInfo
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents CtlNum6 As Component.CtlNum
    Friend WithEvents CtlNum5 As Component.CtlNum
    Friend WithEvents CtlNum7 As Component.CtlNum
    Friend WithEvents CtlNum8 As Component.CtlNum
    Friend WithEvents CtlNum9 As Component.CtlNum
    Friend WithEvents CtlNum10 As Component.CtlNum
    Friend WithEvents Label27 As Label
    Friend WithEvents Label28 As Label
    Friend WithEvents Label29 As Label
    Friend WithEvents Label30 As Label
    Friend WithEvents tbRngRowCondArea As Component.Textbox_rng
    Friend WithEvents Label31 As Label
End Class
End Namespace
