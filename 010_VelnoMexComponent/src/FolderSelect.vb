' Keeps a chosen directory path in SelectPath and mirrors it in the text box and its tooltip. The
' path can come from the browse button, a click on the text box, or typed text that is checked on
' validation. On load, a text box value that is not an existing directory is replaced by the
' desktop path. The button is refitted on load and on every resize.
Imports VelnoMex.Utils

Public Class FolderSelect
    Private _SelectPath As String = ""
    Property SelectPath As String
        Get
            Return _SelectPath
        End Get
        Set(value As String)
            _SelectPath = value
        End Set
    End Property
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Errors are skipped, so the text box and tooltip still get refreshed with the previous
        ' SelectPath.
        On Error Resume Next
        Dim dialog As FolderBrowserDialog = New FolderBrowserDialog
        dialog.Description = "请选择文件夹"
        dialog.RootFolder = Environment.SpecialFolder.Desktop
        If dialog.ShowDialog() = DialogResult.OK Then
            SelectPath = dialog.SelectedPath
        End If
        dialog.Dispose()
        tbContent.Text = SelectPath
        ToolTip1.SetToolTip(tbContent, SelectPath)
    End Sub

    Private Sub FolderSelect_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        AutoSizeComponent()
        If System.IO.Directory.Exists(tbContent.Text) Then
            SelectPath = tbContent.Text
        Else
            SelectPath = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
            tbContent.Text = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
        End If
        ToolTip1.SetToolTip(tbContent, SelectPath)
    End Sub

    Private Sub tbContent_Click(sender As Object, e As EventArgs) Handles tbContent.Click
        Button1_Click(Nothing, Nothing)
    End Sub

    Private Sub tbContent_Validated(sender As Object, e As EventArgs) Handles tbContent.Validated
        If System.IO.Directory.Exists(tbContent.Text) Then
            SelectPath = tbContent.Text
        Else
            CommHelper.MSGTT("不存在该目录", MsgBoxStyle.OkOnly, "提醒")
            ' An invalid entry reverts to the last accepted path.
            tbContent.Text = SelectPath
        End If
        ToolTip1.SetToolTip(tbContent, SelectPath)
    End Sub


    Private Sub AutoSizeComponent()

        ' With DPIMode 150, 30 * 150 / 100 gives a 45-pixel width.
        Button1.Width = 30 * DpiSetting.DPIMode / 100
        Button1.Height = tbContent.Height - 2
        Button1.Location = New Point(Me.Width - Button1.Width - 1, 1)

    End Sub

    Private Sub FolderSelect_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        AutoSizeComponent()
    End Sub

End Class
