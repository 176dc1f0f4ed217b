Imports Microsoft.Office.Interop.Excel
Imports VelnoMex.Constant
Imports VelnoMex.Utils
Imports VelnoMex.Component

''' <summary>
''' 多列求和: under each column of the chosen area a 合计 row is written, as SUM formulas or as
''' the summed values; the label goes left of the area when there is room.
''' </summary>
Public Class ColsSum_Form
    Inherits VelnoMex.Component.MyForm

    Friend WithEvents Textbox_rng1 As New VelnoMex.Component.Textbox_rng With {.Name = "Textbox_rng1", .Location = New Point(20, 30), .Size = New Size(212, 26), .Prompt = "选择单元格", .Title = "在Excel中选取"}
    Friend WithEvents CheckBox1 As New CheckBox With {.Name = "CheckBox1", .Location = New Point(20, 70), .AutoSize = True, .Text = "写入数值（不写公式）"}
    Friend WithEvents Button1 As New Button With {.Name = "Button1", .Location = New Point(13, 110), .Size = New Size(116, 41), .Text = "确定"}
    Friend WithEvents Button2 As New Button With {.Name = "Button2", .Location = New Point(173, 110), .Size = New Size(116, 41), .Text = "退出"}

    Public Sub New()
        Name = "ColsSum_Form" : Text = "多列求和"
        ClientSize = New Size(310, 170)
        Controls.AddRange({New Label With {.Text = "求和区域：", .Location = New Point(13, 10), .AutoSize = True}, Textbox_rng1, CheckBox1, Button1, Button2})
    End Sub

    Private Sub ColsSum_Form_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Textbox_rng1.Init(GLB.xlApp.Selection)
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim rng As Range = Textbox_rng1.GetRange()
        ' Intersecting with UsedRange trims whole-column selections. Picking C:E with data in
        ' C1:E10 gives C1:E10, and the totals go to row 11. A selection wholly outside the used
        ' area yields Nothing.
        If rng IsNot Nothing Then rng = rng.Application.Intersect(rng, rng.Worksheet.UsedRange)
        If rng Is Nothing Then
            CommHelper.MSGTT("请选择有效区域", MsgBoxStyle.Information, "表格助手")
            Exit Sub
        End If
        ' This is the row directly below the area, and whatever it holds is overwritten.
        Dim totalRow As Range = rng.Rows(rng.Rows.Count).Offset(1, 0)
        ' The target row is backed up before any cell changes, then Backup_DoOK records the step
        ' under 多列求和.
        Backup.Backup_Rng(totalRow)
        For j As Integer = 1 To rng.Columns.Count
            Dim col As Range = rng.Columns(j)
            If Not CheckBox1.Checked Then
                ' The address is relative (False, False), e.g. =SUM(C1:C10), so it shifts if the
                ' formula is copied.
                totalRow.Cells(1, j).Formula = "=SUM(" & col.Address(False, False) & ")"
            Else
                ' This writes a static total that does not follow later edits to the column.
                totalRow.Cells(1, j).Value = GLB.xlApp.WorksheetFunction.Sum(col)
            End If
        Next
        ' Cells(1, 0) is the cell left of the total row. Column > 1 ensures it exists, and the
        ' label never overwrites a filled cell.
        If rng.Column > 1 AndAlso totalRow.Cells(1, 0).Value Is Nothing Then totalRow.Cells(1, 0).Value = "合计"
        Backup.Backup_DoOK("多列求和")
        Me.Close()
    End Sub

End Class
