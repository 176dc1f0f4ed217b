Namespace VelnoMex
Partial Class GetTargetText_Form
    Inherits VelnoMex.Component.MyForm

    Friend WithEvents nbS1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents rdS1 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents txtRngType2 As VelnoMex.Component.Textbox_rng
    Friend WithEvents btnTypeClose2 As System.Windows.Forms.Button
    Friend WithEvents btnTypeOk1 As System.Windows.Forms.Button
    Friend WithEvents ckSign12 As System.Windows.Forms.CheckBox
    Friend WithEvents cmbSign1 As System.Windows.Forms.ComboBox
    Friend WithEvents ckSign11 As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents PictureInfo1 As VelnoMex.Component.PictureInfo
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents PictureInfo2 As VelnoMex.Component.PictureInfo
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents ckSign22 As System.Windows.Forms.CheckBox
    Friend WithEvents cmbSign2 As System.Windows.Forms.ComboBox
    Friend WithEvents ckSign21 As System.Windows.Forms.CheckBox
    Friend WithEvents ckEnd2 As System.Windows.Forms.CheckBox
    Friend WithEvents ckPre2 As System.Windows.Forms.CheckBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents cmbDirS1 As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbDirE2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cmbTypeE2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents nbE2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents rdE2 As System.Windows.Forms.RadioButton
    Friend WithEvents cmbDirE1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents cmbTypeE1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents nbE1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents rdE1 As System.Windows.Forms.RadioButton
    Friend WithEvents cmbDirS2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmbTypeS2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents nbS2 As System.Windows.Forms.NumericUpDown
End Class
End Namespace
