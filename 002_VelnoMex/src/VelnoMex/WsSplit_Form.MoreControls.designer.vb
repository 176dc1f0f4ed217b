Namespace VelnoMex
Partial Class WsSplit_Form
    Inherits Component.MyForm

    Friend WithEvents Label11 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents PictureInfo4 As Component.PictureInfo
    Friend WithEvents Label13 As Label
    Friend WithEvents GroupBox6 As GroupBox
    Friend WithEvents LineControl2 As Component.LineControl
    Friend WithEvents ckNote2 As CheckBox
    Friend WithEvents ckFormula2 As CheckBox
    Friend WithEvents ckFmt2 As CheckBox
    Friend WithEvents Button3 As Button
    Friend WithEvents GroupBox7 As GroupBox
    Friend WithEvents Label15 As Label
    Friend WithEvents TBFixedName2 As TextBox
    Friend WithEvents Panel3 As Panel
    Friend WithEvents BtnSelectFolder As Button
    Friend WithEvents TBFolder2 As TextBox
    Friend WithEvents cmbExt As ComboBox

    Friend WithEvents Label16 As Label
    Friend WithEvents ckSaveToWb2 As CheckBox
    Friend WithEvents Button5 As Button
    Friend WithEvents TabPage3 As TabPage
    Friend WithEvents GroupBox8 As GroupBox
    Friend WithEvents Label14 As Label
    Friend WithEvents PictureInfo5 As Component.PictureInfo
    Friend WithEvents nbTitle3 As NumericUpDown
    Friend WithEvents nbEnd3 As NumericUpDown
    Friend WithEvents Label17 As Label
    Friend WithEvents Label18 As Label
    Friend WithEvents PictureInfo6 As Component.PictureInfo
    Friend WithEvents Label19 As Label
    Friend WithEvents GroupBox9 As GroupBox
    Friend WithEvents LineControl3 As Component.LineControl
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Label20 As Label
    Friend WithEvents nbLines3 As NumericUpDown
    Friend WithEvents Label21 As Label
    Friend WithEvents ckNote3 As CheckBox
    Friend WithEvents ckFormula3 As CheckBox
    Friend WithEvents ckFmt3 As CheckBox
    Friend WithEvents Button4 As Button
    Friend WithEvents GroupBox10 As GroupBox
    Friend WithEvents Label22 As Label
    Friend WithEvents TBFixedName3 As TextBox
    Friend WithEvents Panel4 As Panel
    Friend WithEvents BtnSelectFolder3 As Button
    Friend WithEvents TBFolder3 As TextBox
    Friend WithEvents cmbExt3 As ComboBox
    Friend WithEvents Label23 As Label
    Friend WithEvents ckSaveToWb3 As CheckBox
End Class
End Namespace
