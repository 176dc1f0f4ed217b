Imports Microsoft.Office.Interop.Excel
Imports VelnoMex.Constant
Imports VelnoMex.Utils
Imports VelnoMex.Component

''' <summary>
''' 科目金额差异: two lists of 科目 (first column) and 金额 (second column), e.g. the ledger and the
''' report; each 科目 whose totals differ by more than the allowed 误差 is listed with both amounts
''' and the difference on a new sheet "科目金额差异".
''' </summary>
Public Class AcctNumDiff_Form
    Inherits VelnoMex.Component.MyForm

    ''' <summary>
    ''' Area one. Button1 requires at least two columns and reads the first as 科目 and the second as
    ''' 金额. Any further columns are ignored.
    ''' </summary>
    Friend WithEvents Textbox_rng1 As New VelnoMex.Component.Textbox_rng With {.Name = "Textbox_rng1", .Location = New Point(20, 30), .Size = New Size(212, 26), .Prompt = "选择科目和金额两列", .Title = "在Excel中选取"}
    Friend WithEvents Textbox_rng2 As New VelnoMex.Component.Textbox_rng With {.Name = "Textbox_rng2", .Location = New Point(20, 85), .Size = New Size(212, 26), .Prompt = "选择科目和金额两列", .Title = "在Excel中选取"}
    ''' <summary>
    ''' Read with Val, so text that does not start with a number gives 0, and a negative tolerance
    ''' is made positive by Math.Abs.
    ''' </summary>
    Friend WithEvents TextBox_Diff As New TextBox With {.Name = "TextBox_Diff", .Location = New Point(100, 125), .Size = New Size(80, 26), .Text = "0"}
    Friend WithEvents Button1 As New Button With {.Name = "Button1", .Location = New Point(13, 165), .Size = New Size(116, 41), .Text = "确定"}
    Friend WithEvents Button2 As New Button With {.Name = "Button2", .Location = New Point(173, 165), .Size = New Size(116, 41), .Text = "退出"}

    Public Sub New()
        Name = "AcctNumDiff_Form" : Text = "科目金额差异"
        ClientSize = New Size(310, 220)
        Controls.AddRange({New Label With {.Text = "区域一（科目、金额）：", .Location = New Point(13, 10), .AutoSize = True}, Textbox_rng1,
                           New Label With {.Text = "区域二（科目、金额）：", .Location = New Point(13, 65), .AutoSize = True}, Textbox_rng2,
                           New Label With {.Text = "允许误差：", .Location = New Point(20, 128), .AutoSize = True}, TextBox_Diff, Button1, Button2})
    End Sub

    Private Sub AcctNumDiff_Form_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Only the first area is prefilled with the current Excel selection, and the second starts
        ' empty.
        Textbox_rng1.Init(GLB.xlApp.Selection)
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    ''' <summary>Totals of the second column by the first column's text, in first-seen order.</summary>
    Private Shared Function SumByAcct(rng As Range) As Dictionary(Of String, Double)
        Dim d As New Dictionary(Of String, Double)
        For i As Integer = 1 To rng.Rows.Count
            ' Appending "" turns an empty cell into "", and Trim merges " 1001 " with "1001" into
            ' one key.
            Dim k As String = CStr(rng.Cells(i, 1).Value & "").Trim()
            Dim v As Object = rng.Cells(i, 2).Value
            ' Rows with a blank 科目 are skipped even when they hold an amount.
            If k = "" Then Continue For
            ' A 科目 whose amounts are all blank or text still gets a total of 0, so it is compared
            ' against the other area.
            If Not d.ContainsKey(k) Then d(k) = 0
            ' IsNumeric accepts numeric text such as "12.5". Other text is ignored instead of
            ' raising an error.
            If v IsNot Nothing AndAlso IsNumeric(v) Then d(k) += CDbl(v)
        Next
        Return d
    End Function

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim rng1 As Range = Textbox_rng1.GetRange()
        Dim rng2 As Range = Textbox_rng2.GetRange()
        If rng1 Is Nothing OrElse rng2 Is Nothing OrElse rng1.Columns.Count < 2 OrElse rng2.Columns.Count < 2 Then
            CommHelper.MSGTT("请选择科目和金额两列", MsgBoxStyle.Information, "表格助手")
            Exit Sub
        End If
        Dim tol As Double = Math.Abs(Val(TextBox_Diff.Text))
        Dim d1 = SumByAcct(rng1), d2 = SumByAcct(rng2)
        Dim rows As New List(Of Object())
        ' Area one's 科目 come first in their order, then those found only in area two, so each 科目
        ' appears once. A side without it counts as 0.
        For Each k In d1.Keys.Concat(d2.Keys.Where(Function(x) Not d1.ContainsKey(x)))
            Dim a As Double = If(d1.ContainsKey(k), d1(k), 0), b As Double = If(d2.ContainsKey(k), d2(k), 0)
            ' The 1e-9 slack absorbs floating-point noise: with tolerance 0, a = 0.1 + 0.2 against
            ' b = 0.3 differs by about 5.6e-17 and is not listed. The difference is rounded to 10
            ' decimals.
            If Math.Abs(a - b) > tol + 0.000000001 Then rows.Add({k, a, b, Math.Round(a - b, 10)})
        Next
        If rows.Count = 0 Then
            CommHelper.MSGTT("两个区域的科目金额一致", MsgBoxStyle.Information, "表格助手")
            Exit Sub
        End If
        Dim wb As Workbook = rng1.Worksheet.Parent
        ' The result sheet goes after the workbook's last sheet.
        Dim ws As Worksheet = wb.Worksheets.Add(, wb.Worksheets(wb.Worksheets.Count))
        ws.Name = WorkSheetHelper.GetNearlyValidWsName(wb, "科目金额差异")
        ' VB array bounds are upper indexes, so this holds rows.Count + 1 rows, with row 0 for the
        ' headings, and 4 columns.
        Dim data(rows.Count, 3) As Object
        data(0, 0) = "科目" : data(0, 1) = "区域一金额" : data(0, 2) = "区域二金额" : data(0, 3) = "差额"
        For i As Integer = 0 To rows.Count - 1
            For j As Integer = 0 To 3
                data(i + 1, j) = rows(i)(j)
            Next
        Next
        ' The whole array is written in one assignment sized to match it exactly.
        ws.Range("A1").Resize(rows.Count + 1, 4).Value = data
        Me.Close()
    End Sub

End Class
