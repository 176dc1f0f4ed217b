Option Compare Text

Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports VelnoMex.Constant
Imports VelnoMex.Component
Imports VelnoMex.Utils

Namespace VelnoMex
Partial Public Class WsSplit_Form
    Inherits Component.MyForm

    ' 待处理的工作表
    Dim sheet As Worksheet

    '执行按钮
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Runtime errors here jump to the handler at the end, which reports the error and restores
        ' the buttons without recording the operation.
        On Error GoTo ErrHandler

        sheet = GLB.xlApp.ActiveSheet
        If sheet Is Nothing Then
            CommHelper.MSGTT(Res.Get("MSG_No_Activated_Workbook"), vbOKOnly, Res.Get("Text_Info"))
            Exit Sub
        End If

        '先检查输入处理
        If Me.ckAddSumfx2.Checked Then
            Dim txt As String = Me.txtSumCol2.Text
            If txt = "" OrElse Not IsValidColumnList(txt) Then
                CommHelper.MSGTT(Res.Get("MSG_SumCol_Error"), vbOKOnly, Res.Get("Text_Info"))
                Exit Sub
            End If
        End If
        If Me.ckDelCol2.Checked Then
            Dim txtDel As String = Me.txtDelCol2.Text
            If txtDel = "" OrElse Not IsValidColumnList(txtDel) Then
                CommHelper.MSGTT(Res.Get("MSG_DelCol_Error"), vbOKOnly, Res.Get("Text_Info"))
                Exit Sub
            End If
        End If

        '提示行数
        If Not (sheet.UsedRange.Rows.Count < sheet.Rows.Count) Then
            ' Warns only when the used range spans every row of the sheet.
            CommHelper.MSGTT(CStr(ResText.FormatArray(Res.Get("MSG_Hidden_Rows"), "MSG_FormatArray_Index_and_Value", New Object() {sheet.Rows.Count})), vbInformation, Res.Get("Text_Info"))
        End If

        '备份
        Backup.Backup_File(CType(sheet.Parent, Workbook))

        ' Both buttons stay disabled while the split runs, so it cannot be started twice or the
        ' form closed midway.
        Me.Button3.Enabled = False
        Me.Button5.Enabled = False

        Me.Button3.Text = Res.Get("Text_Processing")

        xlWs = sheet : SplitByRowCount()

        Me.Button3.Text = Res.Get("Text_OK")

        ' Reached only when no error reaches the handler below; SplitByRowCount skips its own
        ' failing statements and reports a failed save itself.
        Me.Button3.Enabled = True
        Me.Button5.Enabled = True

        '备份
        Backup.Backup_DoOK(Res.Get("Text_WsSplit"))
        Exit Sub
ErrHandler:
        Me.Button3.Text = Res.Get("Text_OK")
        Me.Button3.Enabled = True
        Me.Button5.Enabled = True
        CommHelper.MSGTT(Err.Description, vbOKOnly, Res.Get("Text_Info"))
    End Sub

    '取消按钮
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Me.Close()
    End Sub
End Class
End Namespace
