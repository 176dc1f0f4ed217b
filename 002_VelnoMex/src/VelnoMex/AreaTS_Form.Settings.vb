' The form's split and gather settings live here. Paired handlers serve an unsuffixed option group
' and a parallel "1"-suffixed group: each shows or hides its group's extra controls, rewrites the
' radio caption and then refreshes the preview. CheckSrcRange gates a run on the chosen source
' range. The nested setting classes hold the chosen split kind, with shared flags in a base class
' and per-kind values in subclasses. Option Compare Text makes the sender-name checks
' case-insensitive.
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
    Private Sub rbNum_CheckedChanged(sender As Object, e As EventArgs) Handles rbNum.CheckedChanged, rbNum1.CheckedChanged
        ' One handler serves both radio buttons, and the sender's name picks the group. Any sender
        ' not named "rbNum" falls to the second group.
        If CType(sender, RadioButton).Name = "rbNum" Then
            numFix.Visible = rbNum.Checked
            lblFix.Visible = rbNum.Checked
            ' When checked, an empty string goes into the caption format because the label is
            ' shown beside it. When unchecked, the label is hidden, so its text is passed into the
            ' caption instead.
            rbNum.Text = Utils.ResText.FormatArray(ResText.FixPerfixIncrease, "", If(rbNum.Checked, "", lblFix.Text))
        Else
            numFix1.Visible = rbNum1.Checked
            lblFix1.Visible = rbNum1.Checked
            rbNum1.Text = Utils.ResText.FormatArray(ResText.FixPerfixIncrease, "", If(rbNum1.Checked, "", lblFix1.Text))
        End If
        ' Called after the visibility and caption updates, so UpdatePreview sees the new state.
        UpdatePreview()
    End Sub
    '复制时添加前缀、按指定值递增
    Private Sub rbKey_CheckedChanged(sender As Object, e As EventArgs) Handles rbKey.CheckedChanged, rbKey1.CheckedChanged
        If CType(sender, RadioButton).Name = "rbKey" Then
            cbKey.Visible = rbKey.Checked
            txtKey.Visible = rbKey.Checked
            lblKey.Visible = rbKey.Checked
            ' Same caption rule as the fixed-count option: the key label's text enters the caption
            ' only while that label is hidden.
            rbKey.Text = Utils.ResText.FormatArray(ResText.FixPerfixIncreaseStr, "", If(rbKey.Checked, "", lblKey.Text))

        Else
            cbKey1.Visible = rbKey1.Checked
            txtKey1.Visible = rbKey1.Checked
            lblKey1.Visible = rbKey1.Checked
            rbKey1.Text = Utils.ResText.FormatArray(ResText.FixPerfixIncreaseStr, "", If(rbKey1.Checked, "", lblKey1.Text))
        End If
        UpdatePreview()
    End Sub
    '复制时添加前缀、按类型递增
    Private Sub rbKeyType_CheckedChanged(sender As Object, e As EventArgs) Handles rbKeyType.CheckedChanged, rbKeyType1.CheckedChanged
        If CType(sender, RadioButton).Name = "rbKeyType" Then
            cbNumType.Visible = rbKeyType.Checked
            cbTxtType.Visible = rbKeyType.Checked
            numNo.Visible = rbKeyType.Checked
            lblType.Visible = rbKeyType.Checked
            lblTxtType.Visible = rbKeyType.Checked
            ' This caption switches between two resources. Checked shows the plain type caption,
            ' and unchecked formats the repeat caption with the hidden type label's text.
            rbKeyType.Text = If(rbKeyType.Checked, ResText.FixPerfixIncreaseStrType, Utils.ResText.FormatArray(ResText.FixPerfixRepeat, "", lblTxtType.Text))

        Else
            cbNumType1.Visible = rbKeyType1.Checked
            cbTxtType1.Visible = rbKeyType1.Checked
            numNo1.Visible = rbKeyType1.Checked
            lblType1.Visible = rbKeyType1.Checked
            lblTxtType1.Visible = rbKeyType1.Checked
            rbKeyType1.Text = If(rbKeyType1.Checked, ResText.FixPerfixIncreaseStrType, Utils.ResText.FormatArray(ResText.FixPerfixRepeat, "", lblTxtType1.Text))

        End If
        UpdatePreview()
    End Sub
    Private Sub rbBlank_CheckedChanged(sender As Object, e As EventArgs) Handles rbBlank.CheckedChanged
        ' Choosing blank-row splitting disables the ignore-blank box and forces it clear.
        ckIgoreBlank1.Enabled = Not rbBlank.Checked
        ' Trace: checked gives Enabled False and Checked False. Unchecking re-enables it, but
        ' Checked stays False (False AndAlso anything), so the user must tick it again.
        ckIgoreBlank1.Checked = Not rbBlank.Checked AndAlso ckIgoreBlank1.Checked
        UpdatePreview()
    End Sub
    Private Sub rbBlank1_CheckedChanged(sender As Object, e As EventArgs) Handles rbBlank1.CheckedChanged
        ' Mirror of the first group's blank handler for the "1"-suffixed controls, with the same
        ' force-clear behaviour.
        ckIgoreBlank11.Enabled = Not rbBlank1.Checked
        ckIgoreBlank11.Checked = Not rbBlank1.Checked AndAlso ckIgoreBlank11.Checked
        UpdatePreview()
    End Sub
