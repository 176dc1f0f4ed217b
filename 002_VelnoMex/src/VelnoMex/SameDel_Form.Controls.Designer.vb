Namespace VelnoMex
Partial Class SameDel_Form
    Inherits VelnoMex.Component.MyForm

    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents Button2 As Button
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents Textbox_rng1 As VelnoMex.Component.Textbox_rng
    Friend WithEvents Button1 As Button
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents CheckBox1 As CheckBox
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents CheckBox2 As CheckBox
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents Textbox_rng2 As VelnoMex.Component.Textbox_rng
    Friend WithEvents Button3 As Button
    Friend WithEvents GroupBox4 As GroupBox
    Friend WithEvents Button4 As Button
    Friend WithEvents GroupBox5 As GroupBox
    Friend WithEvents CheckedListBox1 As CheckedListBox
    Friend WithEvents GroupBox6 As GroupBox
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents TabPage3 As TabPage
    Friend WithEvents TabPage4 As TabPage
    Friend WithEvents CheckBox3 As CheckBox
    Friend WithEvents GroupBox7 As GroupBox
    Friend WithEvents Textbox_rng3 As VelnoMex.Component.Textbox_rng
    Friend WithEvents Button5 As Button
    Friend WithEvents GroupBox8 As GroupBox
    Friend WithEvents Button6 As Button
    Friend WithEvents CheckBox4 As CheckBox
    Friend WithEvents GroupBox9 As GroupBox
    Friend WithEvents Textbox_rng4 As VelnoMex.Component.Textbox_rng
    Friend WithEvents Button7 As Button
    Friend WithEvents GroupBox10 As GroupBox
    Friend WithEvents Button8 As Button
    Friend WithEvents CheckBox5 As CheckBox
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents 全部选中ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents 全部不选中ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TabPage5 As TabPage
    Friend WithEvents GroupBox11 As GroupBox
    Friend WithEvents Textbox_rng5 As VelnoMex.Component.Textbox_rng
    Friend WithEvents Button9 As Button
    Friend WithEvents GroupBox12 As GroupBox
    Friend WithEvents Button10 As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents TextBox4 As TextBox
End Class
End Namespace
