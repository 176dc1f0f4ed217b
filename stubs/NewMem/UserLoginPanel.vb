Imports System.Drawing
Imports System.Windows.Forms

' Stand-in for NewMem.UserLoginPanel, the sign-in panel of the outside sign-in service: name and
' password boxes and a button that signs in through LoginHelper; once signed in it shows the name
' and a sign-out link.
Namespace NewMem
    Public Class UserLoginPanel
        Inherits UserControl

        Private ReadOnly txtName As New TextBox With {.Width = 90}
        Private ReadOnly txtPwd As New TextBox With {.Width = 90, .UseSystemPasswordChar = True}
        Private ReadOnly btnLogin As New Button With {.Text = "登录", .AutoSize = True}
        Private ReadOnly lblUser As New Label With {.AutoSize = True}
        Private ReadOnly lnkLogout As New LinkLabel With {.Text = "退出", .AutoSize = True}

        Public Sub New()
            Dim flow As New FlowLayoutPanel With {.AutoSize = True, .WrapContents = False, .Dock = DockStyle.Fill}
            flow.Controls.AddRange({txtName, txtPwd, btnLogin, lblUser, lnkLogout})
            Controls.Add(flow)
            AddHandler btnLogin.Click, Sub()
                                           If txtName.Text.Trim() = "" Then Return
                                           LoginHelper.Login(txtName.Text.Trim(), txtPwd.Text)
                                           ShowState()
                                       End Sub
            AddHandler lnkLogout.LinkClicked, Sub()
                                                  LoginHelper.Logout()
                                                  ShowState()
                                              End Sub
            ShowState()
        End Sub

        Private Sub ShowState()
            Dim isIn As Boolean = LoginHelper.isLocalLogin()
            txtName.Visible = Not isIn
            txtPwd.Visible = Not isIn
            btnLogin.Visible = Not isIn
            lblUser.Visible = isIn
            lnkLogout.Visible = isIn
            lblUser.Text = LoginHelper.GetLocalUserName()
        End Sub
    End Class
End Namespace
