' Shows the signed-in user's account details. On load it displays a waiting message, fetches the
' user's info from the server as JSON and fills the labels from it. If fetching or parsing fails,
' the user is logged out, the error is shown and the form closes.
Imports VelnoMex.Component
Imports VelnoMex.Utils
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports NewMem

Public Class MyAccountForm


    Public Sub New()

        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        Label1.Text = NewMem.LoginHelper.GetLocalUserName
        PictureBox1.BackgroundImage = ImageList1.Images.Item(25)

    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Set by the Load handler and read by InituserInfo.
    ''' </summary>
    Dim userInfo As JObject

    Private Sub MyAccountForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try


            Waiter.ShowMsg("获取数据中...", "", False, 0L, False, False)

            Dim data = ServerHelp.GetUserInfo(Nothing)

            userInfo = JsonConvert.DeserializeObject(data)

            Waiter.CloseForm()


            InituserInfo()

        Catch ex As Exception
            ' The waiting message is closed here as well, so it does not stay open after a
            ' failure.
            Waiter.CloseForm()
            Logout()
            CommHelper.MSGTT(ex.Message, MsgBoxStyle.OkOnly, "表单工具箱")
            Close()
        End Try
    End Sub

    Private Sub InituserInfo()
        ' Any error while reading one field skips only that line, so the remaining labels are
        ' still filled.
        On Error Resume Next
        LabeluserName.Text = userInfo.Item("userName")
        Labelshow.Text = userInfo.Item("show")
        Labelcoin.Text = userInfo.Item("coin")
        Labelgold.Text = userInfo.Item("gold")
        Labelrole.Text = userInfo.Item("role")
        Labelmail.Text = userInfo.Item("mail")
        Labelphone.Text = userInfo.Item("phone")
        LabelQQ.Text = userInfo.Item("qq")
        Labelelse.Text = "最后登录时间" + userInfo.Item("lastLogin").ToString
    End Sub

    ''' <summary>
    ''' Called on load failure and from the logout link. It clears the login, the locally stored
    ''' expire date and the logged-in flag.
    ''' </summary>
    Private Sub Logout()
        LoginHelper.Logout()
        VipOfflineHelper.ClearLocalExpireDate()
        UserStatus.Islogged = False
    End Sub

    Private Sub LkLogout_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lkLogout.LinkClicked
        Logout()
        ' Logging out by the link also hides the cloud file panel and closes cloud files.
        CloundFileMag.HidePanel()
        TeamworkCommon.CloseCloudFiles()
        Close()
    End Sub

    Private Sub Button2_Click_1(sender As Object, e As EventArgs) Handles Button2.Click
        Process.Start("http://account.example/User/UserModify.aspx")
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Close()
    End Sub
End Class
