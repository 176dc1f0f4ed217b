' Drives a tabbed dialog that reads its starting range from the current selection of GLB.xlApp. On
' load, each range box is seeded from that selection, and each combo box is reset to its first
' entry and styled. A preview is then drawn. UpdatePreview is the one place that maps the active
' tab, and on the first two tabs the checked radio button, to an image in PictureBox1 and to the
' form's AcceptButton. Switching tabs goes back through UpdatePreview, so the picture and the
' Enter-key target follow the visible tab.
Imports VelnoMex.Constant
Imports VelnoMex.Utils

Namespace VelnoMex
Partial Public Class AreaTS_Form
    Inherits VelnoMex.Component.MyForm

    Friend WithEvents ckComment1 As System.Windows.Forms.CheckBox
    Friend WithEvents lblTxtType As System.Windows.Forms.Label
    Friend WithEvents lblKey As System.Windows.Forms.Label
    Friend WithEvents lblFix As System.Windows.Forms.Label
    Friend WithEvents cbReadOrder As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents ckComment2 As System.Windows.Forms.CheckBox
    Friend WithEvents ckComment3 As System.Windows.Forms.CheckBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    ''' <summary>
    ''' Controls whose names end in 1, such as this range box and rbNum1 or cbKey1, are the second
    ''' tab's copy of the first tab's options.
    ''' </summary>
    Friend WithEvents tbRngArea11 As VelnoMex.Component.Textbox_rng
    Friend WithEvents btnOK11 As System.Windows.Forms.Button
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents lblTxtType1 As System.Windows.Forms.Label
    Friend WithEvents lblKey1 As System.Windows.Forms.Label
    Friend WithEvents lblFix1 As System.Windows.Forms.Label
    ''' <summary>
    ''' rbNum1, rbBlank1, rbKey1 and rbKeyType1 choose the second tab's preview image; any other
    ''' choice falls through to TS_other2.
    ''' </summary>
    Friend WithEvents rbNum1 As System.Windows.Forms.RadioButton
    Friend WithEvents lblType1 As System.Windows.Forms.Label
    Friend WithEvents cbTxtType1 As System.Windows.Forms.ComboBox
    Friend WithEvents rbTxtLen1 As System.Windows.Forms.RadioButton
    Friend WithEvents numFix1 As VelnoMex.Component.TextBox_Num
    Friend WithEvents cbNumType1 As System.Windows.Forms.ComboBox
    Friend WithEvents rbBlank1 As System.Windows.Forms.RadioButton
    Friend WithEvents numNo1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents cbKey1 As System.Windows.Forms.ComboBox
    Friend WithEvents txtKey1 As System.Windows.Forms.TextBox
    Friend WithEvents rbKey1 As System.Windows.Forms.RadioButton
    Friend WithEvents rbKeyType1 As System.Windows.Forms.RadioButton
    Friend WithEvents btnCancel11 As System.Windows.Forms.Button
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents cbReadOrder1 As System.Windows.Forms.ComboBox
    Friend WithEvents ckComment11 As System.Windows.Forms.CheckBox
    Friend WithEvents ckIgoreBlank11 As System.Windows.Forms.CheckBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents HelpButtonB1 As VelnoMex.Component.HelpButtonB

    ''' <summary>
    ''' UpdatePreview runs last, so the first preview matches the initial tab and radio state.
    ''' </summary>
    Private Sub AreaTS_Form_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' All four range boxes start from the same selection, so every tab opens on the range that
        ' was selected before the dialog was shown.
        tbRngArea1.Init(GLB.xlApp.Selection)
        tbRngArea11.Init(GLB.xlApp.Selection)
        tbRngArea2.Init(GLB.xlApp.Selection)
        tbRngArea3.Init(GLB.xlApp.Selection)
        ' Setting index 0 needs each combo box to hold at least one item; an empty list would
        ' throw ArgumentOutOfRangeException.
        cbKey.SelectedIndex = 0
        cbNumType.SelectedIndex = 0
        cbTxtType.SelectedIndex = 0
        cbReadOrder.SelectedIndex = 0
        cbKey1.SelectedIndex = 0
        cbNumType1.SelectedIndex = 0
        cbTxtType1.SelectedIndex = 0
        cbReadOrder1.SelectedIndex = 0
        ControlHelper.ComboBoxHelper.SetComboBoxUI(cbKey)
        ControlHelper.ComboBoxHelper.SetComboBoxUI(cbNumType)
        ControlHelper.ComboBoxHelper.SetComboBoxUI(cbTxtType)
        ControlHelper.ComboBoxHelper.SetComboBoxUI(cbReadOrder)
        ControlHelper.ComboBoxHelper.SetComboBoxUI(cbKey1)
        ControlHelper.ComboBoxHelper.SetComboBoxUI(cbNumType1)
        ControlHelper.ComboBoxHelper.SetComboBoxUI(cbTxtType1)
        ControlHelper.ComboBoxHelper.SetComboBoxUI(cbReadOrder1)
        UpdatePreview()
    End Sub

    ''' <summary>
    ''' Picks the preview image and the default button from TabControl1.SelectedIndex. An index
    ''' outside 0 to 3 leaves both unchanged.
    ''' </summary>
    Private Sub UpdatePreview()
        Select Case TabControl1.SelectedIndex
            Case 0
                If rbNum.Checked Then
                    PictureBox1.Image = My.Resources.TS_Num
                ElseIf rbBlank.Checked Then
                    PictureBox1.Image = My.Resources.TS_Blank
                ElseIf rbKey.Checked Then
                    PictureBox1.Image = My.Resources.TS_Key
                ElseIf rbKeyType.Checked Then
                    PictureBox1.Image = My.Resources.TS_KeyType
                Else
                    PictureBox1.Image = My.Resources.TS_other
                End If
                ' AcceptButton makes pressing Enter click the OK button of the tab being shown.
                Me.AcceptButton = btnOK1
            Case 1
                If rbNum1.Checked Then
                    PictureBox1.Image = My.Resources.TS_Num2
                ElseIf rbBlank1.Checked Then
                    PictureBox1.Image = My.Resources.TS_Blank2
                ElseIf rbKey1.Checked Then
                    PictureBox1.Image = My.Resources.TS_Key2
                ElseIf rbKeyType1.Checked Then
                    PictureBox1.Image = My.Resources.TS_KeyType2
                Else
                    PictureBox1.Image = My.Resources.TS_other2
                End If
                Me.AcceptButton = btnOK11
            ' The sheet and paragraph tabs have one fixed image each, with no radio-dependent
            ' variants.
            Case 2
                PictureBox1.Image = My.Resources.TS_Sheet
                Me.AcceptButton = btnOK2
            Case 3
                PictureBox1.Image = My.Resources.TS_Paragraph
                Me.AcceptButton = btnOK3
        End Select

    End Sub

    ''' <summary>
    ''' Keeps the preview and AcceptButton in step with the tab the user switches to.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged
        UpdatePreview()
    End Sub


End Class
End Namespace
