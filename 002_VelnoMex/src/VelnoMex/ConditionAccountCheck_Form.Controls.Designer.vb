Namespace VelnoMex
Partial Class ConditionAccountCheck_Form
    Inherits Component.MyForm

    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents Label2 As Label
    Friend WithEvents TextboxRngExist3 As Component.Textbox_rng
    Friend WithEvents Label1 As Label
    Friend WithEvents TextboxRngExist4 As Component.Textbox_rng
    Friend WithEvents Button7_1 As Button
    Friend WithEvents BtAccountCheck_1 As Button
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents LinkLabel2 As LinkLabel
    Friend WithEvents LinkLabel1 As LinkLabel
    Friend WithEvents lbl_r4 As Label
    Friend WithEvents lbl_r3 As Label
    Friend WithEvents LinkLabel4 As LinkLabel
    Friend WithEvents LinkLabel3 As LinkLabel
    Friend WithEvents Panel1 As Panel
    Friend WithEvents GroupBox4 As GroupBox
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents Label3 As Label
    Friend WithEvents TNGroup_1 As Component.TextBox_Num
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents Label4 As Label
    Friend WithEvents TNDecimal_1 As Component.TextBox_Num
    Friend WithEvents PictureInfo1 As Component.PictureInfo
    Friend WithEvents Label13 As Label
    Friend WithEvents GroupBox10 As GroupBox
    Friend WithEvents Label18 As Label
    Friend WithEvents NB2 As NumericUpDown
    Friend WithEvents Label17 As Label
    Friend WithEvents NB1 As NumericUpDown
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents RadioButton2 As RadioButton
    Friend WithEvents RadioButton1 As RadioButton
    Friend WithEvents StatusStrip1 As StatusStrip
    Friend WithEvents LbStatus As ToolStripStatusLabel
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents PictureInfo2 As Component.PictureInfo
    Friend WithEvents Label7 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents TNDecimal As Component.TextBox_Num
    Friend WithEvents Label9 As Label
    Friend WithEvents TNGroup As Component.TextBox_Num
    Friend WithEvents GroupBox5 As GroupBox
    Friend WithEvents TextboxRngExist1 As Component.Textbox_rng
    Friend WithEvents Label12 As Label
End Class
End Namespace
