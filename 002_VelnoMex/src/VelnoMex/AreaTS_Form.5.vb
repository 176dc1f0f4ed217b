Option Compare Text
Imports VelnoMex.Component
Imports VelnoMex.Constant
Imports VelnoMex.Utils
Imports Microsoft.Office.Interop.Excel
Namespace VelnoMex
Partial Public Class AreaTS_Form
    Inherits Component.MyForm

#Region "复制时添加前缀、按序号递增、按空行"
    '复制时添加前缀、按序号递增
    Private Sub rbNum_CheckedChanged(a As Object, b As EventArgs) Handles rbNum.CheckedChanged, rbNum1.CheckedChanged
        ' Shared by rbNum and rbNum1, told apart by Name, which Option Compare Text makes
        ' case-insensitive. Any other sender takes the Else branch.
        If CType(a, RadioButton).Name = "rbNum" Then
            numFix.Visible = rbNum.Checked
            lblFix.Visible = rbNum.Checked
            ' When checked, the label text is left out because lblFix shows beside the box. When
            ' unchecked, it is folded into the caption so the hidden option still reads.
            rbNum.Text = Utils.ResText.FormatArray(ResText.FixPerfixIncrease, "", If(rbNum.Checked, "", lblFix.Text))
        Else
            numFix1.Visible = rbNum1.Checked
            lblFix1.Visible = rbNum1.Checked
            rbNum1.Text = Utils.ResText.FormatArray(ResText.FixPerfixIncrease, "", If(rbNum1.Checked, "", lblFix1.Text))
        End If
        ' Called after the visibility and caption updates, so UpdateEnable sees the new state.
        UpdateEnable()
    End Sub
    '复制时添加前缀、按指定值递增
    Private Sub rbKey_CheckedChanged(a As Object, b As EventArgs) Handles rbKey.CheckedChanged, rbKey1.CheckedChanged
        If CType(a, RadioButton).Name = "rbKey" Then
            cbKey.Visible = rbKey.Checked
            txtKey.Visible = rbKey.Checked
            lblKey.Visible = rbKey.Checked
            rbKey.Text = Utils.ResText.FormatArray(ResText.FixPerfixIncreaseStr, "", If(rbKey.Checked, "", lblKey.Text))

        Else
            cbKey1.Visible = rbKey1.Checked
            txtKey1.Visible = rbKey1.Checked
            lblKey1.Visible = rbKey1.Checked
            rbKey1.Text = Utils.ResText.FormatArray(ResText.FixPerfixIncreaseStr, "", If(rbKey1.Checked, "", lblKey1.Text))
        End If
        UpdateEnable()
    End Sub
    '复制时添加前缀、按类型递增
    Private Sub rbKeyType_CheckedChanged(a As Object, b As EventArgs) Handles rbKeyType.CheckedChanged, rbKeyType1.CheckedChanged
        If CType(a, RadioButton).Name = "rbKeyType" Then
            cbNumType.Visible = rbKeyType.Checked
            cbTxtType.Visible = rbKeyType.Checked
            numNo.Visible = rbKeyType.Checked
            lblType.Visible = rbKeyType.Checked
            lblTxtType.Visible = rbKeyType.Checked
            ' A checked box shows the fixed type caption. An unchecked one switches to the repeat
            ' caption with the type label text.
            rbKeyType.Text = If(rbKeyType.Checked, ResText.FixPerfixIncreaseStrType, Utils.ResText.FormatArray(ResText.FixPerfixRepeat, "", lblTxtType.Text))

        Else
            cbNumType1.Visible = rbKeyType1.Checked
            cbTxtType1.Visible = rbKeyType1.Checked
            numNo1.Visible = rbKeyType1.Checked
            lblType1.Visible = rbKeyType1.Checked
            lblTxtType1.Visible = rbKeyType1.Checked
            rbKeyType1.Text = If(rbKeyType1.Checked, ResText.FixPerfixIncreaseStrType, Utils.ResText.FormatArray(ResText.FixPerfixRepeat, "", lblTxtType1.Text))

        End If
        UpdateEnable()
    End Sub
    Private Sub rbBlank_CheckedChanged(a As Object, b As EventArgs) Handles rbBlank.CheckedChanged
        ckIgoreBlank1.Enabled = Not rbBlank.Checked
        ' Turning rbBlank on also clears the checkbox. Turning it off does not restore an earlier
        ' tick.
        ckIgoreBlank1.Checked = Not rbBlank.Checked AndAlso ckIgoreBlank1.Checked
        UpdateEnable()
    End Sub
    Private Sub rbBlank1_CheckedChanged(a As Object, b As EventArgs) Handles rbBlank1.CheckedChanged
        ckIgoreBlank11.Enabled = Not rbBlank1.Checked
        ckIgoreBlank11.Checked = Not rbBlank1.Checked AndAlso ckIgoreBlank11.Checked
        UpdateEnable()
    End Sub
#End Region
    '退出
    Private Sub btnCancel_Click(a As Object, b As EventArgs) Handles btnCancel1.Click, btnCancel2.Click, btnCancel3.Click, btnCancel11.Click
        Me.Close()
    End Sub

    Private Class FillSetting
        Public Mode As Integer
        Public SkipBlank As Boolean
        Public KeepFormat As Boolean
        Public AddPrefix As Boolean

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Copies only the three flags. Mode and subclass fields are left unchanged.
        ''' </summary>
        Public Sub CopyFrom(a As FillSetting)
            SkipBlank = a.SkipBlank
            KeepFormat = a.KeepFormat
            AddPrefix = a.AddPrefix
        End Sub
    End Class

    Private Class NumberSetting
        Inherits FillSetting
        Public StartNumber As Integer

        Public Sub New()
        End Sub
    End Class

    Private Class KeySetting
        Inherits FillSetting
        Public StepValue As Integer
        Public Key As String

        Public Sub New()
        End Sub
    End Class

    Private Class TypeSetting
        Inherits FillSetting
        Public NumberTypeIndex As Integer
        Public TextTypeIndex As Integer
        Public StartNumber As Integer

        Public Sub New()
        End Sub
    End Class
End Class
End Namespace
