' Reads and writes an access key pair kept in the registry under SmsSend/AliyunAccessKey as one
' comma-joined string. On load the string is split into the two text boxes. Button1 joins them
' back, saves and closes, while Button2 closes without saving.
Imports VelnoMex.Component
Imports VelnoMex.Utils

Public Class SmsKeySetting_Form
    Private Sub SmsKeySetting_Form_Load(sender As Object, e As EventArgs) Handles Me.Load
        On Error Resume Next

        ReadKey()
    End Sub

    Private Function ReadKey() As Boolean
        On Error Resume Next

        Dim strKey As String = RegistryHelper.GetValue("SmsSend", "AliyunAccessKey", "")

        ' An absent or empty value leaves both boxes blank and returns False.
        If strKey.Length = 0 Then Return False

        ' A stored "abc,xyz" fills TextBox1 with "abc" and TextBox2 with "xyz".
        TextBox1.Text = strKey.Split(","c)(0)
        TextBox2.Text = strKey.Split(","c)(1)
        Return True
    End Function

    Private Function SaveKey() As Boolean
        Dim strKey As String

        strKey = TextBox1.Text + "," + TextBox2.Text
        Return RegistryHelper.SetValue("SmsSend", "AliyunAccessKey", strKey)
    End Function

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' The form closes whether or not the registry write succeeded.
        SaveKey()
        Me.Close()
    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        System.Diagnostics.Process.Start("http://www.vendor.example/WebService/app.aspx?action=AliyunSMSSenderRegister")
    End Sub
End Class
