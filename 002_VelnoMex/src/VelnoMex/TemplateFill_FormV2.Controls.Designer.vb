Imports VelnoMex
Imports VelnoMex.Component
Namespace VelnoMex
Partial Class TemplateFill_FormV2
    Inherits Component.MyForm

    Friend WithEvents TbsTemplate As VelnoMex.Component.TextBox_Sheet
    Friend WithEvents Label2 As Windows.Forms.Label
    Friend WithEvents TbsData As VelnoMex.Component.TextBox_Sheet
    Friend WithEvents Label1 As Windows.Forms.Label
    Friend WithEvents RowMergeView1 As RowMergeView
    Friend WithEvents btnDel As Windows.Forms.Button
    Friend WithEvents btnAdd As Windows.Forms.Button
    Friend WithEvents StatusStrip1 As Windows.Forms.StatusStrip
    Friend WithEvents lblState As Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ProgressBar1 As Windows.Forms.ToolStripProgressBar
    Friend WithEvents Button2 As Windows.Forms.Button
    Friend WithEvents Button3 As Windows.Forms.Button
    Friend WithEvents btnMagSetting As Windows.Forms.Button
    Friend WithEvents ContextMenuStrip1 As Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem2 As Windows.Forms.ToolStripMenuItem
    Friend WithEvents 重置本行ToolStripMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents 删除全部ToolStripMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem1 As Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As Windows.Forms.ToolStripSeparator
    Friend WithEvents 填写方式全部设置为一个单元格ToolStripMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents 全部设置为向下扩展ToolStripMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents 全部设置为向右扩展ToolStripMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As Windows.Forms.ToolStripSeparator
    Friend WithEvents 载入配置ToolStripMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents 保存配置ToolStripMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents 管理配置ToolStripMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupBox1 As Windows.Forms.GroupBox
    Friend WithEvents ckDeleteBlankRC As Windows.Forms.CheckBox
    Friend WithEvents CheckBoxCopyFormat As Windows.Forms.CheckBox
    Friend WithEvents Label11 As Windows.Forms.Label
    Friend WithEvents PictureInfo7 As VelnoMex.Component.PictureInfo
    Friend WithEvents CheckBoxIsAutoImage As Windows.Forms.CheckBox
    Friend WithEvents CheckBoxIsLink As Windows.Forms.CheckBox
    Friend WithEvents ComboBoxInsertType As Windows.Forms.ComboBox
    Friend WithEvents Label12 As Windows.Forms.Label
    Friend WithEvents Label15 As Windows.Forms.Label
    Friend WithEvents Label14 As Windows.Forms.Label
    Friend WithEvents ComboBoxGroup As Windows.Forms.ComboBox
    Friend WithEvents Label13 As Windows.Forms.Label
    Friend WithEvents Panel7 As Windows.Forms.Panel
    Friend WithEvents tbKeys As Windows.Forms.TextBox
End Class
End Namespace
