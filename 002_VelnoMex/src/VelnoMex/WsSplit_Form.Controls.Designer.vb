Namespace VelnoMex
Partial Class WsSplit_Form
    Inherits VelnoMex.Component.MyForm

    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents Button2 As Button
    Friend WithEvents Button1 As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents PictureInfo1 As Component.PictureInfo
    Friend WithEvents Label4 As Label
    Friend WithEvents CmbFields As ComboBox
    Friend WithEvents GroupBox4 As GroupBox
    Friend WithEvents ckSavetoWb As CheckBox
    Friend WithEvents Label5 As Label
    Friend WithEvents nb1 As NumericUpDown
    Friend WithEvents nb2 As NumericUpDown
    Friend WithEvents Label7 As Label
    Friend WithEvents PictureInfo2 As Component.PictureInfo
    Friend WithEvents LineControl1 As Component.LineControl
    Friend WithEvents ckNote1 As CheckBox
    Friend WithEvents ckFormula1 As CheckBox
    Friend WithEvents ckFmt1 As CheckBox
    Friend WithEvents Panel1 As Panel
    Friend WithEvents CmbFileFormat As ComboBox
    Friend WithEvents btnFolder As Button
    Friend WithEvents tbFixedName As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents nbLines As NumericUpDown
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents CmbFields2 As ComboBox
    Friend WithEvents lkAddField As LinkLabel
    Friend WithEvents StatusStrip1 As StatusStrip
    Friend WithEvents lblState As ToolStripStatusLabel
    Friend WithEvents ProgressBar1 As ToolStripProgressBar
    Friend WithEvents TBFolder As TextBox
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents PanelByKey As Panel
    Friend WithEvents Label8 As Label
    Friend WithEvents PanelByRows As Panel
    Friend WithEvents Label9 As Label
    Friend WithEvents GroupBox5 As GroupBox
    Friend WithEvents Label10 As Label
    Friend WithEvents PictureInfo3 As Component.PictureInfo
    Friend WithEvents NumericUpDown1 As NumericUpDown
    Friend WithEvents NumericUpDown2 As NumericUpDown
End Class
End Namespace
