Namespace VelnoMex
Partial Class AdvDirectory_Form
    Inherits VelnoMex.Component.MyForm

    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents Button1 As Button
    Friend WithEvents Button2 As Button
    Friend WithEvents RadioButton2 As RadioButton
    Friend WithEvents RadioButton1 As RadioButton
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents TBoxSheetName As TextBox
    Friend WithEvents TabPage4 As TabPage
    Friend WithEvents cbInsert As CheckBox
    Friend WithEvents PanelInsert As Panel
    Friend WithEvents cbBtnStyle As ComboBox
    Friend WithEvents rbNewrow As RadioButton
    Friend WithEvents TextBox2 As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents PictureInfo4 As Component.PictureInfo
    Friend WithEvents TbShowString As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents rbCell As RadioButton
    Friend WithEvents txtMemo As TextBox
    Friend WithEvents ckMemo As CheckBox
    Friend WithEvents Label2 As Label
    Friend WithEvents GoupBox2 As GroupBox
    Friend WithEvents SheetsSelectCur1 As Component.SheetsInOneWbSelect
    Friend WithEvents cbDelete As CheckBox
    Friend WithEvents PanelDelete As Panel
    Friend WithEvents Label1 As Label
    Friend WithEvents cbInputText As CheckBox
    Friend WithEvents PictureInfo1 As Component.PictureInfo
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents cbDeleteRow As CheckBox
    Friend WithEvents Label4 As Label
    Friend WithEvents Button6 As Button
    Friend WithEvents Button5 As Button
    Friend WithEvents Label6 As Label
    Friend WithEvents PictureInfo2 As Component.PictureInfo
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents Label9 As Label
    Friend WithEvents Button4 As Button
    Friend WithEvents Button3 As Button
    Friend WithEvents TabPage3 As TabPage
    Friend WithEvents GroupBox5 As GroupBox
    Friend WithEvents Label10 As Label
    Friend WithEvents GroupBox6 As GroupBox
End Class
End Namespace
