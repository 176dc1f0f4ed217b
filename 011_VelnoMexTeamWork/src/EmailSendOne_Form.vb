' Sends one email over SMTP, with the active Excel workbook offered as the default attachment.
' When shown, the form fills the sender box from the stored sender accounts and the recipient box
' from the stored recent recipients, then checks the active workbook. Sending looks the chosen
' sender up again in the stored accounts, saves and closes any open workbook listed as an
' attachment, records the recipient and hands everything to the mail helper. The attachment and
' recipient boxes hold semicolon-separated lists that the browse and pick buttons append to.
Imports System.IO
Imports Microsoft.Office.Interop
Imports VelnoMex.Utils

Public Class EmailSendOne_Form

    Private Sub EmailSend_Form_Load(sender As Object, e As EventArgs) Handles Me.Load

    End Sub

    Private Sub EmailSend_Form_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Errors are suppressed here, so if reading the active workbook fails, wb stays Nothing
        ' and the invalid-workbook message is shown.
        On Error Resume Next
        Call refreshAccountName()
        Call refreshNearMailTo()
        Dim wb As Excel.Workbook = Constant.GLB.xlApp.ActiveWorkbook
        If wb Is Nothing Then
            lblStat.Text = "当前工作簿无效！"
        Else
            If Not File.Exists(wb.FullName) Then
                lblStat.Text = "当前工作簿未保存！请先保存"
            Else
                ' A workbook that exists on disk but has unsaved edits still fills the attachment
                ' box, and the status line only warns.
                If Not wb.Saved Then
                    lblStat.Text = "提示：本文档的最新修改未保存，请记得保存后再发送。"
                End If
                TextBox4.Text = wb.FullName

            End If
        End If

    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Dim frm As New EmailSenderMag_Form
        frm.ShowDialog()
        ' Reloads the list after the manager dialog closes, so accounts added or removed there
        ' appear.
        Call refreshAccountName()
    End Sub

    Private Sub refreshAccountName()
        On Error Resume Next
        cmbAccountName.Items.Clear()
        Dim lst As New List(Of MailSender)
        MailSenderHelper.ReadAllbSetting(lst)
        For Each m As MailSender In lst
            cmbAccountName.Items.Add(m.mail)
        Next
        ' Preselects the first stored account. With none stored the box stays empty and sending
        ' stops at the empty-sender check.
        If lst.Count > 0 Then
            cmbAccountName.Text = lst(0).mail
        End If
    End Sub

    Private Sub refreshNearMailTo()
        Dim lst As List(Of String) = EmailSetting.ReadRecentMailto
        cmbMailTo.Items.Clear()
        For Each m As String In lst
            cmbMailTo.Items.Add(m)
        Next
        If lst.Count > 0 Then
            ' Preselects the last entry of the stored recent list.
            cmbMailTo.Text = lst(lst.Count - 1)
        End If
    End Sub

    ''' <summary>
    ''' Owner-draws each item in black, offset 4 pixels right and down. When the list is empty,
    ''' e.Index is -1 and errors are suppressed, so the failed item lookup does not raise.
    ''' </summary>
    Private Sub Cmb1_Class_DrawItem(sender As Object, e As DrawItemEventArgs) Handles cmbAccountName.DrawItem
        On Error Resume Next
        cmbAccountName.DrawMode = DrawMode.OwnerDrawFixed
        Dim reForeColor As Brush
        e.DrawBackground()
        reForeColor = Brushes.Black
        e.Graphics.DrawString(CStr(cmbAccountName.Items(e.Index)), e.Font, reForeColor, New RectangleF(e.Bounds.X + 4, e.Bounds.Y + 4, e.Bounds.Width, e.Bounds.Height))
        e.DrawFocusRectangle()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        On Error Resume Next

        Dim sendAccountMail As String = cmbAccountName.Text
        If sendAccountMail = "" Then
            CommHelper.MSGTT("发件人邮箱未设置！请先设置.", MsgBoxStyle.OkOnly, "calvevo")
            Exit Sub
        End If
        ' For the built-in sender account, gc.DoCal(1) must return True before anything is sent.
        ' Otherwise the click ends here without a message.
        If String.Equals(sendAccountMail, MailSenderHelper.GetVelnoMexSenderMail()) Then
            Dim gc As New GoldCost
            If Not gc.DoCal(1) Then Exit Sub
        End If

        Dim lst As New List(Of MailSender)
        MailSenderHelper.ReadAllbSetting(lst)
        ' Re-reads the stored accounts rather than trusting the combo, because its text is
        ' editable and may name no stored account.
        Dim senderInfo As MailSender = MailSenderHelper.GetSender(lst, sendAccountMail)
        If senderInfo Is Nothing Then
            CommHelper.MSGTT("未找到发件人账号信息", MsgBoxStyle.OkOnly, "calvevo")
            Exit Sub
        End If

        Dim [to] As String = cmbMailTo.Text
        Dim title As String = TextBox2.Text
        Dim body As String = TextBox3.Text
        Dim attachsStr As String = TextBox4.Text
        ' Only the recipient is required. An empty title and body are allowed.
        If [to].Trim = "" Then
            CommHelper.MSGTT("收件人邮箱不能为空！", MsgBoxStyle.OkOnly, "calvevo")
            Exit Sub
        End If
        If attachsStr.Trim <> "" Then
            If CommHelper.MSGTT("即将关闭附件列表中的处于打开状态的文件，确认关闭？", MsgBoxStyle.YesNo, "calvevo") = MsgBoxResult.No Then
                Exit Sub
            Else
                ' Trimming matters because the browse button joins paths with a semicolon plus
                ' CRLF. "C:\a.xlsx;\r\nC:\b.xlsx" splits into "C:\a.xlsx" and "C:\b.xlsx", which
                ' can then equal Workbook.FullName exactly.
                Dim attachList As List(Of String) = attachsStr.Split(";"c).Select(Function(a) a.Trim()).ToList()
                ' Open listed workbooks are saved and closed before sending, so the files on disk
                ' hold the latest edits. The first failure, detected through Err after clearing
                ' it, stops the send.
                For Each wb As Excel.Workbook In Constant.GLB.xlApp.Workbooks
                    If File.Exists(wb.FullName) And attachList.Contains(wb.FullName) Then
                        Err.Clear()
                        wb.Close(True)
                        If Err.Number <> 0 Then
                            CommHelper.MSGTT("保存或关闭附件文件失败！" & Err.Description, MsgBoxStyle.OkOnly, "calvevo")
                            Exit Sub
                        End If
                    End If
                Next
            End If

        End If
        'save 
        EmailSetting.AddRecentMailto([to], 8)
        ' Built from the stored account's host, port, SSL flag, address and password. The
        ' attachment text is passed as typed, separators included.
        Dim email As New MyEmail.MailHelper(senderInfo.smtp, senderInfo.port, senderInfo.enSSL, senderInfo.mail, senderInfo.pwd, 8000)
        Dim errMsg As String = ""
        If Not email.SendEmail([to], "", "", title, body, attachsStr, "", errMsg) Then
            CommHelper.MSGTT("发送失败！" & errMsg, MsgBoxStyle.OkOnly, "calvevo")
        Else
            CommHelper.MSGTT("邮件发送成功！", MsgBoxStyle.OkOnly, "calvevo")
        End If
        ' Cleared after either outcome, which drops any save warning.
        lblStat.Text = ""
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        On Error Resume Next
        Dim ofd As New OpenFileDialog
        ofd.Title = "请选择文件"
        ofd.Filter = "所有文件|*.*"
        ' Chosen paths are appended to existing ones, each separated by a semicolon and CRLF so
        ' that every path sits on its own line.
        ofd.Multiselect = True
        If (ofd.ShowDialog = DialogResult.OK) Then
            Dim lst As List(Of String) = ofd.FileNames.ToList()
            Dim str As String = ""
            For Each fn As String In lst
                If str = "" Then
                    str = fn
                Else
                    str = str & ";" & Chr(13) & Chr(10) & fn
                End If
            Next
            If str = "" Then Exit Sub
            If TextBox4.Text = "" Then
                TextBox4.Text = str
            Else
                TextBox4.Text = TextBox4.Text & ";" & Chr(13) & Chr(10) & str
            End If


        End If
    End Sub

    Private Sub btnAddMailto_Click(sender As Object, e As EventArgs) Handles btnAddMailto.Click
        On Error Resume Next
        Dim frm As New MailRecerSelect_Form()
        If (frm.ShowDialog() = DialogResult.OK) Then
            Dim mval As String = cmbMailTo.Text
            If mval = "" Then
                cmbMailTo.Text = frm.rlt
            Else
                If mval.Substring(mval.Length - 1, 1) = ";" Then
                    mval = mval.Substring(0, mval.Length - 1)
                End If
                cmbMailTo.Text = mval & ";" & frm.rlt
            End If
        End If
    End Sub
End Class
