' Turns the current Excel selection, a single row or column of at least two cells, into a running
' total by writing a SUM of all cells but the last into the last cell. It rejects single-cell and
' multi-row, multi-column selections with a message. It saves the target cell's value through
' BackupManager before writing and registers an undo entry afterwards.
Imports Microsoft.Office.Interop.Excel
Imports AddInGlobals
Imports WorkbookBackup

Namespace App.Excel.RangeTools
Module RangeFormulaTools
    '*******************************************
    '插入前 N 项之和公式
    '*******************************************
    Public Sub SetAdjacentRangeFormula()
        ' With this in effect, any failing call is skipped and execution continues at the next
        ' line.
        On Error Resume Next
        Dim rsltRng As Range
        Dim oSrcRng As Range
        Dim oLastCell As Range

        Dim oSelectRng As Range
        oSelectRng = AddInState._excelApp.Selection

        If oSelectRng Is Nothing Then
            MsgBox("选区无效", vbInformation, "舞动Excel")
            Exit Sub
        End If

        If oSelectRng.Cells.Count <= 1 Then
            MsgBox("选区号码只有一个。" & Chr(13) & Chr(10) & _
                "至少需要两个作为有效先决条件。", vbInformation, "舞动Excel")

            Exit Sub
        End If

        ' Only a single row or column passes; for example, B2:D3 (two rows, three columns) is
        ' rejected.
        If oSelectRng.Rows.Count > 1 And oSelectRng.Columns.Count > 1 Then
            MsgBox("选区是多行多列的区域。" & Chr(13) & Chr(10) & _
                "应该选择单行或单列进行操作。", vbInformation, "舞动Excel")

            Exit Sub
        End If

        rsltRng = Nothing
        oSrcRng = Nothing
        oLastCell = Nothing

        If oSelectRng.Rows.Count > 1 Then
            '选择区域为一列
            If oSelectRng.Rows.Count > 1 Then
                oLastCell = oSelectRng.Cells(oSelectRng.Rows.Count, 1)
                ' The sum covers every selected cell except the last, and the result lands in the
                ' last selected cell. For example, A1:A5 gives =SUM(A1:A4) in A5.
                oSrcRng = oSelectRng.Worksheet.Range(oSelectRng.Cells(1, 1), oSelectRng.Cells(oSelectRng.Rows.Count - 1, 1))
                rsltRng = oLastCell
            End If
        Else
            '选择区域为一行
            If oSelectRng.Columns.Count > 1 Then
                ' Row case: B2:E2 gives =SUM(B2:D2) in E2.
                oLastCell = oSelectRng.Cells(1, oSelectRng.Columns.Count)
                oSrcRng = oSelectRng.Worksheet.Range(oSelectRng.Cells(1, 1), oSelectRng.Cells(1, oSelectRng.Columns.Count - 1))
                rsltRng = oLastCell
            End If
        End If

        ' The backup runs before the formula overwrites the target cell, so the registered undo
        ' can restore its earlier value.
        BackupManager.BackupRangeValue(rsltRng)

        ' Address(False, False) gives relative references, such as A1:A4 rather than $A$1:$A$4.
        rsltRng.Formula = "=SUM(" & oSrcRng.Address(False, False) & ")"
        BackupManager.RegisterUndo("插入前 N 行 / 列之和")
        ' The union keeps the whole original selection selected, and Activate then makes the
        ' result cell the active cell within it.
        rsltRng.Application.Union(rsltRng, oSelectRng).Select()
        rsltRng.Activate()
    End Sub

End Module
End Namespace
