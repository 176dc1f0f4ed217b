Namespace VelnoMex
Partial Class Dimension_Form
    Inherits VelnoMex.Component.MyForm

    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents dgCols As DataGridView
    Friend WithEvents Panel1 As Panel
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents Label2 As Label
    Friend WithEvents tnumDJ As Component.TextBox_Num
    Friend WithEvents Label1 As Label
    Friend WithEvents tnumData As Component.TextBox_Num
    Friend WithEvents GroupBox4 As GroupBox
    Friend WithEvents Label6 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents TextBox_Num4 As Component.TextBox_Num
    Friend WithEvents Label9 As Label
    Friend WithEvents TextBox_Num3 As Component.TextBox_Num
    Friend WithEvents Label7 As Label
    Friend WithEvents Textbox_rng2 As Component.Textbox_rng
    Friend WithEvents Panel2 As Panel
    Friend WithEvents picSample As PictureBox
    Friend WithEvents Label5 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Panel5 As Panel
    Friend WithEvents Panel4 As Panel
    Friend WithEvents Panel6 As Panel
    Friend WithEvents Panel7 As Panel
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents ckResetTtl As CheckBox
    Friend WithEvents ckDataTitle As CheckBox
    Friend WithEvents chkTitleData As CheckBox
    Friend WithEvents CheckBox2 As CheckBox
    Friend WithEvents chkR2C As CheckBox
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents TabPage3 As TabPage
    Friend WithEvents GroupBox5 As GroupBox
    Friend WithEvents Label10 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents TextBox_Num1 As Component.TextBox_Num
    Friend WithEvents CheckBox1 As CheckBox
    Friend WithEvents Label12 As Label
    Friend WithEvents TextBox_Num2 As Component.TextBox_Num
    Friend WithEvents Label13 As Label
    Friend WithEvents Textbox_rng1 As Component.Textbox_rng
    Friend WithEvents Textbox_rng3 As Component.Textbox_rng
    Friend WithEvents GroupBox6 As GroupBox
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents Label15 As Label
End Class
End Namespace
