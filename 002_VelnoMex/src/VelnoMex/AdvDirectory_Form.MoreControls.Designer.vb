Namespace VelnoMex
Partial Class AdvDirectory_Form
    Inherits VelnoMex.Component.MyForm

    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents rdbtnRow As System.Windows.Forms.RadioButton
    Friend WithEvents rdbtnCol As System.Windows.Forms.RadioButton
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents PictureInfo3 As VelnoMex.Component.PictureInfo
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents PictureInfo5 As VelnoMex.Component.PictureInfo
    Friend WithEvents CtlNum1 As VelnoMex.Component.CtlNum
    Friend WithEvents CtlNum11 As VelnoMex.Component.CtlNum
    Friend WithEvents PictureInfo6 As VelnoMex.Component.PictureInfo
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents CtlNum3 As VelnoMex.Component.CtlNum
    Friend WithEvents CtlNum2 As VelnoMex.Component.CtlNum
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents GroupBox12 As System.Windows.Forms.GroupBox
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents TextBox_SheetsNew1 As VelnoMex.Component.TextBox_Sheets
    Friend WithEvents PictureInfo7 As VelnoMex.Component.PictureInfo
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents GroupBox13 As System.Windows.Forms.GroupBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents cbDelInvaild As System.Windows.Forms.CheckBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents PictureInfo8 As VelnoMex.Component.PictureInfo
    Friend WithEvents GroupBox14 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureInfo9 As VelnoMex.Component.PictureInfo
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Textbox_rng1 As VelnoMex.Component.Textbox_rng
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents CtlNum6 As VelnoMex.Component.CtlNum
    Friend WithEvents Textbox_rng6 As VelnoMex.Component.Textbox_rng
    Friend WithEvents targetText As VelnoMex.Component.Textbox_rng
    Friend WithEvents sourceText As VelnoMex.Component.Textbox_rng
    Friend WithEvents Textbox_rng5 As VelnoMex.Component.Textbox_rng
    Friend WithEvents Textbox_rng3 As VelnoMex.Component.Textbox_rng
    Friend WithEvents Textbox_rng2 As VelnoMex.Component.Textbox_rng
    Friend WithEvents CtlNum4 As VelnoMex.Component.CtlNum
    Friend WithEvents Textbox_rng4 As VelnoMex.Component.Textbox_rng
    Friend WithEvents CtlNum5 As VelnoMex.Component.CtlNum
    Friend WithEvents GroupBox15 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
End Class
End Namespace
