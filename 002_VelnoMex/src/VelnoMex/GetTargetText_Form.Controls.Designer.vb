Namespace VelnoMex
Partial Class GetTargetText_Form
    Inherits VelnoMex.Component.MyForm

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtRngFont As Component.Textbox_rng
    Friend WithEvents btnFontClose As System.Windows.Forms.Button
    Friend WithEvents btnFontOk As System.Windows.Forms.Button
    Friend WithEvents PicBoxFont As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents ckFontColor As System.Windows.Forms.CheckBox
    Friend WithEvents ckFontName As System.Windows.Forms.CheckBox
    Friend WithEvents ckItalic As System.Windows.Forms.CheckBox
    Friend WithEvents ckBold As System.Windows.Forms.CheckBox
    Friend WithEvents ckXia As System.Windows.Forms.CheckBox
    Friend WithEvents ckShang As System.Windows.Forms.CheckBox
    Friend WithEvents ckStrigt As System.Windows.Forms.CheckBox
    Friend WithEvents ckFontSize As System.Windows.Forms.CheckBox
    Friend WithEvents lblC1 As System.Windows.Forms.Label
    Friend WithEvents cmbFontFamily As System.Windows.Forms.ComboBox
    Friend WithEvents nbFontSize As System.Windows.Forms.NumericUpDown
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmbXia As System.Windows.Forms.ComboBox
    Friend WithEvents cmbShang As System.Windows.Forms.ComboBox
    Friend WithEvents cmbStrigt As System.Windows.Forms.ComboBox
    Friend WithEvents cmbItalic As System.Windows.Forms.ComboBox
    Friend WithEvents cmbBold As System.Windows.Forms.ComboBox
    Friend WithEvents PanelColor As System.Windows.Forms.Panel
    Friend WithEvents ckOtherColor As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbSepor4 As System.Windows.Forms.ComboBox
    Friend WithEvents tabMain As System.Windows.Forms.TabControl
    Friend WithEvents tpType As System.Windows.Forms.TabPage
    Friend WithEvents tpFont As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents txtTypeRng As Component.Textbox_rng
    Friend WithEvents btnTypeClose As System.Windows.Forms.Button
    Friend WithEvents btnTypeOk As System.Windows.Forms.Button
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbDir1 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbType1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents nb1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents tpType1 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbTypeS1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label

End Class
End Namespace
