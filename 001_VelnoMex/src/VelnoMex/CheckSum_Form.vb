' Adds a check formula under each chosen column's total. The button handler clips the selection to
' the used rows, backs up the workbook, builds one formula per column, registers an undo step and
' selects the new cells. Each formula sums the numbers above the column's last filled cell and
' subtracts that cell, so a matching total gives zero.
Imports Excel = Microsoft.Office.Interop.Excel

Namespace VelnoMex
Public Class CheckSum_Form
    Private Sub CheckSum_Form_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        On Error Resume Next
        ' Errors are ignored, so the form still opens when the selection is not a range.
        Me.Textbox_rng1.Init(AddInGlobals.AddInState._excelApp.Selection)
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        On Error Resume Next
        Dim rng As Excel.Range = Me.Textbox_rng1.GetRange
        If rng Is Nothing Then
            MsgBox("请在Ｅxcel中选择需要的数据区域", MsgBoxStyle.OkOnly, "提示")
            Exit Sub
        End If
        ' Spans the selected columns' full used rows, and is Nothing when the selection lies
        ' outside the used range.
        rng = rng.Application.Intersect(rng.Worksheet.UsedRange, rng.EntireColumn)
        If rng Is Nothing Then
            MsgBox("请在Ｅxcel中选择需要的数据区域", MsgBoxStyle.OkOnly, "提示")
            Exit Sub
        End If

        Dim newRng, r As Excel.Range
        newRng = Nothing
        WorkbookBackup.BackupManager.SaveBackupCopy(rng.Worksheet.Parent)

        For Each c As Excel.Range In rng.Columns
            r = newCheckSumCell_By_Custom_Column(c)
            If r IsNot Nothing Then
                If newRng IsNot Nothing Then
                    newRng = newRng.Application.Union(newRng, r)
                Else
                    newRng = r
                End If
            End If
        Next
        WorkbookBackup.BackupManager.RegisterUndo("分行分列-调整审定数")
        If Not newRng Is Nothing Then
            newRng.Select()
        End If

        Me.Close()
    End Sub

    Private Function newCheckSumCell_By_Custom_Column(ByVal myCol As Excel.Range) As Excel.Range
        On Error Resume Next
        Dim ws As Excel.Worksheet = myCol.Worksheet
        If ws.Application.WorksheetFunction.CountA(myCol) <= 0 Then Return Nothing
        If myCol.Columns.Count >= 2 Then Return Nothing
        Dim colNum As Integer = myCol.Column
        Dim rowNum As Integer = myCol.Row

        ' The total is the column's last non-empty cell, searched upward from the bottom of the
        ' sheet.
        Dim lastRowNum As Integer = ws.Cells(ws.Rows.Count, colNum).End(Excel.XlDirection.xlUp).Row
        Dim lastCell As Excel.Range = ws.Cells(lastRowNum, colNum)
        If lastCell.Value Is Nothing Then Return Nothing
        If Not IsNumeric(lastCell.Value) Then Return Nothing
        '审定数是数字
        Dim v As Object
        ' Skips blank and text cells such as headers, so rowNum ends on the first numeric cell.
        For i As Integer = 1 To myCol.Rows.Count
            v = myCol.Cells(i, 1).Value
            If v Is Nothing Then
                rowNum += 1
                Continue For
            End If
            If IsNumeric(v) Then
                Exit For
            Else
                rowNum += 1
            End If
        Next

        ' At least one row must lie between the start and the total. For column B with a header in
        ' row 1, numbers in rows 2 to 4 and the total in row 5, rowNum is 2 and row 6 gets
        ' =sum(B2:B4)-B5.
        If rowNum > lastRowNum - 1 Then Return Nothing

        Dim newRng As Excel.Range = ws.Range(ws.Cells(rowNum, colNum), lastCell.Offset(-1, 0))
        ' Overwrites whatever is in the cell below the total.
        lastCell.Offset(1, 0).Formula = "=sum(" & newRng.Address(False, False) & ")-" & lastCell.Address(False, False)

        Return lastCell.Offset(1, 0)
    End Function

End Class
End Namespace
