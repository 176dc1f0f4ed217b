' Gives four scopes for turning cells that hold numeric-looking text into real numbers: the
' selection, the active sheet's used range, every visible sheet of the active workbook, or every
' visible sheet of every open workbook. Button2 runs s1, s2, s3 or s4 according to the checked
' radio button, and each of these passes ranges to DoDeal. Alerts are turned off around the work.
' s1 to s3 back up the workbook before changing it, and all four call Backup_DoOK and show a
' message at the end.
Imports System.Windows.Forms
Imports Microsoft.Office.Interop.Excel
Imports VelnoMex.Constant
Imports VelnoMex.Component
Imports VelnoMex.Utils

Imports xlBook = Microsoft.Office.Interop.Excel.Workbook
Imports xlSheet = Microsoft.Office.Interop.Excel.Worksheet
Imports xlRange = Microsoft.Office.Interop.Excel.Range

Public Class FinanceToNumFmt_Form : Inherits MyForm
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Each radio button is tested separately, so every checked option runs in order; errors are
    ''' skipped rather than shown.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        On Error Resume Next
        If RadioButton1.Checked Then s1()
        If RadioButton2.Checked Then s2()
        If RadioButton3.Checked Then s3()
        If RadioButton4.Checked Then s4()
    End Sub

    ''' <summary>
    ''' Reads the whole range into an array in one call, then writes back only the cells that need
    ''' converting.
    ''' </summary>
    Public Sub DoDeal(ByVal all As xlRange)
        On Error Resume Next
        If all Is Nothing Then Exit Sub

        Dim vArr(,) As Object
        UnUseExcelHelper.ReadRange(all, vArr)

        Dim rw As Long = all.Rows.Count, cu As Long = all.Columns.Count
        Dim i As Long, j As Long, v As Object
        ' i and j index the array and also address Cells relative to the range's top-left corner,
        ' so the array's bounds must match rw and cu.
        For j = 1 To cu
            For i = 1 To rw
                v = vArr(i, j)
                If v IsNot Nothing Then
                    ' Only String values are touched. A cell already holding 5 reads as Double and
                    ' is skipped, and empty cells are skipped at the Nothing test. "12.5" passes
                    ' IsNumeric, while "abc" fails it.
                    If TypeName(v) = "String" Then
                        If IsNumeric(v) Then
                            ' The format is cleared before the string is written back, so Excel
                            ' re-parses it as a number instead of keeping it as text.
                            all.Cells(i, j).NumberFormatLocal = ""
                            all.Cells(i, j).value = v
                        End If
                    End If
                End If
            Next
        Next
    End Sub
    Public Sub s1()
        On Error Resume Next
        Dim rg As Microsoft.Office.Interop.Excel.Range = RangeHelper.GetSelectionValid()
        If rg Is Nothing Then
            CommHelper.MSGTT("请选择有效区域", MsgBoxStyle.Information, "数据助手")
            Exit Sub
        End If
        GLB.xlApp.DisplayAlerts = False
        Backup.Backup_File(rg.Worksheet.Parent)
        DoDeal(rg)
        GLB.xlApp.DisplayAlerts = True
        Backup.Backup_DoOK("文本型数字转数字")
        CommHelper.MSGTT("完成！", MsgBoxStyle.OkOnly, "数据助手")
    End Sub
    Public Sub s2()
        On Error Resume Next
        Dim rg As Microsoft.Office.Interop.Excel.Range = GLB.xlApp.ActiveSheet.UsedRange
        If rg Is Nothing Then
            CommHelper.MSGTT("当前表无效", MsgBoxStyle.Information, "数据助手")
            Exit Sub
        End If
        GLB.xlApp.DisplayAlerts = False
        Backup.Backup_File(rg.Worksheet.Parent)
        DoDeal(rg)
        GLB.xlApp.DisplayAlerts = True
        Backup.Backup_DoOK("文本型数字转数字")
        CommHelper.MSGTT("完成！", MsgBoxStyle.OkOnly, "数据助手")
    End Sub
    Public Sub s3()
        On Error Resume Next
        Dim wb As Microsoft.Office.Interop.Excel.Workbook = GLB.xlApp.ActiveWorkbook
        If wb Is Nothing Then
            CommHelper.MSGTT("当前工作簿无效", MsgBoxStyle.Information, "数据助手")
            Exit Sub
        End If
        GLB.xlApp.DisplayAlerts = False
        Backup.Backup_File(wb)
        Dim sh As Microsoft.Office.Interop.Excel.Worksheet
        For Each sh In wb.Worksheets
            ' Hidden sheets are left unchanged.
            If sh.Visible = XlSheetVisibility.xlSheetVisible Then
                Dim rg As Microsoft.Office.Interop.Excel.Range = sh.UsedRange
                If rg Is Nothing Then Continue For
                DoDeal(rg)
            End If
        Next
        GLB.xlApp.DisplayAlerts = True
        Backup.Backup_DoOK("文本型数字转数字")
        CommHelper.MSGTT("完成！", MsgBoxStyle.OkOnly, "数据助手")
    End Sub
    Public Sub s4()
        On Error Resume Next
        GLB.xlApp.DisplayAlerts = False
        Dim wb As Microsoft.Office.Interop.Excel.Workbook
        Dim sh As Microsoft.Office.Interop.Excel.Worksheet
        ' The same visible-sheet filter is applied to every sheet of every open workbook.
        For Each wb In GLB.xlApp.Workbooks
            For Each sh In wb.Worksheets
                If sh.Visible = XlSheetVisibility.xlSheetVisible Then
                    Dim rg As Microsoft.Office.Interop.Excel.Range = sh.UsedRange
                    If rg Is Nothing Then Continue For
                    DoDeal(rg)
                End If
            Next
        Next
        GLB.xlApp.DisplayAlerts = True
        Backup.Backup_DoOK("文本型数字转数字")
        CommHelper.MSGTT("完成！", MsgBoxStyle.OkOnly, "数据助手")
    End Sub
End Class
