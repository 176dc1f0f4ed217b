' A dialog that lists the active workbook's non-visible worksheets and makes the checked ones
' visible again. Load takes the active workbook from the shared Excel application and closes at
' once if there is none. The OK button wraps the change between Backup_File and Backup_DoOK, and
' the two check boxes only change which list items are checked.
Imports Microsoft.Office.Interop

Public Class SheetUnHide_Form

    Private m_wb As Excel._Workbook = Nothing

    Private Sub SheetUnHide_Form_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        m_wb = Constant.GLB.xlApp.ActiveWorkbook

        If m_wb Is Nothing Then
            VelnoMex.Utils.CommHelper.MSGTT("当前工作簿无效", MsgBoxStyle.OkOnly, "示例工具箱")
            Me.Close()
            Return
        End If

        InitHideSheet()

    End Sub

    Public Sub InitHideSheet()

        With cklst_ws
            .Items.Clear()
            Dim ws As Excel.Worksheet

            For Each ws In m_wb.Worksheets
                ' Hidden and very hidden sheets both differ from xlSheetVisible, so both are
                ' listed, and each starts checked.
                If ws.Visible <> Excel.XlSheetVisibility.xlSheetVisible Then
                    .Items.Add(ws.Name, True)
                End If

            Next

        End With

    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        On Error Resume Next
        Dim i As Integer = 0
        Dim lst As List(Of String) = New List(Of String)
        For i = 0 To cklst_ws.Items.Count - 1
            If cklst_ws.GetItemChecked(i) Then
                lst.Add(cklst_ws.GetItemText(cklst_ws.Items(i)))
            End If
        Next

        ' Nothing is backed up or changed when no item is checked, and the dialog stays open after
        ' the message.
        If lst.Count = 0 Then
            Utils.CommHelper.MSGTT("没有要取消的隐藏工作表", MsgBoxStyle.OkOnly, "示例工具箱")
            Return
        End If

        VelnoMex.Component.Backup.Backup_File(m_wb)

        For Each sheetName As String In lst
            m_wb.Worksheets(sheetName).Visible = Microsoft.Office.Interop.Excel.XlSheetVisibility.xlSheetVisible
        Next

        VelnoMex.Component.Backup.Backup_DoOK("取消隐藏工作表")

        Me.Close()

    End Sub

    ''' <summary>
    ''' Checks every item on any change of the box's state, including when it is being unchecked.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged

        Dim i As Integer = 0
        For i = 0 To cklst_ws.Items.Count - 1
            cklst_ws.SetItemChecked(i, True)
        Next

    End Sub

    Private Sub CheckBox2_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox2.CheckedChanged
        Dim i As Integer = 0
        For i = 0 To cklst_ws.Items.Count - 1
            cklst_ws.SetItemChecked(i, Not cklst_ws.GetItemChecked(i))
        Next

    End Sub
End Class
