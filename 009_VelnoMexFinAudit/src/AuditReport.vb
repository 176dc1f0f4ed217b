' Builds a sum check for a one-row or one-column selection: the last selected cell is the total,
' the cells before it are the parts, and the cell just past the total gets SUM(parts) minus the
' total.
Imports VelnoMex.Component
Imports VelnoMex.Constant
Imports VelnoMex.Utils
Imports Excel = Microsoft.Office.Interop.Excel

Public Class AuditReport

    Public Shared Sub btn_CheckSum()
        ' With errors suppressed, only the formula write is checked through Err further down.
        On Error Resume Next
        Dim x_Rng As Excel.Range = GLB.xlApp.Selection
        If x_Rng Is Nothing Then
            CommHelper.MSGTT("请先选择区域", MsgBoxStyle.Information, "表格助手")
            Exit Sub
        End If

        If x_Rng.Cells.Count <= 1 Then
            CommHelper.MSGTT("选中区域至少要有2个单元格", MsgBoxStyle.Information, "表格助手")
            Exit Sub
        End If

        If x_Rng.Rows.Count > 1 And x_Rng.Columns.Count > 1 Then
            CommHelper.MSGTT("请先选择区域，要求单行 或 单列", MsgBoxStyle.Information, "表格助手")
            Exit Sub
        End If

        Dim x_RngResult As Excel.Range = Nothing
        Dim x_RngChild As Excel.Range = Nothing
        Dim x_RngParent As Excel.Range = Nothing
        ' For example, selecting A1:A5 makes A5 the total and A1:A4 the parts, and A6 receives
        ' =Sum(A1:A4)-A5.
        If x_Rng.Rows.Count > 1 Then '单列
            x_RngParent = x_Rng.Cells(x_Rng.Rows.Count, 1)
            x_RngChild = x_RngParent.Worksheet.Range(x_Rng.Cells(1, 1), x_Rng.Cells(x_Rng.Rows.Count - 1, 1))
            x_RngResult = x_RngParent.Offset(1, 0)
        Else
            If x_Rng.Columns.Count > 1 Then '单行
                x_RngParent = x_Rng.Cells(1, x_Rng.Columns.Count)
                x_RngChild = x_RngParent.Worksheet.Range(x_Rng.Cells(1, 1), x_Rng.Cells(1, x_Rng.Columns.Count - 1))
                x_RngResult = x_RngParent.Offset(0, 1)
            End If
        End If

        ' The target's old value is backed up before it is overwritten; Backup_DoOK runs only
        ' after the formula is written.
        Backup.Backup_RngValue(x_RngResult)
        Err.Clear()
        ' Addresses without $ signs, so the formula stays relative if copied.
        x_RngResult.Formula = "=Sum(" & x_RngChild.Address(False, False) & ")-" & x_RngParent.Address(False, False)
        If Err.Number <> 0 Then
            CommHelper.MSGTT("无法写入检查公式：" & Err.Description, MsgBoxStyle.Exclamation, "表格助手")
            Exit Sub
        End If
        Backup.Backup_DoOK("求和检查")

        '选中区域
        x_RngResult.Application.Union(x_RngResult, x_Rng).Select()
        ' Leaves the original range plus the result cell selected, with the result cell active.
        x_RngResult.Activate()
    End Sub

End Class
