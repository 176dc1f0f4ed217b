''' <summary>
''' 收件人: add (isAddNew) or edit one recipient of the address book: name, mail, group.
''' </summary>
Public Class MailRever_Form
    Inherits Form
    ''' <summary>
    ''' isAddNew picks the title in OnLoad and decides in OK_Click whether recver is replaced by a
    ''' fresh MailRecver. For an edit, the caller sets recver beforehand, so the fields start filled
    ''' and that same object is changed.
    ''' </summary>
    Public isAddNew As Boolean = True
    Public recver As New MailRecver
    Private ReadOnly txtName As New TextBox With {.Location = New Point(70, 12), .Width = 260}
    Private ReadOnly txtMail As New TextBox With {.Location = New Point(70, 44), .Width = 260}
    ''' <summary>
    ''' The combo's text can be edited, so a group not in the list can be typed and is saved as
    ''' typed.
    ''' </summary>
    Private ReadOnly cbGroup As New ComboBox With {.Location = New Point(70, 76), .Width = 260}

    Public Sub New()
        ClientSize = New Size(344, 146)
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterScreen
        Dim ok As New Button With {.Text = "确定", .Location = New Point(174, 110)}
        Dim cancel As New Button With {.Text = "取消", .DialogResult = DialogResult.Cancel, .Location = New Point(255, 110)}
        AddHandler ok.Click, AddressOf OK_Click
        Controls.AddRange({New Label With {.Text = "姓名", .Location = New Point(12, 15), .AutoSize = True}, txtName,
                           New Label With {.Text = "邮箱", .Location = New Point(12, 47), .AutoSize = True}, txtMail,
                           New Label With {.Text = "分组", .Location = New Point(12, 79), .AutoSize = True}, cbGroup, ok, cancel})
        CancelButton = cancel
    End Sub

    Protected Overrides Sub OnLoad(e As EventArgs)
        Text = If(isAddNew, "添加收件人", "编辑收件人")
        For Each g In MailRecverHelper.GetGroupList()
            ' GroupALL is left out of the choices, so it can't be assigned to a recipient.
            If g <> MailRecverHelper.GroupALL Then cbGroup.Items.Add(g)
        Next
        txtName.Text = recver.name : txtMail.Text = recver.mail
        ' A recipient without a group shows GroupUnknown rather than an empty box.
        cbGroup.Text = If(recver.group = "", MailRecverHelper.GroupUnknown, recver.group)
        MyBase.OnLoad(e)
    End Sub

    Private Sub OK_Click(sender As Object, e As EventArgs)
        ' Only a non-blank name and an "@" anywhere in the mail are checked, so "a@" passes. On
        ' failure DialogResult stays unset and the dialog stays open.
        If txtName.Text.Trim() = "" OrElse Not txtMail.Text.Contains("@") Then
            MessageBox.Show("请填写姓名和正确的邮箱")
            Return
        End If
        If isAddNew Then recver = New MailRecver
        recver.name = txtName.Text.Trim()
        recver.mail = txtMail.Text.Trim()
        recver.group = cbGroup.Text.Trim()
        ' Setting DialogResult to OK closes the modal dialog, and the caller then reads recver.
        DialogResult = DialogResult.OK
    End Sub
End Class
