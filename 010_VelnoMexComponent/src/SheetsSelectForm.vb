' Dialog that passes lstWs to SheetsSelect1 on load, then on confirm replaces lstWs with the
' chosen sheets and closes with OK.
Imports Microsoft.Office.Interop.Excel
Imports VelnoMex.Constant.GLB
Imports VelnoMex.Utils

Public Class SheetsSelectForm

    ''' <summary>
    ''' The caller fills this before showing the form and reads it back after an OK result.
    ''' </summary>
    Public lstWs As List(Of Worksheet) = Nothing

    Private Sub formLoad(sender As Object, e As EventArgs) Handles Me.Load
        Me.SheetsSelect1.InitWsList(lstWs)
    End Sub

    Private Sub btnExit_Click(sender As Object, e As EventArgs) Handles btnExit.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnProc_Click(sender As Object, e As EventArgs) Handles btnProc.Click
        lstWs = Me.SheetsSelect1.GetSelectedWs()
        ' With nothing selected, a message shows and the form stays open.
        If lstWs.Count <= 0 Then
            CommHelper.MSGTT("请选择副本表单", MsgBoxStyle.OkOnly, "Title")
            Exit Sub
        End If

        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

End Class
