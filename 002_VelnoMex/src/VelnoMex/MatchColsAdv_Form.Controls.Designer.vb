Namespace VelnoMex
Partial Class MatchColsAdv_Form
    Inherits VelnoMex.Component.MyForm

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbMode As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents ckLstSrc As System.Windows.Forms.CheckedListBox
    Friend WithEvents nbDataSrc As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtSrcWs As VelnoMex.Component.TextBox_Sheet
    Friend WithEvents btnSingleOk As System.Windows.Forms.Button
    Friend WithEvents lblModeTip As System.Windows.Forms.Label
    Friend WithEvents PictureInfo1 As VelnoMex.Component.PictureInfo
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsDelSelectMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsDelAllMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmbMulDir As System.Windows.Forms.ComboBox
    Friend WithEvents ckMulRlt As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents dgvPre As System.Windows.Forms.DataGridView
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ckLstCur As System.Windows.Forms.CheckedListBox
    Friend WithEvents nbCurWs As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtCurWs As VelnoMex.Component.TextBox_Sheet
    Friend WithEvents tbAdvCondLookup As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblModeTip1 As System.Windows.Forms.Label
    Friend WithEvents ckResultLink1 As System.Windows.Forms.CheckBox
    Friend WithEvents ckMulRlt1 As System.Windows.Forms.CheckBox
    Friend WithEvents PictureInfo2 As VelnoMex.Component.PictureInfo
    Friend WithEvents cmbMode1 As System.Windows.Forms.ComboBox
    Friend WithEvents btnMultiOk As System.Windows.Forms.Button
    Friend WithEvents lblSetNum As System.Windows.Forms.Label
    Friend WithEvents btnSet As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents txtSrcSheets As VelnoMex.Component.TextBox_Sheets
    Friend WithEvents ckLstSrc1 As System.Windows.Forms.CheckedListBox
    Friend WithEvents nbDataSrc1 As System.Windows.Forms.NumericUpDown
End Class
End Namespace
