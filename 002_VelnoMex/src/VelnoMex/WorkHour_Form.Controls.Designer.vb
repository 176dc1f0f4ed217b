Namespace VelnoMex
Partial Class WorkHour_Form
    Inherits VelnoMex.Component.MyForm

    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureInfo9 As VelnoMex.Component.PictureInfo
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents btnSave3 As System.Windows.Forms.Button
    Friend WithEvents btnMag3 As System.Windows.Forms.Button
    Friend WithEvents btnImport3 As System.Windows.Forms.Button
    Friend WithEvents PictureInfo10 As VelnoMex.Component.PictureInfo
    Friend WithEvents ListView3 As System.Windows.Forms.ListView
    Friend WithEvents GroupBox13 As System.Windows.Forms.GroupBox
    Friend WithEvents ch3 As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox9 As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox12 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureInfo11 As VelnoMex.Component.PictureInfo
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents PictureInfo12 As VelnoMex.Component.PictureInfo
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents CtlNum12 As VelnoMex.Component.CtlNum
    Friend WithEvents CtlNum13 As VelnoMex.Component.CtlNum
    Friend WithEvents Textbox_rng1 As VelnoMex.Component.Textbox_rng
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Textbox_rng5 As VelnoMex.Component.Textbox_rng
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents GroupBox14 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents ContextMenuStrip3 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents 删除ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 保存此方案ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents GroupBox15 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureInfo6 As VelnoMex.Component.PictureInfo
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents btnSave4 As System.Windows.Forms.Button

End Class
End Namespace
