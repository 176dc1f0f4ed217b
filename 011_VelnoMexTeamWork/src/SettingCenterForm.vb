Imports Newtonsoft.Json

''' <summary>
''' 设置中心 of the cloud drive: auto-update interval, wait form while updating, keeping the shared
''' file password; saved to the user's config on the server (SetUserConfig) and used at once.
''' </summary>
Public Class SettingCenterForm
    Inherits Form
    ''' <summary>
    ''' The interval is set in whole minutes, from 1 up to 1440 (one day).
    ''' </summary>
    Private ReadOnly numMinutes As New NumericUpDown With {.Location = New Point(150, 14), .Minimum = 1, .Maximum = 1440}
    Private ReadOnly ckWait As New CheckBox With {.Text = "更新时显示等待窗口", .Location = New Point(14, 48), .AutoSize = True}
    Private ReadOnly ckPwd As New CheckBox With {.Text = "保存共享文件密码", .Location = New Point(14, 76), .AutoSize = True}

    Public Sub New()
        Text = "设置中心"
        ClientSize = New Size(320, 150)
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterScreen
        Dim ok As New Button With {.Text = "保存", .Location = New Point(150, 112)}
        Dim cancel As New Button With {.Text = "取消", .DialogResult = DialogResult.Cancel, .Location = New Point(232, 112)}
        AddHandler ok.Click, AddressOf Save_Click
        Controls.AddRange({New Label With {.Text = "自动更新间隔(分钟)", .Location = New Point(14, 17), .AutoSize = True}, numMinutes, ckWait, ckPwd, ok, cancel})
        CancelButton = cancel
        Dim cfg = CloundFileMag.TeamworkConfig
        ' The stored interval is in milliseconds and is divided by 60000 to get minutes, then
        ' clamped into the box's range so setting Value cannot throw. For example, 300000 gives 5,
        ' while 30000 gives 0.5 and 0 gives 0, and both of those become 1.
        numMinutes.Value = Math.Max(1, Math.Min(1440, CDec(cfg.UpdateTimeIntervel / 60000)))
        ckWait.Checked = cfg.UpdateShowWaitForm
        ckPwd.Checked = cfg.PasswordSaveSharedFile
    End Sub

    Private Sub Save_Click(sender As Object, e As EventArgs)
        ' Minutes are turned back into milliseconds, so 5 is stored as 300000.
        Dim cfg As New TeamworkConfigs With {.UpdateTimeIntervel = numMinutes.Value * 60000, .UpdateShowWaitForm = ckWait.Checked, .PasswordSaveSharedFile = ckPwd.Checked}
        ' The shared config is changed, and the form closed, only when the server accepts the
        ' settings. Otherwise the form stays open and nothing local changes.
        If ServerHelp.SetUserConfig(JsonConvert.SerializeObject(cfg)) Then
            ' The new values are written into the existing CloundFileMag.TeamworkConfig object
            ' rather than replacing it.
            CloundFileMag.TeamworkConfig.copy(cfg)
            Close()
        End If
    End Sub
End Class