#End Region
    '退出
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel1.Click, btnCancel2.Click, btnCancel3.Click, btnCancel11.Click
        ' All four cancel buttons share this handler and close the whole form, not just the active
        ' tab.
        Me.Close()
    End Sub

    ''' <summary>
    ''' The source check of every tab (kind: 0 the gather and split tabs, 1 one row, 2 one column): an
    ''' empty box or a range the common checks refuse is reported and not run.
    ''' </summary>
    Private Function CheckSrcRange(rng As Range, kind As Integer) As Boolean
        ' The null test comes first, so CheckCommCondition is never handed Nothing.
        If rng Is Nothing Then
            Task.ShowError(ResText.CommSelectRange, MsgBoxStyle.Exclamation, "")
            Return False
        End If
        ' A True result means the range failed the common checks. The message shown is whatever
        ' CheckXl left in CheckMsg.
        If CheckXl.CheckCommCondition(rng) Then
            Task.ShowError(CheckXl.CheckMsg, MsgBoxStyle.Exclamation, "")
            Return False
        End If
        Return True
    End Function

    ' The split kinds; their values are the modes the gather and split code reads (0 blank, 1 fixed count,
    ' -1 key, -2 key type, -3 text length; 20 and 21 write one row or one column).
    Private Enum areaType
        区域间隔 = 0
        指定间隔 = 1
        关键字间隔 = -1
        关键字类型间隔 = -2
        文本长度间隔 = -3
    End Enum

    ''' <summary>
    ''' Base holder for the flags shared by every split kind. The subclasses add the values specific
    ''' to one kind.
    ''' </summary>
    Private Class AreaSetting
        Public AreaKind As areaType
        Public IgnoreBlank As Boolean
        Public HasComment As Boolean
        Public ByRow As Boolean

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Copies only the three flags. AreaKind and subclass fields are left unchanged.
        ''' </summary>
        Public Sub CopyCommon(source As AreaSetting)
            IgnoreBlank = source.IgnoreBlank
            HasComment = source.HasComment
            ByRow = source.ByRow
        End Sub
    End Class

    ''' <summary>
    ''' Settings for the fixed-count split, with the count taken from the numeric box.
    ''' </summary>
    Private Class FixSetting
        Inherits AreaSetting
        Public FixCount As Integer

        Public Sub New()
        End Sub
    End Class

    ''' <summary>
    ''' Settings for key-based splitting: a mode value plus the key text.
    ''' </summary>
    Private Class KeySetting
        Inherits AreaSetting
        Public KeyMode As Integer
        Public KeyText As String

        Public Sub New()
        End Sub
    End Class

    ''' <summary>
    ''' Settings for splitting by key type, with numeric and text type selections and a count.
    ''' </summary>
    Private Class KeyTypeSetting
        Inherits AreaSetting
        Public NumType As Integer
        Public TxtType As Integer
        Public NumCount As Integer

        Public Sub New()
        End Sub
    End Class
End Class
End Namespace
