' Adds a check formula under the total of each selected column, so a maintainer can see at a
' glance whether the total equals the sum of the numbers above it. The button handler trims the
' selection to the used range and backs up the workbook before anything is written. It then passes
' each column to DealOneCol, which writes the check cell and returns it. The returned cells are
' merged and selected before the form closes.
Imports VelnoMex.Constant
Imports VelnoMex.Utils
Imports Microsoft.Office.Interop

Public Class CheckSum_Form

    Private Sub CheckSum_Form_Load(sender As Object, e As EventArgs) Handles Me.Load
        On Error Resume Next
        ' The selection only pre-fills the range box, and any error here is ignored so the form
        ' still opens.
        Me.Textbox_rng1.Init(GLB.xlApp.Selection)
    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        On Error Resume Next
        Dim rng As Excel.Range = Me.Textbox_rng1.GetRange
        If rng Is Nothing Then
            CommHelper.MSGTT("请先选择区域", MsgBoxStyle.OkOnly, "示例工具箱")
            Return
        End If
        ' Keeps whole selected columns but only the sheet's used rows, so selecting one cell
        ' checks its entire column.
        rng = rng.Application.Intersect(rng.worksheet.UsedRange, rng.EntireColumn)
        If rng Is Nothing Then
            CommHelper.MSGTT("请先选择区域", MsgBoxStyle.OkOnly, "示例工具箱")
            Return
        End If


        Dim uR As Excel.Range = Nothing

        Component.Backup.Backup_File(rng.Worksheet.Parent)
        ' Columns that yield Nothing are skipped, and the rest are unioned so every new check cell
        ' ends up selected.
        For Each Col As Excel.Range In rng.Columns
            Dim tmp As Excel.Range = DealOneCol(Col)
            If tmp Is Nothing Then Continue For
            If uR IsNot Nothing Then
                uR = uR.Application.Union(uR, tmp)
            Else
                uR = tmp
            End If

        Next

        Component.Backup.Backup_DoOK("求和检查")

        If uR IsNot Nothing Then
            uR.Select()
        End If

        Me.Close()


    End Sub

    ''' <summary>
    ''' Example: A1 holds a text header, A2:A4 hold numbers and A5 holds the total. The header
    ''' pushes fr to 2, lr is 5, and A6 gets =Sum(A2:A4)-A5, which shows 0 when the total matches.
    ''' </summary>
    Private Function DealOneCol(ByVal usedRangeCol As Excel.Range) As Excel.Range

        On Error Resume Next

        Dim shT As Excel.Worksheet = usedRangeCol.Worksheet

        '检查 内容
        If usedRangeCol.Application.WorksheetFunction.CountA(usedRangeCol) <= 0 Then Return Nothing
        If usedRangeCol.Columns.Count >= 2 Then Return Nothing


        Dim col As Integer = usedRangeCol.Column
        Dim fr As Integer = usedRangeCol.Row

        '得到最后一行，不然 usedRange.End(3) 不可靠
        Dim lr As Integer = shT.Cells(shT.Rows.Count, col).End(Excel.XlDirection.xlUp).Row


        '判断第一个 单元格
        Dim firstC As Excel.Range = shT.Cells(lr, col)
        ' The lowest filled cell is treated as the total and must be numeric.
        If firstC.Value Is Nothing Then Return Nothing
        If Not IsNumeric(firstC.Value) Then Return Nothing


        '先找头
        For r As Integer = 1 To usedRangeCol.Rows.Count
            With usedRangeCol.Cells(r, 1)
                If .Value Is Nothing Then
                    fr += 1
                    Continue For
                End If
                If Not IsNumeric(.Value) Then
                    fr += 1
                    Continue For
                End If
                Exit For
            End With
        Next


        ' At least one data row must lie between the header and the total.
        If fr > lr - 1 Then Return Nothing

        Dim rng As Excel.Range = shT.Range(shT.Cells(fr, col), firstC.Offset(-1, 0))

        firstC.Offset(1, 0).Formula = "=Sum(" & rng.Address(False, False) & ")-" & firstC.Address(False, False)

        Return firstC.Offset(1, 0)
    End Function

End Class
