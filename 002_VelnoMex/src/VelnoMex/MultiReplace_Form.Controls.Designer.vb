Namespace VelnoMex
Partial Class MultiReplace_Form
    Inherits Component.MyForm

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rdSpecifiedWb As System.Windows.Forms.RadioButton
    Friend WithEvents rdSpecifiedWs As System.Windows.Forms.RadioButton
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnCreateConfig As System.Windows.Forms.Button
    Friend WithEvents tbWbWsName As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsAddFileMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsDelSelectMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsDelAllMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PictureInfo1 As Component.PictureInfo
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ckReplaceOnce As System.Windows.Forms.CheckBox
    Friend WithEvents ckTagColor As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents lblColor As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents SheetsSelect1 As Component.SheetsSelect
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ckLink As System.Windows.Forms.CheckBox
    Friend WithEvents ckComment As System.Windows.Forms.CheckBox
    Friend WithEvents ckFormula As System.Windows.Forms.CheckBox
    Friend WithEvents ckValue As System.Windows.Forms.CheckBox
    Friend WithEvents ckUpCase As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnSetConfig As System.Windows.Forms.Button
    Friend WithEvents btnSaveConfig As System.Windows.Forms.Button
    Friend WithEvents btnLoadConfig As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents btnReflsh As System.Windows.Forms.Button
    Friend WithEvents ckFont As System.Windows.Forms.CheckBox
    Friend WithEvents ckCell As System.Windows.Forms.CheckBox
    Friend WithEvents cbFontCell As System.Windows.Forms.ComboBox
    Friend WithEvents pnlFont As System.Windows.Forms.Panel
    Friend WithEvents ckSpecifiedArea As System.Windows.Forms.CheckBox
    Friend WithEvents tbRngSpecified As Component.Textbox_rng
End Class
End Namespace
