' When the form loads, each of five range text boxes is seeded from the application's current
' selection, and the combo boxes get their choice lists. Each combo is set to a fixed drop-down
' list of localized entries and given a default entry. A failure while loading doesn't stop the
' form from opening: Form_Load and the bias setup skip over failing statements, and the Part 5
' setup logs its error.
Imports VelnoMex.Component
Imports VelnoMex.Constant
Imports VelnoMex.Utils
Imports VelnoMex.Native
Namespace VelnoMex
Partial Public Class GetTargetText_Form
    Inherits Component.MyForm

    Friend WithEvents rdS2 As RadioButton
    Friend WithEvents tpSeparator As TabPage
    Friend WithEvents Label19 As Label
    Friend WithEvents ckEnd3 As CheckBox
    Friend WithEvents ckPre3 As CheckBox
    Friend WithEvents GroupBox11 As GroupBox
    Friend WithEvents txtEnd As TextBox
    Friend WithEvents Label18 As Label
    Friend WithEvents nbEndNo As NumericUpDown
    Friend WithEvents Label17 As Label
    Friend WithEvents GroupBox9 As GroupBox
    Friend WithEvents txtStart As TextBox
    Friend WithEvents Label16 As Label
    Friend WithEvents GroupBox10 As GroupBox
    ''' <summary>
    ''' One of the five range boxes seeded from the current selection in Form_Load.
    ''' </summary>
    Friend WithEvents txtRngSep As Component.Textbox_rng
    Friend WithEvents btnSepClose As Button
    Friend WithEvents btnSepOk As Button
    Friend WithEvents cmbSepor3 As ComboBox
    Friend WithEvents pSample As Panel
    Friend WithEvents rtBox2 As RichTextBox
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents rtBox1 As RichTextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents tpKey As TabPage
    Friend WithEvents cbSepor5 As ComboBox
    Friend WithEvents GroupBox12 As GroupBox
    Friend WithEvents txtRngKey As Component.Textbox_rng
    Friend WithEvents GroupBox13 As GroupBox
    Friend WithEvents btnCloseKey As Button
    Friend WithEvents Label21 As Label
    Friend WithEvents btnKeyOk As Button
    Friend WithEvents txtRngFindKey As Component.Textbox_rng
    Friend WithEvents Label20 As Label
    Friend WithEvents Label22 As Label
    Friend WithEvents nbStartNo As NumericUpDown
    Friend WithEvents HelpButtonB1 As Component.HelpButtonB

#Region "   page load"
    Private Sub Form_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' A failing Init or combo setup is skipped so the remaining steps still run, and its error
        ' is dropped without notice.
        On Error Resume Next
        txtTypeRng.Init(GLB.xlApp.Selection)
        txtRngType2.Init(GLB.xlApp.Selection)
        txtRngSep.Init(GLB.xlApp.Selection)
        txtRngFont.Init(GLB.xlApp.Selection)
        txtRngKey.Init(GLB.xlApp.Selection)
        _init_combox1()
        _init_combox_bias()
        _init_combo_x_part_end()
        _init_combox_z_part_split()
        _init_combox_part_key()
    End Sub
#End Region

#Region "   Part 4 字体转x"

    Private Sub btnClear_font_Click(sender As Object, e As EventArgs)
        ' LoadFontSetting must run first, because the next line overrides whatever family it
        ' restored.
        LoadFontSetting()
        cmbFontFamily.Text = LNG.CurText.宋体
    End Sub
#End Region

#Region "   Part 5 分隔符"

    Private Sub _init_combox1()
        Try
            ' Setting Text on a DropDownList combo selects the matching item, so each combo starts
            ' on GoRight. Clearing first keeps a second call from adding duplicate items.
            Dim cb2Combine As ComboBox() = {cmbDir1, cmbDirS1, cmbDirS2, cmbDirE1, cmbDirE2}
            For Each cb As ComboBox In cb2Combine
                cb.DropDownStyle = ComboBoxStyle.DropDownList
                cb.Items.Clear()
                cb.Items.Add(LNG.CurText.GoRight)
                cb.Items.Add(LNG.CurText.GoDown)
                cb.Text = LNG.CurText.GoRight
            Next
            Dim cbs4Type As ComboBox() = {cmbType1, cmbTypeS1, cmbTypeS2, cmbTypeE1, cmbTypeE2}
            For Each cb As ComboBox In cbs4Type
                cb.DropDownStyle = ComboBoxStyle.DropDownList
                cb.Items.Clear()
                cb.Items.Add(LNG.CurText.Sheet)
                cb.Items.Add(LNG.CurText.当前名称)
                cb.Items.Add(LNG.CurText.具体名称)
                cb.Text = LNG.CurText.Sheet
            Next
            ' This line must come after the loop. It moves cmbType1 to 具体名称, while the other four
            ' type combos keep the Sheet default.
            cmbType1.Text = LNG.CurText.具体名称
        Catch ex As Exception
            ' If an exception stops the loops early, combos after that point keep their old items;
            ' the message carries the form caption.
            Log.Err(Me.Text & "_init_combox1 出错：" & ex.ToString)
        End Try
    End Sub
#End Region

#Region "   Part 6 起始与结束符bias"

    Private Sub _init_combox_bias()
        ' An error on one combo moves on to the next statement instead of leaving later combos
        ' unset.
        On Error Resume Next
        ' Each of these five combos gets the same two entries and starts on 包含b.
        Dim cb2left() As ComboBox = {cmbBold, cmbItalic, cmbShang, cmbXia, cmbStrigt}
        For Each cb In cb2left
            cb.DropDownStyle = ComboBoxStyle.DropDownList
            cb.Items.Clear()
            cb.Items.Add(LNG.CurText.包含b)
            cb.Items.Add(LNG.CurText.不包含b)
            cb.Text = LNG.CurText.包含b
        Next
    End Sub

#End Region

End Class
End Namespace
