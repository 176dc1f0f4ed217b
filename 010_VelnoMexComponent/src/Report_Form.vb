''' <summary>
''' Shows a summary dialog for one Report. It fills in a description, then picks an icon and a count
''' line from the most severe message category that has entries. A link opens ReportDetail_Form, but
''' only when the report has messages. The lbtnReport button flips its Tag between "默认弹出" and "勿扰".
''' Load resets that Tag to "默认弹出", and the OK button reads it to turn off future reports through
''' ReportManage.
''' </summary>
Public Class Report_Form

    Private CurrentReport As Report = Nothing
    Private IsShowIcon As Boolean = True

    Public Sub New(rpt As Report)
        InitializeComponent()
        CurrentReport = rpt
    End Sub


    Private Sub Report_Form_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Utils.CommHelper.PR("加载警告/错误信息窗口")
        Try
            ' Without a report, Load stops here and the labels keep their designer values.
            If CurrentReport Is Nothing Then
                Return
            End If

            If CurrentReport.Msg = "" Then
                Me.lblDescript.Text = "这是标题"
            Else
                Me.lblDescript.Text = CurrentReport.Msg
            End If
            ' The Tag must be set before any click handler reads it, or Tag.ToString would fail on
            ' Nothing.
            Me.lbtnReport_CheckedChanged()
            Me.PictureBoxIcon.Image = My.Resources.Resources.查询
            ' Errors win over warnings, and warnings win over info. For example, 0 errors and 2
            ' warnings gives the warning icon and "共检测到2个警告".
            If CurrentReport.ErrorMsgCount > 0 Then
                Me.PictureBoxIcon.Image = My.Resources.Resources.erro
                Me.lblError.Text = "共检测到" & CurrentReport.ErrorMsgCount & "个错误"
                Me.lblError.ForeColor = Color.DarkRed
            ElseIf CurrentReport.WarningMsgCount > 0 Then
                Me.PictureBoxIcon.Image = My.Resources.Resources.warning
                Me.lblError.Text = "共检测到" & CurrentReport.WarningMsgCount & "个警告"
                Me.lblError.ForeColor = Color.Orange
            ElseIf CurrentReport.InfoMsgCount > 0 Then
                Me.PictureBoxIcon.Image = My.Resources.Resources.查询
                Me.lblError.Text = "共检测到" & CurrentReport.InfoMsgCount & "个消息"
                Me.lblError.ForeColor = Color.Gray
            Else
                Me.PictureBoxIcon.Image = My.Resources.Resources.info
                Me.lblError.Text = ""
                Me.lblError.ForeColor = System.Drawing.SystemColors.ControlText
            End If
            Dim labelLength As Integer = Me.lblError.Text.Length + Me.lblDescript.Text.Length
            ' Width is estimated from the combined label text. For 30 characters at ScaleX 1.5:
            ' (30*5+30)*1.5 = 270, so the 430 minimum applies.
            Dim resWidth As Integer = CInt(VelnoMex.Native.DPI.DPIHelper.ScaleX * (labelLength * 5 + 30)) '自适应
            Me.Width = Math.Max(430, resWidth)
            Me.lkDetail.Visible = CurrentReport.MsgLst.Count > 0

            ' IsShowIcon starts True and nothing here changes it. With the icon, the panel sits
            ' one pixel to its right; without it, the panel takes the icon's place.
            If IsShowIcon Then
                PictureBoxIcon.Visible = True
                Me.fPanelInfo.Location = New Point(PictureBoxIcon.Location.X + PictureBoxIcon.Width + 1, PictureBoxIcon.Location.Y)
            Else
                PictureBoxIcon.Visible = False
                Me.fPanelInfo.Location = PictureBoxIcon.Location
            End If
        Catch ex As Exception
            Utils.CommHelper.PR(ex.ToString)
        End Try
    End Sub

  
    Private Sub lkDetail_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lkDetail.LinkClicked
        ' Closes this dialog when it was shown modally. The detail window opens non-modally at the
        ' same position.
        Me.DialogResult = Windows.Forms.DialogResult.OK

        Dim frm As New ReportDetail_Form(CurrentReport)
        frm.Show()
        frm.Location = Me.Location
    End Sub

    Private Sub ButtonOK_Click(sender As Object, e As EventArgs) Handles ButtonOK.Click
        If lbtnReport.Tag.ToString = "勿扰" Then
            ReportManage.IsShowReport = False
            ReportManage.WriteIsReport(False)
        End If
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub Report_Form_Shown(sender As Object, e As EventArgs) Handles Me.Shown

    End Sub

    Private Sub lbtnReport_Click(sender As Object, e As EventArgs) Handles lbtnReport.Click
        If lbtnReport.Tag.ToString = "默认弹出" Then '选中
            lbtnReport.BackGroundImage_Noraml = My.Resources.图标_勾选
            lbtnReport.BackGroundImage_Hover = My.Resources.图标_勾选
            lbtnReport.Tag = "勿扰"
        Else
            lbtnReport.BackGroundImage_Noraml = My.Resources.不再需要
            lbtnReport.BackGroundImage_Hover = My.Resources.图标_不勾选
            lbtnReport.Tag = "默认弹出"
        End If
    End Sub

    ''' <summary>
    ''' Puts the button in its default "默认弹出" state, so OK leaves reporting on.
    ''' </summary>
    Private Sub lbtnReport_CheckedChanged()
        lbtnReport.BackGroundImage_Noraml = My.Resources.不再需要
        lbtnReport.BackGroundImage_Hover = My.Resources.图标_不勾选
        lbtnReport.Tag = "默认弹出"
    End Sub

    Private Sub Report_Form_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

    End Sub

End Class
