''' <summary>
''' 会员注册/激活提示（VIP.ShowRegDlg 打开）。激活时重新向授权库核对；未授权时保持提示。
''' </summary>
Public Class VIPReg_Form
    Inherits MyForm

    Private lblTitle As New Label With {.Dock = DockStyle.Top, .Height = 40, .Font = New Font("微软雅黑", 14.0!), .TextAlign = ContentAlignment.MiddleCenter}
    Private lblInfo As New Label With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter}
    Private pnlButtons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 40, .FlowDirection = FlowDirection.RightToLeft}
    Private WithEvents btnReg As New Button With {.AutoSize = True}
    Private WithEvents btnContact As New Button With {.AutoSize = True}

    ''' <summary>
    ''' 来源（打开本窗口的功能标识）
    ''' </summary>
    Public Source As String = ""

    ''' <summary>
    ''' The arguments fill the caption, both labels and both button captions, and source is kept in
    ''' Source for the caller to read.
    ''' </summary>
    Public Sub New(title As String, info As String, regText As String, contactText As String, source As String)
        Text = title
        Size = New Size(420, 220)
        lblTitle.Text = title
        lblInfo.Text = info
        btnReg.Text = regText
        btnContact.Text = contactText
        Me.Source = source
        pnlButtons.Controls.Add(btnReg)
        pnlButtons.Controls.Add(btnContact)
        ' Docked controls are laid out from the last added back, so the button bar and title take
        ' the bottom and top first and lblInfo fills what remains.
        Controls.Add(lblInfo)
        Controls.Add(lblTitle)
        Controls.Add(pnlButtons)
    End Sub

    ''' <summary>
    ''' Activation asks VIP.IsToolsPermitAvaible again; only a permitted result closes the dialog
    ''' with OK, otherwise it stays open showing the failure text.
    ''' </summary>
    Private Sub btnReg_Click(sender As Object, e As EventArgs) Handles btnReg.Click
        If VIP.IsToolsPermitAvaible() Then
            DialogResult = DialogResult.OK
            Close()
        Else
            lblInfo.Text = "未能激活：当前未注册，也不在试用期内。"
        End If
    End Sub

    Private Sub btnContact_Click(sender As Object, e As EventArgs) Handles btnContact.Click
        ' The help link is chosen by this form's Name.
        Tip.GoToHelpLink(Me.Name)
    End Sub
End Class
