' Shows one software entry from its SoftItem field: RefreshUI maps the item's values onto the
' icon, labels, price, buy link and add/remove button, and runs on Load. Clicks on buy and on the
' main button are passed out as events, while the info and download labels open their URLs
' directly. Assign si before the control loads, or call RefreshUI again after changing it.
Imports VelnoMex.Utils

Public Class Ctl_SoftItem
    ''' <summary>
    ''' Default empty item, so RefreshUI has values to read before a caller assigns a real one.
    ''' </summary>
    Public si As New SoftItem("", False, "", "", "", -1, "", False, False, "")
    Sub RefreshUI()

        PictureBox1.Image = My.Resources.Img.system_software_installer_3_64px
        If si.appIsInner Then PictureBox1.Image = My.Resources.Img.properties_software_64px_14
        LabelIsInner.Visible = Not si.appIsInner
        LabelTitle.Text = (si.appTitle)
        LabelInfo.Text = (si.appInfo)

        If si.appInfoLink = "" Then
            lkInfo.Text = ""
        Else
            lkInfo.Text = My.Resources.MulLang.更多介绍
        End If

        ' appGold picks one of three price states: above zero shows the formatted price and the
        ' buy link, zero shows the free text, and below zero leaves a blank label and hides the
        ' buy link.
        If si.appGold > 0 Then
            LabelGold.Text = I18n.Fmts(My.Resources.MulLang._appGold_财富值, "appGold", si.appGold)
            lkBuy.Visible = True
        ElseIf si.appGold = 0 Then
            LabelGold.Text = My.Resources.MulLang.免费
            lkBuy.Visible = False
        ElseIf si.appGold < 0 Then
            LabelGold.Text = (" ")
            lkBuy.Visible = False
        End If

        ' A bought item keeps its link showing the bought text but disabled, so it cannot raise
        ' LinkBuy_Click again.
        If si.appIsBuyed Then
            lkBuy.Text = (My.Resources.MulLang.已购买)
            lkBuy.Enabled = False
        Else
            lkBuy.Text = (My.Resources.MulLang.购买)
            lkBuy.Enabled = True
        End If

        If si.appIsInstalled Then
            Button1.Text = (My.Resources.MulLang.删除)
            Button1.Image = My.Resources.Img.remove20.ToBitmap
        Else
            Button1.Text = (My.Resources.MulLang.添加)
            Button1.Image = My.Resources.Img.add_circle20.ToBitmap
        End If

        If Not si.appIsInner Then
            lblDownload.Visible = True
        Else
            lblDownload.Visible = False
        End If
    End Sub

    Private Sub Ctl_SoftItem_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        ' Draws a light gray one-pixel line along the bottom row as a separator between stacked
        ' items.
        Using p As New Pen(Color.FromArgb(210, 210, 210), 1)
            e.Graphics.DrawLine(p, 0, Me.Height - 1, Me.Width - 1, Me.Height - 1)
        End Using
    End Sub

    Private Sub Ctl_SoftItem_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        RefreshUI()
    End Sub

    Private Sub lkInfo_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lkInfo.LinkClicked
        On Error Resume Next
        If si.appInfoLink <> "" Then Process.Start(si.appInfoLink)
    End Sub

    Event LinkBuy_Click As EventHandler
    Event ButtonInstall_Click As EventHandler


    Private Sub lkBuy_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lkBuy.LinkClicked
        ' Listeners receive the item's appName as sender and Nothing as event args, not this
        ' control.
        RaiseEvent LinkBuy_Click(si.appName, Nothing)
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        RaiseEvent ButtonInstall_Click(si.appName, Nothing)
    End Sub

    Private Sub lblDownload_Click(sender As Object, e As EventArgs) Handles lblDownload.Click
        ' Any failure starting the process is ignored.
        On Error Resume Next
        Process.Start(si.downloadUrl)
    End Sub
End Class
