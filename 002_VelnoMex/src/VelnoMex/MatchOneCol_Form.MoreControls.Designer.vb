Namespace VelnoMex
Partial Class MatchOneCol_Form
    Inherits VelnoMex.Component.MyForm

    Friend WithEvents txtRngData1 As Component.Textbox_rng
    Friend WithEvents Label6 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents txtRngRlt1 As Component.Textbox_rng
    Friend WithEvents Label14 As Label
    Friend WithEvents txtRngCondSource1 As Component.Textbox_rng
    Friend WithEvents Label15 As Label
    Friend WithEvents txtRngCondDes1 As Component.Textbox_rng
    Friend WithEvents Label16 As Label
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents PictureBox31 As PictureBox
    Friend WithEvents ckMulResult1 As CheckBox
    Friend WithEvents CheckBox5 As CheckBox
    Friend WithEvents btnOk1 As Button
    Friend WithEvents btnClose1 As Button
    Friend WithEvents TabPage3 As TabPage
    Friend WithEvents GroupBox6 As GroupBox
    Friend WithEvents PictureBox32 As PictureBox
    Friend WithEvents CheckBox9 As CheckBox
    Friend WithEvents btnOk2 As Button
    Friend WithEvents btnClose2 As Button
    Friend WithEvents cmbMulResultDir2 As ComboBox
    Friend WithEvents cmbFormula2 As ComboBox
    Friend WithEvents ckFormula2 As CheckBox
    Friend WithEvents ckMulResult2 As CheckBox
    Friend WithEvents GroupBox5 As GroupBox
    Friend WithEvents PictureInfo9 As Component.PictureInfo
    Friend WithEvents PictureInfo10 As Component.PictureInfo
    Friend WithEvents PictureInfo11 As Component.PictureInfo
    Friend WithEvents PictureInfo12 As Component.PictureInfo
    Friend WithEvents CtlNum9 As Component.CtlNum
    Friend WithEvents CtlNum10 As Component.CtlNum
    Friend WithEvents CtlNum11 As Component.CtlNum
    Friend WithEvents CtlNum12 As Component.CtlNum
    Friend WithEvents Label18 As Label
    Friend WithEvents txtRngData2 As Component.Textbox_rng
    Friend WithEvents Label19 As Label
    Friend WithEvents Label20 As Label
    Friend WithEvents Label21 As Label
    Friend WithEvents Label22 As Label
    Friend WithEvents txtRngRlt2 As Component.Textbox_rng
End Class
End Namespace
