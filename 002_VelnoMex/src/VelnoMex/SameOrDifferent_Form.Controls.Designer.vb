Namespace VelnoMex
Partial Class SameOrDifferent_Form
    Inherits VelnoMex.Component.MyForm

    Friend WithEvents BtnOK1 As System.Windows.Forms.Button
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Lv1 As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lblColorBgExist As System.Windows.Forms.Label
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Lv3 As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents BtnFieldClearTag As System.Windows.Forms.Button
    Friend WithEvents lblColorField As System.Windows.Forms.Label
    Friend WithEvents btnFieldTag As System.Windows.Forms.Button
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents TbRngFd2 As VelnoMex.Component.Textbox_rng
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents TbRngFd1 As VelnoMex.Component.Textbox_rng
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents Button14 As System.Windows.Forms.Button
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents rdSame As System.Windows.Forms.RadioButton
    Friend WithEvents BtnFieldReport As System.Windows.Forms.Button
    Friend WithEvents rdOnly2 As System.Windows.Forms.RadioButton
    Friend WithEvents rdOnly1 As System.Windows.Forms.RadioButton
    Friend WithEvents rdDifferent As System.Windows.Forms.RadioButton
    Friend WithEvents rdAllCol As System.Windows.Forms.RadioButton
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents NB2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents rdTarCol As System.Windows.Forms.RadioButton

End Class
End Namespace
