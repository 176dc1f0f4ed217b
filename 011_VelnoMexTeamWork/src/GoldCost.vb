''' <summary>
''' Checks that the user has enough gold for a mail send, asks for confirmation, then charges it and
''' installs the returned sender code. The constructor refreshes the gold panel first. DoCal reads
''' the balance and compares it with the per-mail cost. After a Yes, it charges through VipGolden
''' and passes the result to MailSenderHelper. DoCal returns False without changing the sender
''' whenever a step fails or the user declines.
''' </summary>
Public Class GoldCost

    Private userGoldPanel1 As New NewMem.UserGoldPanel()

    Public Sub New()
        userGoldPanel1.RefreshGold()
    End Sub


    '计算花费多少财富值
    Private Function CalNeedGold(mailCount As Integer) As Double
        ' Cost is linear: for example, 1000 mails cost 2.16. A zero or negative count costs
        ' nothing or less, so it always passes the balance check.
        Return mailCount * 0.00216
    End Function

    Public Function DoCal(mailCount As Integer) As Boolean
        Dim totalGold As Double
        Dim errMsg As String = ""
        Dim needGold As Double = CalNeedGold(mailCount)
        If userGoldPanel1.DoGetGold(totalGold, errMsg) = False Then
            VelnoMex.Utils.CommHelper.MSGTT("获取财富值出错了：" & errMsg, MsgBoxStyle.Information, "表格助手")
            Return False
        End If
        If needGold > totalGold Then
            VelnoMex.Utils.CommHelper.MSGTT("财富值不足。本次发送需要财富值:" & needGold & ", 总计" & mailCount & "个邮件", MsgBoxStyle.Information, "表格助手")
            Return False
        End If


        Dim sure As MsgBoxResult
        sure = VelnoMex.Utils.CommHelper.MSGTT("本次发送邮件预计支出财富值:" & needGold & ", 总计" & mailCount & "个邮件" & vbCrLf & _
            "是否继续？", MsgBoxStyle.YesNo, "表格助手")
        If sure = MsgBoxResult.No Then
            Return False
        End If
        Dim mailSender = ""
        ' mailSender serves as output: on failure the code shows it as error text, and on success
        ' it treats it as the app code.
        Dim r = VipGolden.GetAppCodeAndCost_AliyunMail(totalGold, needGold, mailCount, mailSender)
        If r = False Then
            VelnoMex.Utils.CommHelper.MSGTT("出错了：" & mailSender, MsgBoxStyle.Information, "表格助手")
            Return False
        End If
        Dim appCode As String = mailSender  'returnvalue
        MailSenderHelper.SetVelnoMexSenderMail(appCode)


        Return True
    End Function
End Class
