' Shows a downloadable tool entry by reusing the Ctl_SoftItem layout with different main-button
' states. Its RefreshUI shadows the base method instead of overriding it, so it applies only when
' called on this type, as its own Load handler does. The main button reads open or download, and
' clicking Label1 removes the installed tool folder before triggering that button.
Imports VelnoMex.Utils

Public Class Ctl_ToolItem
    Inherits Ctl_SoftItem

    Overloads Sub RefreshUI()

        PictureBox1.Image = My.Resources.Img.system_software_installer_3_64px
        If si.appIsInner Then PictureBox1.Image = My.Resources.Resources.properties_software_64px_14
        LabelIsInner.Visible = Not si.appIsInner
        LabelTitle.Text = (si.appTitle)
        LabelInfo.Text = (si.appInfo)

        If si.appInfoLink = "" Then
            lkInfo.Text = ""
        Else
            lkInfo.Text = My.Resources.MulLang.更多介绍
        End If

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

        If si.appIsBuyed Then
            lkBuy.Text = (My.Resources.MulLang.已购买)
            lkBuy.Enabled = False
        Else
            lkBuy.Text = (My.Resources.MulLang.购买)
            lkBuy.Enabled = True
        End If

        ' Installed tools offer open and others offer download, where the base class shows remove
        ' and add.
        If si.appIsInstalled Then
            Button1.Text = (My.Resources.MulLang.打开)
            Button1.Image = My.Resources.Resources.Start_16pxt
        Else
            Button1.Text = (My.Resources.MulLang.下载)
            Button1.Image = My.Resources.Resources.download
        End If

        If Not si.appIsInner Then
            lblDownload.Visible = True
        Else
            lblDownload.Visible = False
        End If
    End Sub

    Private Sub Ctl_ToolItem_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        RefreshUI()
    End Sub

    Private Sub Label1_Click(sender As Object, e As EventArgs) Handles Label1.Click
        If si.appIsInstalled Then
            ' Recursively deletes the folder named after appName under AppPath\Tools, then clears
            ' the installed flag so the item's state matches the reset button below.
            IO.Directory.Delete(IO.Path.Combine(Constant.GLB.AppPath, "Tools", si.appName), True)
            si.appIsInstalled = False
        End If

        Button1.Text = (My.Resources.MulLang.下载)
        Button1.Image = My.Resources.Resources.download

        ' Fires the base Button1 handler, which raises ButtonInstall_Click with appName after the
        ' reset.
        Button1.PerformClick()
    End Sub
End Class
