' Provides a dialog for adding or editing an outgoing mail account held in mSender. On load, edit
' mode copies mSender into the fields. OK copies the fields back, checks them, and closes with
' DialogResult.OK so the caller can read mSender. The test button sends a message to the entered
' address from the current field values without touching mSender.
Imports VelnoMex.Utils
Imports VelnoMex.TeamWork.MyEmail

Public Class MailSender_Form
    ''' <summary>
    ''' The caller sets this and isAddNew before showing the form. After OK, this same object holds
    ''' the edited values.
    ''' </summary>
    Public mSender As MailSender = New MailSender

    Public isAddNew As Boolean = True

    Private Sub EmailAccount_Form_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        On Error Resume Next
        If isAddNew Then
            Me.Text = "发件人 - 新增"
            Me.Button1.Text = "添加"
        Else
            Me.Text = "发件人 - 编辑"
            Me.Button1.Text = "确定"
        End If

        If isAddNew Then
            Exit Sub
        End If

        Me.tbMail.Text = mSender.mail
        Me.tbPwd.Text = mSender.pwd
        Me.cmbSmtp.Text = mSender.smtp
        Me.cmbPort.Text = mSender.port
        Me.CheckBox1.Checked = mSender.enSSL
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        On Error Resume Next
        ' The fields are copied before the checks below, so when a check fails mSender already
        ' holds the new text.
        mSender.mail = Me.tbMail.Text
        mSender.pwd = Me.tbPwd.Text
        mSender.smtp = Me.cmbSmtp.Text
        mSender.port = Me.cmbPort.Text
        mSender.enSSL = Me.CheckBox1.Checked

        If mSender.mail = "" Or mSender.pwd = "" Or mSender.smtp = "" Or mSender.port = "" Then
            CommHelper.MSGTT("请填写完整", MsgBoxStyle.OkOnly, "表格助手")
            Exit Sub
        End If

        ' IndexOf returns -1 when there is no "@" and 0 when it comes first. For example, "@x.com"
        ' gives 0 and is rejected.
        If mSender.mail.IndexOf("@") <= 0 Then
            CommHelper.MSGTT("邮箱格式不正确", MsgBoxStyle.OkOnly, "表格助手")
            Exit Sub
        End If

        ' Setting DialogResult on a modal form closes it and returns this value to the caller.
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub


    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click

        ' Reads the controls directly rather than mSender, so a test works before anything is
        ' saved.
        Dim helper As New MailHelper(cmbSmtp.Text, cmbPort.Text, CheckBox1.Checked, tbMail.Text, tbPwd.Text, 8000)
        Dim errMsg As String = ""
        ' The account sends the message to itself. errMsg is passed in so its text can be shown if
        ' sending fails.
        Dim ret = helper.SendEmail(tbMail.Text, "", "", "测试邮件", "恭喜您！收到本邮件，说明你的邮箱账户设置成功！", "", "", errMsg)

        If Not ret Then
            CommHelper.MSGTT("发送失败！" & errMsg, MsgBoxStyle.OkOnly, "表格助手")
            Exit Sub
        End If

        CommHelper.MSGTT("测试邮件已发出，请登陆邮箱" & tbMail.Text & "检查是否收到。", MsgBoxStyle.OkOnly, "表格助手")
    End Sub

    Private Sub GroupBox2_Enter(sender As Object, e As EventArgs) Handles GroupBox2.Enter

    End Sub

    Private Sub cmbSmtp_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbSmtp.SelectedIndexChanged

    End Sub

    Private Sub cmbPort_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbPort.SelectedIndexChanged

    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Dim value = InputBox("输入smtp服务器", "自定义Stmp服务器")
        ' Adding and selecting the entered text makes it the cmbSmtp.Text that Button1 stores.
        cmbSmtp.Items.Add(value)
        cmbSmtp.SelectedItem = value
    End Sub

    Private Sub LinkLabel2_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        Dim value = InputBox("输入端口", "自定义端口")
        cmbPort.Items.Add(value)
        cmbPort.SelectedItem = value
    End Sub
End Class
