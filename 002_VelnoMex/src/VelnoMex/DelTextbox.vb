' Deletes the text boxes on the selected worksheet whose top-left cell lies inside the current
' selection. aib first passes Task.Prepare and the selection checks, then asks for confirmation,
' and backs up the workbook before deleting anything. Errors are logged and added to the task
' rather than rethrown, and Task.ShowReport runs in every case.
Imports VelnoMex.Component
Imports VelnoMex.Constant
Imports VelnoMex.Utils

Namespace VelnoMex
Public Class DelTextbox

    Public Shared Sub aib()
        Dim xTaskName As String
        Try

            xTaskName = Nq24gwLG8nXaoprOmf.CH7Xjc1qjUGAhTTkXY.q7Qxb7LSBy()
            ' When Prepare returns False the method leaves quietly, but Finally still calls
            ' ShowReport.
            If Not Task.Prepare(xTaskName, Nothing, "", 166804) Then Exit Sub

            Dim xRng As Microsoft.Office.Interop.Excel.Range = GLB.xlApp.Selection
            ' With no selection, an informational message is shown and nothing is changed.
            If xRng Is Nothing Then
                Task.ShowError(Nq24gwLG8nXaoprOmf.CH7Xjc1qjUGAhTTkXY.F7L4CaKlAwy(), MsgBoxStyle.Information, 62406)
                Exit Sub
            End If

            '检查选区
            If CheckXl.CheckCommCondition(xRng) OrElse CheckXl.CheckIsMatch(xRng, CheckCond.CheckMatch_Sheet) Then
                Task.ShowError(CheckXl.CheckMsg, MsgBoxStyle.OkOnly, 62406)
                Exit Sub
            End If

            ' On Cancel, ShowNone is called and the method leaves before any backup or deletion.
            If Task.MSGTT(Nq24gwLG8nXaoprOmf.CH7Xjc1qjUGAhTTkXY.ckL4ryIyLRU(), MsgBoxStyle.OkCancel, Nq24gwLG8nXaoprOmf.CH7Xjc1qjUGAhTTkXY.Qr74o9V7Lly()) = MsgBoxResult.Cancel Then
                Task.ShowNone()
                Exit Sub
            End If

            Dim sheet = xRng.Worksheet

            Task.Start(AppFastType.Normal, sheet.Shapes.Count)

            ' The parent workbook is backed up before the first shape is deleted.
            Backup.Backup_File(xRng.Worksheet.Parent)

            Dim shape As Microsoft.Office.Interop.Excel.Shape
            For Each shape In sheet.Shapes
                ' Cancelling ends the loop, but deletions already made remain and Backup_DoOK
                ' still runs.
                If Task.IsCancel() Then Exit For
                ' Only the top-left cell is tested, so a box that overlaps the selection but
                ' starts above or left of it is kept.
                If GLB.xlApp.Intersect(shape.TopLeftCell, xRng) Is Nothing Then
                    Continue For
                End If
                If shape.Type <> Microsoft.Office.Core.MsoShapeType.msoTextBox Then Continue For '仅处理textbox
                shape.Delete()
            Next
            Backup.Backup_DoOK(xTaskName)
        Catch ex As Exception
            Log.Err(ex.ToString + Nq24gwLG8nXaoprOmf.CH7Xjc1qjUGAhTTkXY.okZ4FcVtRgu() + ex.StackTrace)
            Task.AddError(ex.ToString)
        Finally
            Task.ShowReport()
        End Try
    End Sub

End Class
End Namespace
