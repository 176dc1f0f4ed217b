' Blanks each cell in the chosen range whose value is not a number from 0 up to but not including
' 1, backing the range up first and writing inside an AppFast Enter/Quit pair.
Imports VelnoMex.UIClass.Style
Imports VelnoMex.Component
Imports VelnoMex.Constant
Imports VelnoMex.Utils
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel

Namespace VelnoMex
Public Class ClearNTime_Form
    Private Sub ClearNTime_Form_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Textbox_rng1.Init(GLB.xlApp.Selection)
    End Sub

    '取消
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    '清理N/T
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Any failing step is skipped and the next line runs, so one bad cell does not stop the
        ' loop.
        On Error Resume Next
        Dim rng As Excel.Range = Textbox_rng1.GetRange
        ' Intersect with the used range avoids scanning empty rows of whole-column selections and
        ' gives Nothing when they do not overlap.
        rng = GLB.xlApp.Intersect(rng, rng.Worksheet.UsedRange)
        If rng Is Nothing Then MSGTT(Word_SystemMsg.TimeNoNeed) : Exit Sub
        Dim arr(,) As Object = Nothing
        UnUseExcelHelper.ReadRange(rng, arr)

        Dim i As Long = rng.Rows.Count
        Dim j As Long = rng.Columns.Count

        Backup_Rng(rng)
        Dim appFast As New Component.AppFast
        appFast.Enter()
        For r As Long = 1 To i
            For c As Long = 1 To j
                ' Cells read as Nothing are left unchanged.
                Dim T As String = CStr(arr(r, c))
                If T Is Nothing Then Continue For
                If Not IsNumeric(T) Then
                    rng.Cells(r, c) = ""
                Else
                    ' For example, 0.5 is kept, while 1, -0.2 and text such as N/T are cleared.
                    If (Convert.ToDouble(T) < 0) Or (Convert.ToDouble(T) >= 1) Then
                        rng.Cells(r, c) = ""
                    End If
                End If
            Next
        Next
        appFast.Quit()
        Backup_DoOK(Word_SystemMsg.OK) '备份的结束
    End Sub

End Class
End Namespace
