Namespace VelnoMex
Partial Class TextReplace_Form
    Inherits Component.MyForm

    Friend WithEvents cbKeyType As System.Windows.Forms.ComboBox
    Friend WithEvents ckStrType As System.Windows.Forms.CheckBox
    Friend WithEvents rbSub As System.Windows.Forms.RadioButton
    Friend WithEvents rbAll As System.Windows.Forms.RadioButton
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents nb1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents cmbKeyPos As System.Windows.Forms.ComboBox
    Friend WithEvents cmbKeyWord As System.Windows.Forms.ComboBox
    Friend WithEvents btnOkType As System.Windows.Forms.Button
    Friend WithEvents btnExitType As System.Windows.Forms.Button
    Friend WithEvents GroupBox14 As System.Windows.Forms.GroupBox
    Friend WithEvents tbRngFindType As Component.Textbox_rng
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents btnExitPH As System.Windows.Forms.Button
    Friend WithEvents btnOkPH As System.Windows.Forms.Button
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents nbLen As Component.TextBox_Num
    Friend WithEvents nbTail As Component.TextBox_Num
    Friend WithEvents nbHead As Component.TextBox_Num
    Friend WithEvents cmbLen As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtRplStr As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cmbType As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents rbHide As System.Windows.Forms.RadioButton
    Friend WithEvents rbShow As System.Windows.Forms.RadioButton
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Friend WithEvents tbRngPH As Component.Textbox_rng
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents llDeleteCR As System.Windows.Forms.LinkLabel
    Friend WithEvents llFixLineBreaks As System.Windows.Forms.LinkLabel
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents tbRngSpace As Component.Textbox_rng
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents PictureInfo4 As Component.PictureInfo
    Friend WithEvents ckMulBlankMode As System.Windows.Forms.CheckBox
    Friend WithEvents rdNextLineToBlank As System.Windows.Forms.RadioButton
End Class
End Namespace
