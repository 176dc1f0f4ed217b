Namespace VelnoMex
Partial Class MatchOneCol_Form
    Inherits VelnoMex.Component.MyForm

    Friend WithEvents tabSingleFind As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents ckMulResult As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureInfo1 As VelnoMex.Component.PictureInfo
    Friend WithEvents CtlNum1 As VelnoMex.Component.CtlNum
    Friend WithEvents CtlNum4 As VelnoMex.Component.CtlNum
    Friend WithEvents CtlNum3 As VelnoMex.Component.CtlNum
    Friend WithEvents CtlNum2 As VelnoMex.Component.CtlNum
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtRngData As VelnoMex.Component.Textbox_rng
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtRngRlt As VelnoMex.Component.Textbox_rng
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents txtRngCondSource As VelnoMex.Component.Textbox_rng
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtRngCondDes As VelnoMex.Component.Textbox_rng
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureInfo4 As VelnoMex.Component.PictureInfo
    Friend WithEvents PictureInfo3 As VelnoMex.Component.PictureInfo
    Friend WithEvents PictureInfo2 As VelnoMex.Component.PictureInfo
    Friend WithEvents ckFormula As System.Windows.Forms.CheckBox
    Friend WithEvents cmbMulResultDir As System.Windows.Forms.ComboBox
    Friend WithEvents cmbFormula As System.Windows.Forms.ComboBox
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents cmbMulResultDir1 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbFormula1 As System.Windows.Forms.ComboBox
    Friend WithEvents ckFormula1 As System.Windows.Forms.CheckBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents PictureInfo5 As VelnoMex.Component.PictureInfo
    Friend WithEvents PictureInfo6 As VelnoMex.Component.PictureInfo
    Friend WithEvents PictureInfo7 As VelnoMex.Component.PictureInfo
    Friend WithEvents PictureInfo8 As VelnoMex.Component.PictureInfo
    Friend WithEvents CtlNum5 As VelnoMex.Component.CtlNum
    Friend WithEvents CtlNum6 As VelnoMex.Component.CtlNum
    Friend WithEvents CtlNum7 As VelnoMex.Component.CtlNum
    Friend WithEvents CtlNum8 As VelnoMex.Component.CtlNum
    Friend WithEvents Label5 As System.Windows.Forms.Label
End Class
End Namespace
