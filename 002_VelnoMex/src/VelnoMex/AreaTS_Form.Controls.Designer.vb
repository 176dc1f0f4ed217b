Namespace VelnoMex
Partial Class AreaTS_Form
    Inherits VelnoMex.Component.MyForm

    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents g2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnCancel1 As System.Windows.Forms.Button
    Friend WithEvents btnOK1 As System.Windows.Forms.Button
    Friend WithEvents tbRngArea1 As VelnoMex.Component.Textbox_rng
    Friend WithEvents numFix As VelnoMex.Component.TextBox_Num
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents tbRngArea2 As VelnoMex.Component.Textbox_rng
    Friend WithEvents btnCancel2 As System.Windows.Forms.Button
    Friend WithEvents btnOK2 As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents tbRngArea3 As VelnoMex.Component.Textbox_rng
    Friend WithEvents btnCancel3 As System.Windows.Forms.Button
    Friend WithEvents btnOK3 As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents rbColRow2 As System.Windows.Forms.RadioButton
    Friend WithEvents rbRowCol2 As System.Windows.Forms.RadioButton
    Friend WithEvents rbColRow3 As System.Windows.Forms.RadioButton
    Friend WithEvents rbRowCol3 As System.Windows.Forms.RadioButton
    Friend WithEvents rbNum As System.Windows.Forms.RadioButton
    Friend WithEvents rbBlank As System.Windows.Forms.RadioButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ckIgoreBlank1 As System.Windows.Forms.CheckBox
    Friend WithEvents cbKey As System.Windows.Forms.ComboBox
    Friend WithEvents txtKey As System.Windows.Forms.TextBox
    Friend WithEvents rbKey As System.Windows.Forms.RadioButton
    Friend WithEvents ckIgoreBlank2 As System.Windows.Forms.CheckBox
    Friend WithEvents ckIgoreBlank3 As System.Windows.Forms.CheckBox
    Friend WithEvents rbTxtLen As System.Windows.Forms.RadioButton
    Friend WithEvents cbNumType As System.Windows.Forms.ComboBox
    Friend WithEvents cbTxtType As System.Windows.Forms.ComboBox
    Friend WithEvents lblType As System.Windows.Forms.Label
    Friend WithEvents numNo As System.Windows.Forms.NumericUpDown
    Friend WithEvents rbKeyType As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
End Class
End Namespace
