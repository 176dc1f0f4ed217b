Imports Microsoft.Office.Interop.Excel
Imports VelnoMex.Constant
Imports VelnoMex.Utils
Imports VelnoMex.Component

''' <summary>
''' 差值: two areas of the same size, cell by cell 被减数 − 减数, written from a chosen cell
''' (non-numeric cells count as 0).
''' </summary>
Public Class Fin_ChaZhi_Form
    Inherits VelnoMex.Component.MyForm

    ''' <summary>
    ''' Only this box is filled from the current selection at load, so the 减数 area always has to be
    ''' picked.
    ''' </summary>
    Friend WithEvents Textbox_rng1 As New VelnoMex.Component.Textbox_rng With {.Name = "Textbox_rng1", .Location = New Point(20, 30), .Size = New Size(212, 26), .Prompt = "选择被减数区域", .Title = "在Excel中选取"}
    Friend WithEvents Textbox_rng2 As New VelnoMex.Component.Textbox_rng With {.Name = "Textbox_rng2", .Location = New Point(20, 85), .Size = New Size(212, 26), .Prompt = "选择减数区域", .Title = "在Excel中选取"}
    Friend WithEvents Button1 As New Button With {.Name = "Button1", .Location = New Point(13, 130), .Size = New Size(116, 41), .Text = "确定"}
    Friend WithEvents Button2 As New Button With {.Name = "Button2", .Location = New Point(173, 130), .Size = New Size(116, 41), .Text = "退出"}

    Public Sub New()
        Name = "Fin_ChaZhi_Form" : Text = "差值计算"
        ClientSize = New Size(310, 190)
        Controls.AddRange({New Label With {.Text = "被减数区域：", .Location = New Point(13, 10), .AutoSize = True}, Textbox_rng1,
                           New Label With {.Text = "减数区域：", .Location = New Point(13, 65), .AutoSize = True}, Textbox_rng2, Button1, Button2})
    End Sub

    Private Sub Fin_ChaZhi_Form_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Textbox_rng1.Init(GLB.xlApp.Selection)
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Either box can return Nothing, and the check that follows handles both cases before any
        ' range is used.
        Dim rng1 As Range = Textbox_rng1.GetRange()
        Dim rng2 As Range = Textbox_rng2.GetRange()
        If rng1 Is Nothing OrElse rng2 Is Nothing Then
            CommHelper.MSGTT("请选择有效区域", MsgBoxStyle.Information, "表格助手")
            Exit Sub
        End If
        ' Only the row and column counts are compared, so areas in different places still pair up
        ' cell by cell, e.g. A1:B3 with D10:E12.
        If rng1.Rows.Count <> rng2.Rows.Count OrElse rng1.Columns.Count <> rng2.Columns.Count Then
            CommHelper.MSGTT("两个区域的大小必须相同", MsgBoxStyle.Information, "表格助手")
            Exit Sub
        End If
        ' A Nothing result ends the click before anything is backed up or written.
        Dim dst As Range = RangeHelper.InputBoxRange(Me, "请选择存放起始位置", "存放结果", "", 8)
        If dst Is Nothing Then Exit Sub
        Dim m As Integer = rng1.Rows.Count, n As Integer = rng1.Columns.Count
        ' The array is zero-based while Cells indexes start at 1, hence the offsets of one in the
        ' loop.
        Dim results(m - 1, n - 1) As Object
        For i As Integer = 1 To m
            For j As Integer = 1 To n
                ' Cells are read one by one through Num, e.g. 10 minus a cell holding "abc" gives
                ' 10, and an empty cell counts as 0.
                results(i - 1, j - 1) = Num(rng1.Cells(i, j).Value) - Num(rng2.Cells(i, j).Value)
            Next
        Next
        ' Only the first cell of the chosen destination matters. The result block takes the
        ' source's m × n shape from there and may overlap the source areas.
        Dim out As Range = dst.Cells(1, 1).Resize(m, n)
        ' The values of the output area are saved before they are overwritten. Backup_DoOK is
        ' called only after the write succeeds.
        Backup.Backup_RngValue(out)
        out.Value = results
        Backup.Backup_DoOK("差值计算")
        Me.Close()
    End Sub

    ''' <summary>
    ''' Num turns an empty cell (Nothing) or non-numeric text into 0 and numeric text such as "12"
    ''' into 12.
    ''' </summary>
    Private Shared Function Num(v As Object) As Double
        If v IsNot Nothing AndAlso IsNumeric(v) Then Return CDbl(v)
        Return 0
    End Function

End Class
