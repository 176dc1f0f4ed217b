Imports Microsoft.Office.Interop.Excel
Imports VelnoMex.Constant
Imports VelnoMex.Utils
Imports VelnoMex.Component

''' <summary>
''' 金额分列: each amount of a one-column range is written digit by digit under the headings
''' 亿 仟 佰 拾 万 仟 佰 拾 元 角 分, as on a paper voucher; the optional ￥ goes before the first digit.
''' </summary>
Public Class FinMoneySplit_Form
    Inherits VelnoMex.Component.MyForm

    ''' <summary>
    ''' Eleven headings from 亿 down to 分 fit amounts up to 999,999,999.99, which is 11 digits in 分.
    ''' </summary>
    Public Shared ReadOnly Heads() As String = {"亿", "仟", "佰", "拾", "万", "仟", "佰", "拾", "元", "角", "分"}

    Friend WithEvents Textbox_rng1 As New VelnoMex.Component.Textbox_rng With {.Name = "Textbox_rng1", .Location = New Point(20, 30), .Size = New Size(212, 26), .Prompt = "选择单元格", .Title = "在Excel中选取"}
    Friend WithEvents CheckBox1 As New CheckBox With {.Name = "CheckBox1", .Location = New Point(20, 70), .AutoSize = True, .Text = "首位数字前加￥"}
    Friend WithEvents Button1 As New Button With {.Name = "Button1", .Location = New Point(13, 110), .Size = New Size(116, 41), .Text = "确定"}
    Friend WithEvents Button2 As New Button With {.Name = "Button2", .Location = New Point(173, 110), .Size = New Size(116, 41), .Text = "退出"}

    Public Sub New()
        Name = "FinMoneySplit_Form" : Text = "金额分列"
        ClientSize = New Size(310, 170)
        Controls.AddRange({New Label With {.Text = "金额区域（单列）：", .Location = New Point(13, 10), .AutoSize = True}, Textbox_rng1, CheckBox1, Button1, Button2})
    End Sub

    Private Sub FinMoneySplit_Form_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Textbox_rng1.Init(GLB.xlApp.Selection)
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim rng As Range = Textbox_rng1.GetRange()
        ' Trimming to UsedRange keeps a whole-column pick from producing a million output rows.
        ' More than one column is refused.
        If rng IsNot Nothing Then rng = rng.Application.Intersect(rng, rng.Worksheet.UsedRange)
        If rng Is Nothing OrElse rng.Columns.Count > 1 Then
            CommHelper.MSGTT("请选择有效的单列区域", MsgBoxStyle.Information, "表格助手")
            Exit Sub
        End If
        ' Type 8 asks Excel for a range. Cancelling returns Nothing and ends the command.
        Dim dst As Range = RangeHelper.InputBoxRange(Me, "请选择存放起始位置", "存放结果", "", 8)
        If dst Is Nothing Then Exit Sub
        ' Only the top-left cell of the chosen destination is used, and the output size comes from
        ' the input.
        dst = dst.Cells(1, 1)

        Dim n As Integer = rng.Rows.Count
        ' The array holds n + 1 rows, with row 0 for the headings, and 11 columns, matching the
        ' Resize below.
        Dim results(n, Heads.Length - 1) As Object
        For j As Integer = 0 To Heads.Length - 1
            results(0, j) = Heads(j)
        Next
        For i As Integer = 1 To n
            Dim v As Object = rng.Cells(i, 1).Value
            ' Blank or non-numeric amounts leave their row empty but keep it, so output rows stay
            ' aligned with input rows.
            If v Is Nothing OrElse Not IsNumeric(v) Then Continue For
            ' Amounts in 分, right-aligned under 分: 1234.5 gives 1 2 3 4 5 0 in the last six columns.
            Dim digits As String = CStr(CLng(Math.Round(Math.Abs(CDbl(v)) * 100, MidpointRounding.AwayFromZero)))
            ' Amounts too long for the eleven columns are left blank instead of being truncated.
            If digits.Length > Heads.Length Then Continue For
            Dim first As Integer = Heads.Length - digits.Length
            For k As Integer = 0 To digits.Length - 1
                results(i, first + k) = CInt(digits.Substring(k, 1))
            Next
            ' The ￥ goes in the column just left of the first digit. An amount filling all eleven
            ' columns has no room for it. For 1234.5 the ￥ lands under 万.
            If CheckBox1.Checked AndAlso first > 0 Then results(i, first - 1) = "￥"
        Next
        Dim out As Range = dst.Resize(n + 1, Heads.Length)
        ' The values of the full output block are backed up before it is overwritten in one
        ' assignment.
        Backup.Backup_RngValue(out)
        out.Value = results
        Backup.Backup_DoOK("金额分列")
        Me.Close()
    End Sub

End Class
