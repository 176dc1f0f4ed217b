' Turns a worksheet in the active workbook into a bulk-email list and sends one mail per row.
' WsInit creates or clears the sheet and lays out a title row and a header row with 14 columns:
' sender, recipient, reply-to, cc, bcc, subject, body, six attachment paths and a result column.
' The send button validates column A, may ask GoldCost to approve the run, then calls
' DoSendNormal, which walks data rows from row 3 and writes each outcome into column N. All
' handlers reach the sheet through m_ws, so DoInit must run first. The delete link later removes
' rows marked as sent.
Imports DevComponents.DotNetBar
Imports VelnoMex.Constant
Imports VelnoMex.Utils
Imports Microsoft.Office.Interop
Public Class EmailMulti_Pane


    ''' <summary>
    ''' WsInit looks up this sheet name in the active workbook, and gives it to the sheet when it
    ''' has to create one.
    ''' </summary>
    Private wsName As String = "邮件群发"
    ''' <summary>
    ''' Stays Nothing until WsInit finds or creates the sheet; the click handlers test it before
    ''' reading rows.
    ''' </summary>
    Private m_ws As Excel.Worksheet = Nothing


    Private Sub EmailMulti_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        On Error Resume Next
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        Try


            If m_ws Is Nothing Then
                CommHelper.MSGTT("未找到邮件批量发送表！", MsgBoxStyle.Information, "calvevo")
                Return
            End If

            '发送列表
            Dim lastrow As Integer = m_ws.Range("A" & m_ws.Rows.Count).End(Excel.XlDirection.xlUp).Row
            ' End(xlUp) from the bottom of column A gives the last non-empty sender cell. Rows 1
            ' and 2 hold the title and headers, so a value of 2 or less means there are no data
            ' rows. Senders in A3:A7 give 7, so rows 3 to 7 are checked.
            If lastrow <= 2 Then
                CommHelper.MSGTT("（A列）发件人邮箱未填写", MsgBoxStyle.Information, "calvevo")
                Return
            End If

            Dim fromnum As Integer = 0
            Dim myfromm As Excel.Range
            ' Counts rows whose sender equals GetVelnoMexSenderMail. GoldCost.DoCal is consulted
            ' only when that count is above zero, and a False result abandons the send.
            For row As Integer = 3 To lastrow
                Dim m As String = m_ws.Cells(row, 1).Value
                If String.Equals(m, MailSenderHelper.GetVelnoMexSenderMail) Then
                    fromnum += 1
                End If
            Next

            If fromnum > 0 Then
                Dim costdlg As New GoldCost()
                If costdlg.DoCal(fromnum) = False Then
                    Return
                End If
            End If

            ' Sender validation runs after the cost dialog, so a run that was approved can still
            ' be stopped here by an unknown or malformed sender.
            myfromm = m_ws.Range(m_ws.Cells(3, 1), m_ws.Cells(lastrow, 1))
            If CheckSenders(myfromm) = False Then Return

            ' DoSendNormal calls DoEvents, so clicks are processed during the send; disabling the
            ' button keeps a second click from starting a nested run.
            Button1.Text = "正在发送"
            Button1.Enabled = False
            DoSendNormal()
            Button1.Text = "开始发送"
            Button1.Enabled = True
            UserGoldPanel1.RefreshGold()
        Catch ex As Exception
            Log.Err(ex.Source & vbCrLf & ex.Message)
        End Try
    End Sub

    Public Sub DoSendNormal()
        Try


            m_ws.Activate()

            Dim senderlist As New List(Of MailSender)
            ' The configured senders are read once per run, and every row is matched against this
            ' list.
            MailSenderHelper.ReadAllbSetting(senderlist)
            ' Seconds to wait after each row that reaches the mail helper.
            Dim TimeGap As Integer = TextBox_Num1.GetNum()


            '发送列表
            Dim firstrow As Integer = 3
            Dim lastrow As Integer = m_ws.Range("A" & m_ws.Rows.Count).End(Excel.XlDirection.xlUp).Row
            If lastrow <= 2 Then
                CommHelper.MSGTT("邮件发送列表不能为空", MsgBoxStyle.Information, "calvevo")
                Return
            End If

            ' Counts rows from firstrow to lastrow and drives the progress bar. Rows 3 to 12 give
            ' 10 mails.
            Dim MailCount As Integer = lastrow - firstrow + 1
            Button1.Text = "发送中.."
            lblStat.Text = "开始发送中.."
            Application.DoEvents()
            Dim mcount As Integer = 0
            For row As Integer = firstrow To lastrow
                Dim rr As Excel.Range = m_ws.Cells(row, 1)
                ' Offset 13 from column A is column N, the result cell that WriteResult fills.
                Dim rre As Excel.Range = rr.Offset(0, 13)

                Dim fromm As String = rr.Offset(0, 0).Value
                Dim tom As String = rr.Offset(0, 1).Value
                Dim replym As String = rr.Offset(0, 2).Value
                Dim ccm As String = rr.Offset(0, 3).Value
                Dim bccm As String = rr.Offset(0, 4).Value
                Dim sub_ As String = rr.Offset(0, 5).Value
                Dim body_ As String = rr.Offset(0, 6).Value

                ' Offsets 7 to 12 cover columns H to M, the six attachment cells. They are joined
                ' into one ";"-separated string.
                Dim atts_ As String = ReadAttsFromRange(rr.Worksheet.Range(rr.Offset(0, 7), rr.Offset(0, 12)))

                ' Null cells become empty strings so IndexOf and the mail helper get text.
                ' Reply-to, cc and bcc are passed on unchanged.
                If tom Is Nothing Then tom = ""
                If sub_ Is Nothing Then sub_ = ""
                If body_ Is Nothing Then body_ = ""
                If atts_ Is Nothing Then atts_ = ""

                mcount += 1
                lblStat.Text = "发送第" & rr.Row & "行.."
                ' The division is done in floating point and the result is stored as an integer.
                ' After row 1 of 3 this gives 33.33, which becomes 33; after the fourth of 10 rows
                ' it gives 40.
                ProgressBar1.Value = (mcount / MailCount) * 100
                Application.DoEvents()

                Dim errstr As String = ""
                ' Finds the configured account for this row's sender address. When no account
                ' matches, the row is marked red and no wait follows.
                Dim sender As MailSender = MailSenderHelper.GetSender(senderlist, fromm)
                If sender Is Nothing Then
                    WriteResult(rre, "发件人账号信息不存在", False)
                Else
                    ' Only checks that an "@" is present, so a comma-separated list of recipients
                    ' passes this test.
                    If tom.IndexOf("@") < 0 Then
                        WriteResult(rre, "收地址格式错误", False)
                    Else
                        ' A new helper is built for each row from the matched sender's SMTP host,
                        ' port, SSL flag, account and password.
                        Dim _nEmailHelper As New MyEmail.MailHelper(sender.smtp, sender.port, sender.enSSL, sender.mail, sender.pwd, 8000)
                        If _nEmailHelper.SendEmailWithReplyTo(tom, replym, ccm, bccm, sub_, body_, atts_, "", sender, errstr) = False Then
                            WriteResult(rre, "失败：" & errstr, False)
                        Else
                            WriteResult(rre, "已发送", True)
                        End If
                        ' The wait follows both success and failure. It runs in one-second steps
                        ' with DoEvents so the pane keeps repainting; a gap of 0 skips it.
                        For tmmm As Integer = 1 To TimeGap
                            Threading.Thread.Sleep(1000)
                            Application.DoEvents()
                        Next
                    End If
                End If
            Next


            Button1.Text = "开始发送"
            lblStat.Text = "全部完成"
            ProgressBar1.Value = 100
            Application.DoEvents()
            ' The bar is shown at 100 and then reset to 0, ready for the next run.
            ProgressBar1.Value = 0
            CommHelper.MSGTT("全部完成", MsgBoxStyle.OkOnly, "calvevo")

        Catch ex As Exception
            Log.Err(ex.StackTrace & vbCrLf & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the range into a 2-D array, indexed from 1 as the loops use it, and skips blank cells.
    ''' It shows a message and returns False at the first cell that lacks "@" or matches no
    ''' configured sender, and returns True when every non-empty cell passes.
    ''' </summary>
    Private Function CheckSenders(tar As Excel.Range) As Boolean
        On Error Resume Next


        Dim senderlist As New List(Of MailSender)
        MailSenderHelper.ReadAllbSetting(senderlist)

        Dim t(,) As Object = Nothing
        Call UnUseExcelHelper.ReadRange(tar, t)
        Dim lo As Long = tar.Rows.Count
        Dim co As Long = tar.Columns.Count
        For ro As Long = 1 To lo
            For col As Long = 1 To co
                Dim s As String = t(ro, col)

                If s Is Nothing Then s = ""
                If s = "" Then Continue For

                If s.IndexOf("@") < 0 Then
                    CommHelper.MSGTT("" & s & " 不是有效的邮箱地址", MsgBoxStyle.Information, "calvevo")
                    Return False
                End If
                Dim sender As MailSender = MailSenderHelper.GetSender(senderlist, s)
                If sender Is Nothing Then
                    CommHelper.MSGTT("" & s & "不在已有的发件人列表中，请先添加此发件人", MsgBoxStyle.Information, "calvevo")
                    Return False
                End If
            Next
        Next


        Return True
    End Function

    ''' <summary>
    ''' Writes the message into the result cell in dark green for success or red for failure. ToOle
    ''' converts the .NET colour to the integer form that Excel's Font.Color takes.
    ''' </summary>
    Private Sub WriteResult(r As Excel.Range, msg As String, Optional isSucced As Boolean = True)
        On Error Resume Next
        If isSucced Then
            r.Value = msg
            r.Font.Color = ColorTranslator.ToOle(Color.DarkGreen)
        Else
            r.Value = msg
            r.Font.Color = ColorTranslator.ToOle(Color.Red)
        End If
    End Sub

    Private Function ReadAttsFromRange(tar As Excel.Range) As String
        On Error Resume Next

        Dim farr As String = ""
        For Each c As Excel.Range In tar.Cells
            Dim v1 As String = c.Value
            If v1 Is Nothing Or v1 = "" Then Continue For
            If farr = "" Then
                farr = v1
            Else
                farr = farr & ";" & v1
            End If
        Next

        Return farr

    End Function

    ''' <summary>
    ''' Prepares the sheet, then sets the default gap between mails to 5 seconds.
    ''' </summary>
    Public Sub DoInit()
        On Error Resume Next
        WsInit()
        TextBox_Num1.SetNum(5)
    End Sub

    Private Sub WsInit()
        On Error Resume Next
        Dim xlBook As Excel.Workbook = GLB.xlApp.ActiveWorkbook
        ' Clearing m_ws first matters because of On Error Resume Next. If the sheet is absent, the
        ' failed lookup leaves m_ws Nothing, not a stale reference, so the Else branch adds the
        ' sheet.
        m_ws = Nothing
        m_ws = xlBook.Worksheets(wsName)
        If m_ws IsNot Nothing Then
            If CommHelper.MSGTT("已存在" & wsName & "，是否清空此表？", MsgBoxStyle.YesNo, "calvevo") = MsgBoxResult.Yes Then
                m_ws = xlBook.Worksheets(wsName)
                m_ws.Cells.Clear()
            Else
                ' If the user declines to clear the sheet, m_ws still points to it and its
                ' contents and layout are left untouched.
                Return
            End If
        Else
            m_ws = xlBook.Worksheets.Add(After:=xlBook.Worksheets(xlBook.Worksheets.Count))
            m_ws.Name = wsName
        End If
        m_ws.Rows(1).Clear()
        m_ws.Rows.RowHeight = 18
        m_ws.Activate()
        GLB.xlApp.ActiveWindow.DisplayGridlines = False '取消网格线
        ' Screen updating is off while the layout is built and is switched back on at the end of
        ' this method.
        m_ws.Application.ScreenUpdating = False


        m_ws.Range("A1:L1").Merge()
        m_ws.Range("A1").Value = "Excel邮件群发 - 邮件发送列表"
        m_ws.Range("A1").HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
        m_ws.Range("A1").Font.Bold = True
        m_ws.Range("A1").Font.Size = 14

        m_ws.Cells(2, 1).value = "发件地址"
        m_ws.Cells(2, 2).value = "收件地址"
        m_ws.Cells(2, 3).value = "回信地址"
        m_ws.Cells(2, 4).value = "抄送地址"
        m_ws.Cells(2, 5).value = "暗送地址"
        m_ws.Cells(2, 6).value = "标题"
        m_ws.Cells(2, 7).value = "正文"
        m_ws.Cells(2, 8).value = "附件1"
        m_ws.Cells(2, 9).value = "附件2"
        m_ws.Cells(2, 10).value = "附件3"
        m_ws.Cells(2, 11).value = "附件4"
        m_ws.Cells(2, 12).value = "附件5"
        m_ws.Cells(2, 13).value = "附件6"
        m_ws.Cells(2, 14).value = "发送结果"

        ' Borders are drawn on A2:N15, the header plus rows 3 to 15.
        VelnoMex.Component.RangeHelper.SetBorder(m_ws.Range("A2:N15"), False)
        '交互提示
        Dim r2 As Excel.Range = m_ws.Range("A2")
        ' Hover notes on the header cells explain the expected format of each input column.
        Dim c2 As Excel.Comment = r2.AddComment
        c2.Text("发件地址格式如： xxxx@xxx.com ，只填写一个，且此地址必须在发件人列表中")
        r2 = Nothing

        Dim r3 As Excel.Range = m_ws.Range("B2")
        Dim c3 As Excel.Comment = r3.AddComment
        c3.Text("允许多个邮箱地址，用,隔开。  如  123@qq.com,99@sina.com")
        r3 = Nothing

        Dim r4 As Excel.Range = m_ws.Range("C2")
        Dim c4 As Excel.Comment = r4.AddComment
        c4.Text("回信地址：客户收到邮件后回复邮件到此地址。可放空。格式如： xxxx@xxx.com ，只填写一个")
        r4 = Nothing

        Dim r5 As Excel.Range = m_ws.Range("D2")
        Dim c5 As Excel.Comment = r5.AddComment
        c5.Text("允许多个邮箱地址，用,隔开。  如  123@qq.com,99@sina.com")
        r5 = Nothing

        Dim r6 As Excel.Range = m_ws.Range("E2")
        Dim c6 As Excel.Comment = r6.AddComment
        c6.Text("允许多个邮箱地址，用,隔开。  如  123@qq.com,99@sina.com")
        r6 = Nothing

        Dim r10 As Excel.Range = m_ws.Range("H2")
        Dim c10 As Excel.Comment = r10.AddComment
        c10.Text("附件允许多个文件路径，用;隔开。  如  C:\12.xlsx;D:\33.png")
        r10 = Nothing

        '邮件发送列表
        m_ws.Cells(2, 1).value = "发件地址"
        m_ws.Cells(2, 2).value = "收件地址"
        m_ws.Cells(2, 3).value = "回信地址"
        m_ws.Cells(2, 4).value = "抄送地址"
        m_ws.Cells(2, 5).value = "暗送地址"
        ' Fills the header row A2:N2 with a light blue colour and centres its text.
        m_ws.Range("A2:N2").Interior.Color = ColorTranslator.ToOle(System.Drawing.Color.FromArgb(149, 179, 215))
        m_ws.Range("A2:N2").HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter ' 居中
        m_ws.Columns("A:N").ColumnWidth = 9
        m_ws.Columns("A:B").ColumnWidth = 12
        m_ws.Columns("F:G").ColumnWidth = 9
        m_ws.Range("A1:A2").EntireRow.RowHeight = 30


        m_ws.Application.ScreenUpdating = True
    End Sub

    Private Sub lkImportSender_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lkImportSender.LinkClicked
        On Error Resume Next
        Dim mag As New EmailSenderMag_Form()
        mag.Show()
    End Sub

    Private Sub lkImportRecver_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lkImportRecver.LinkClicked
        On Error Resume Next
        Dim mag As New EmailRecvMag_Form()
        mag.Show()
    End Sub

    Private Sub lkAttachOne_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lkAttachOne.LinkClicked
        On Error Resume Next
        Dim mag As New SelectOneAttach_Form()
        mag.Show()
    End Sub

    Private Sub lkAttachMul_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lkAttachMul.LinkClicked
        On Error Resume Next
        Dim mag As New SelectAttachs_Form()
        mag.Show()
    End Sub

    Private Sub lkDelSuccess_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lkDelSuccess.LinkClicked
        On Error Resume Next

        If m_ws Is Nothing Then
            CommHelper.MSGTT("未找到邮件批量发送表！", MsgBoxStyle.Information, "calvevo")
            Return
        End If

        '发送列表
        Dim lastrow As Integer = m_ws.Range("A" & m_ws.Rows.Count).End(Excel.XlDirection.xlUp).Row
        If lastrow <= 2 Then
            CommHelper.MSGTT("未找到任何数据！", MsgBoxStyle.Information, "calvevo")
            Return
        End If


        ' Reads the result column N from row 3 to the last sender row found in column A.
        Dim table As Excel.Range = m_ws.Range(m_ws.Range("N3"), m_ws.Range("N" & lastrow))
        Dim succnum As Integer = 0
        Dim t(,) As Object = Nothing
        Call UnUseExcelHelper.ReadRange(table, t)
        Dim lo As Long = table.Rows.Count
        Dim co As Long = table.Columns.Count
        For ro As Long = 1 To lo
            Dim v As String = t(ro, 1)
            If v Is Nothing Then Continue For
            If v = "" Then Continue For

            If v = "已发送" Then
                succnum += 1
            End If
        Next


        ' Asks for confirmation and shows how many rows are marked "已发送"; answering No aborts, and
        ' any other answer goes on to delete.
        If CommHelper.MSGTT("找到" & succnum & "行已发送，确定全部删除？", MsgBoxStyle.YesNo, "calvevo") = MsgBoxResult.No Then Return

        m_ws.Activate()
        m_ws.Application.ScreenUpdating = False

        ' Rows are visited from the bottom up because the array t was read before any deletion.
        ' Deleting upward keeps each remaining index ro on its original row: if rows 3 and 4 are
        ' both sent, deleting row 4 first leaves row 3 where t expects it.
        For ro As Long = lo To 1 Step -1
            Dim v As String = t(ro, 1)
            If v Is Nothing Then Continue For
            If v = "" Then Continue For

            If v = "已发送" Then
                table.Cells(ro, 1).EntireRow.Delete()
            End If
        Next

        m_ws.Application.ScreenUpdating = True

    End Sub
End Class
