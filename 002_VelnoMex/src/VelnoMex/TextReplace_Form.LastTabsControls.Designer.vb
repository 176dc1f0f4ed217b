Namespace VelnoMex
Partial Class TextReplace_Form
    Inherits VelnoMex.Component.MyForm

    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents TsAllSelectMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TsAllClearMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TsCovertMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents TsCurMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents pSample As System.Windows.Forms.Panel
    Friend WithEvents RtBox2 As System.Windows.Forms.RichTextBox
    Friend WithEvents RtBox1 As System.Windows.Forms.RichTextBox
    Friend WithEvents btnSample As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents HelpButtonB1 As VelnoMex.Component.HelpButtonB
    Friend WithEvents TabPage7 As System.Windows.Forms.TabPage
    Friend WithEvents btnOKTF As System.Windows.Forms.Button
    Friend WithEvents btnExitTF As System.Windows.Forms.Button
    Friend WithEvents GroupBox18 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbTxtKey As System.Windows.Forms.ComboBox
    Friend WithEvents rbTxtReg As System.Windows.Forms.RadioButton
    Friend WithEvents rbTxtKey As System.Windows.Forms.RadioButton
    Friend WithEvents tbReg As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox19 As System.Windows.Forms.GroupBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents tbWS As VelnoMex.Component.TextBox_Sheet
    Friend WithEvents GroupBox20 As System.Windows.Forms.GroupBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents cmbTxtReplace As System.Windows.Forms.ComboBox
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents btnOkRE As System.Windows.Forms.Button
    Friend WithEvents btnExitRE As System.Windows.Forms.Button
    Friend WithEvents GroupBox15 As System.Windows.Forms.GroupBox
    Friend WithEvents tbRE As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents GroupBox16 As System.Windows.Forms.GroupBox
    Friend WithEvents tbRngFindRE As VelnoMex.Component.Textbox_rng
    Friend WithEvents GroupBox17 As System.Windows.Forms.GroupBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents cmbArea1 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbReplaceRE As System.Windows.Forms.ComboBox
    Friend WithEvents tbRngReplaceRE As VelnoMex.Component.Textbox_rng
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox12 As System.Windows.Forms.GroupBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents cmbArea As System.Windows.Forms.ComboBox
    Friend WithEvents cmbReplace As System.Windows.Forms.ComboBox
    Friend WithEvents txtRngReplace As VelnoMex.Component.Textbox_rng
    Friend WithEvents GroupBox13 As System.Windows.Forms.GroupBox
End Class
End Namespace
