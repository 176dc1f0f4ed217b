' Lets the user manage a list of sending mail accounts held in memory in mlst. On load the list is
' read from stored settings. Add and edit open MailSender_Form as a dialog. After every add, edit
' or delete, the whole list is written back with WriteAllbSetting, and RefreshLv then rebuilds the
' ListView from it. The account whose address equals GetVelnoMexSenderMail is marked in the list
' and refused by edit, delete and test. Export copies the selected addresses into Excel cells, and
' test sends a message from the chosen account to itself.
Imports VelnoMex.Utils
Imports VelnoMex.Utils.CommHelper
Imports VelnoMex.Constant.GLB
Imports VelnoMex.Component

Public Class EmailSenderMag_Form
    ''' <summary>
    ''' All handlers change this list, and the ListView is only a view rebuilt from it. Rows are
    ''' matched back to entries by address text through GetSender.
    ''' </summary>
    Dim mlst As New List(Of MailSender)
    Private Sub EmailSenderMag_Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next
        ListView1.View = View.Details
        ListView1.FullRowSelect = True
        ListView1.Columns.Add("邮箱", 140)
        ListView1.Columns.Add("邮箱密码", 75)
        ListView1.Columns.Add("Smtp服务器", 120)
        ListView1.Columns.Add("端口", 45)
        ListView1.Columns.Add("SSL", 45)
        ' The sixth, untitled column is filled only for the special sender row.
        ListView1.Columns.Add("", 150)
        MailSenderHelper.ReadAllbSetting(mlst)
        Call RefreshLv()
    End Sub

    Private Sub RefreshLv()
        On Error Resume Next
        ListView1.Items.Clear()
        For Each item As MailSender In mlst
            With ListView1.Items.Add(item.mail)
                ' The password column always shows a fixed mask instead of pwd.
                .SubItems.Add("***")
                .SubItems.Add(item.smtp)
                .SubItems.Add(item.port)
                .SubItems.Add(IIf(item.enSSL, "启用", "-"))
                If (String.Equals(item.mail, MailSenderHelper.GetVelnoMexSenderMail)) Then
                    .SubItems.Add("收费发件地址")
                End If
            End With
        Next
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        On Error Resume Next
        Dim fMagSender As New MailSender_Form
        fMagSender.isAddNew = True
        If fMagSender.ShowDialog() = Windows.Forms.DialogResult.OK Then
            mlst.Add(fMagSender.mSender)
            MailSenderHelper.WriteAllbSetting(mlst)
            Call RefreshLv()
        End If
    End Sub

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        On Error Resume Next
        If Not (ListView1.SelectedItems.Count = 1) Then
            MSGTT("请选择一项", MsgBoxStyle.OkOnly, "办公助手")
            Exit Sub
        End If
        ' The first column holds the mail address, which serves as the lookup key into mlst.
        Dim tMail As String = ListView1.SelectedItems(0).Text
        If String.Equals(tMail, MailSenderHelper.GetVelnoMexSenderMail) Then
            MSGTT("此邮箱不可编辑", MsgBoxStyle.OkOnly, "办公助手")
            Exit Sub
        End If
        Dim tSender As MailSender = MailSenderHelper.GetSender(mlst, tMail)
        If tSender Is Nothing Then
            MSGTT("未能找到:" & Me.Name, MsgBoxStyle.OkOnly, "办公助手")
            Exit Sub
        End If
        Dim fMagSender As New MailSender_Form
        fMagSender.isAddNew = False
        fMagSender.mSender = tSender
        If fMagSender.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' The old entry is removed and the dialog's result is appended, so an edited account
            ' moves to the end of the list and of the view.
            mlst.Remove(tSender)
            mlst.Add(fMagSender.mSender)
            MailSenderHelper.WriteAllbSetting(mlst)
            Call RefreshLv()
        End If
    End Sub

    Private Sub btnDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDel.Click
        On Error Resume Next
        If Not (ListView1.SelectedItems.Count > 0) Then
            MSGTT("请至少选择一项", MsgBoxStyle.OkOnly, "办公助手")
            Exit Sub
        End If
        If MSGTT("确认删除选中项？", vbYesNo, "办公助手") = vbNo Then
            Exit Sub
        End If
        ' Each selected row is handled on its own. The special sender is skipped with a message
        ' while the others are still removed, and the settings are written once after the loop.
        For Each item In ListView1.SelectedItems
            Dim tMail As String = item.Text
            If String.Equals(tMail, MailSenderHelper.GetVelnoMexSenderMail) Then
                MSGTT(tMail & "不可删除", MsgBoxStyle.OkOnly, "办公助手")
                Continue For
            End If
            Dim tSender As MailSender = MailSenderHelper.GetSender(mlst, tMail)
            If tSender Is Nothing Then
                MSGTT("未能找到:" & Me.Name, MsgBoxStyle.OkOnly, "办公助手")
                Exit Sub
            End If
            mlst.Remove(tSender)
        Next
        MailSenderHelper.WriteAllbSetting(mlst)
        Call RefreshLv()
    End Sub

    Private Sub ListView1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        btnEdit_Click(sender, e)
    End Sub

    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click
        On Error Resume Next
        If Not (ListView1.SelectedItems.Count > 0) Then
            MSGTT("请至少选中一项", MsgBoxStyle.OkOnly, "办公助手")
            Exit Sub
        End If
        ' Type:=8 makes Excel's InputBox return a range. Only the top-left cell of that range is
        ' used as the start.
        Dim target As Microsoft.Office.Interop.Excel.Range = xlApp.InputBox("选择一个起始单元格，用于存放邮箱", "存放位置", Type:=8)
        If target Is Nothing Then Exit Sub
        target = target.Cells(1, 1)
        ' Type:=1 asks for a number, and it defaults to the count of selected rows.
        Dim outNum As Integer = xlApp.InputBox("输入本次发送，需要的发件人邮箱总数", "需要的发件人邮箱总数", ListView1.SelectedItems.Count, Type:=1)
        If outNum <= 0 Then Exit Sub
        For i = 0 To outNum - 1
            ' The Mod cycles through the selected addresses. For example, with 2 rows selected and
            ' outNum 5, the indices are 0,1,0,1,0, written down five consecutive cells.
            Dim index As Integer = i Mod (ListView1.SelectedItems.Count)
            target.Offset(i, 0).Value = ListView1.SelectedItems(index).SubItems.Item(0).Text
        Next
    End Sub

    Private Sub btnTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTest.Click
        On Error Resume Next
        If Not (ListView1.SelectedItems.Count = 1) Then
            MSGTT("请选择一项", MsgBoxStyle.OkOnly, "办公助手")
            Exit Sub
        End If
        Dim tMail As String = ListView1.SelectedItems(0).Text
        If String.Equals(tMail, MailSenderHelper.GetVelnoMexSenderMail) Then
            MSGTT(tMail & "此邮箱无需测试", MsgBoxStyle.OkOnly, "办公助手")
            Exit Sub
        End If
        Dim tSender As MailSender = MailSenderHelper.GetSender(mlst, tMail)
        If tSender Is Nothing Then
            MSGTT("未能找到:" & Me.Name, MsgBoxStyle.OkOnly, "办公助手")
            Exit Sub
        End If
        ' The test uses the account's own SMTP settings and sends to its own address. Any error
        ' text placed in errs is shown on failure.
        Dim mHelper As New MyEmail.MailHelper(tSender.smtp, tSender.port, tSender.enSSL, tSender.mail, tSender.pwd, 8000)
        Dim errs As String = ""
        If Not mHelper.SendEmail(tSender.mail, "", "", "测试邮件", "恭喜您！收到本邮件，说明你的邮箱账户设置成功！", "", "", errs) Then
            MSGTT("发送失败！" & errs, MsgBoxStyle.OkOnly, "办公助手")
            Exit Sub
        End If
        MSGTT("测试邮件已发出，请登陆邮箱" & tSender.mail & "检查是否收到。", MsgBoxStyle.OkOnly, "办公助手")
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Process.Start("http://www.tooldesk.example/WebService/app.aspx?action=AliyunEmailSenderRegister")

    End Sub
End Class
