''' <summary>
''' 我的账户: the account form for the user signed in on this machine.
''' </summary>
Public Class Account
    Public Shared Sub btn_MyAccount_act()
        If Not NewMem.LoginHelper.isLocalLogin() Then
            CommHelper.MSGTT("请先登录", MsgBoxStyle.OkOnly, "数据助手")
            Return
        End If
        Dim frm As New MyAccountForm
        frm.Show()
    End Sub
End Class
