' Builds and runs a task pane that sends one email per worksheet row. DoInit calls WsInit, which
' finds or creates the named sheet in the active workbook, lays out the mail columns A–F and a
' header block, and stores the sheet in m_ws. Every other handler depends on m_ws being set.
' Button1_Click validates the senders, charges a cost for rows using the built-in sender, then
' calls DoSendHigh. DoSendHigh walks each data row below the header range. For each row it builds
' an Excel file, an image and/or an HTML table from the header plus that row, sends it through
' MailHelper, and writes a status into the column just right of the header range. lkDelSuccess
' later deletes the rows whose status is the success text.
Imports System.IO
Imports System.Text
Imports Microsoft.Office.Interop
Imports VelnoMex.Component
Imports VelnoMex.Constant
Imports VelnoMex.MelriRoModule
Imports VelnoMex.MyCloud
Imports VelnoMex.Utils
Public Class EmailSplit_Pane
    ''' <summary>
    ''' Sheet name used by WsInit both to look up an existing sheet and to name a new one.
    ''' </summary>
    Dim wsName As String = "邮件拆分发送"
    ''' <summary>
    ''' Set only by WsInit and stays Nothing until DoInit runs, which is why the click handlers test
    ''' it first.
    ''' </summary>
    Dim m_ws As Excel.Worksheet = Nothing
    Private Sub EmailSplit_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        On Error Resume Next

    End Sub


    ''' <summary>
    ''' Order matters: sheet check, last-row check, cost charge, sender validation, then sending. A
    ''' failure at any step returns before any mail goes out.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        On Error Resume Next
        If m_ws Is Nothing Then
            CommHelper.MSGTT("未找到邮件批量发送表！", MsgBoxStyle.Information, "数据工坊")
            Return
        End If
        ' -4162 is xlUp, so this finds the last non-empty cell in column A from the bottom. Rows 1
        ' and 2 hold the title and headers, so a result of 2 or less means no sender rows.
        Dim row As Integer = m_ws.Range("A" & m_ws.Rows.Count).End(-4162).Row
        If row <= 2 Then
            CommHelper.MSGTT("（A列）发件人邮箱未填写", MsgBoxStyle.Information, "数据工坊")
            Return
        End If


        '统计计算财富值
        Dim nff As Integer = 0
        ' Counts data rows from row 3 whose sender equals the built-in sender address, for example
        ' 4 such rows gives nff = 4.
        For i = 3 To row
            Dim v As String = m_ws.Cells(i, 1).Value
            If String.Equals(v, MailSenderHelper.GetVelnoMexSenderMail) Then
                nff = nff + 1
            End If
        Next
        If nff > 0 Then
            Dim gcc As New GoldCost
            ' DoCal returning False stops the whole send before validation or sending starts.
            If gcc.DoCal(nff) = False Then
                Return

            End If
        End If
        ' Only column A of rows 3..row is checked, because that column holds the sender addresses.
        Dim tar As Excel.Range = m_ws.Range(m_ws.Cells(3, 1), m_ws.Cells(row, 1))
        If Not CheckSenders(tar) Then Return

        ' The button is disabled during the run because DoEvents inside the loop would otherwise
        ' let a second click start another run.
        Button1.Text = "正在发送"
        Button1.Enabled = False
        DoSendHigh()
        Button1.Text = "开始发送"
        Button1.Enabled = True
        Me.UserGoldPanel1.RefreshGold()
    End Sub
    ''' <summary>
    ''' Reads the header range from the two address boxes. Data runs from the row after that range
    ''' to the last filled cell in column A. Each row is sent in turn, with a pause of the
    ''' configured seconds between rows.
    ''' </summary>
    Public Sub DoSendHigh()
        On Error Resume Next
        m_ws.Activate()

        ' ‘原始读取发件人表
        Dim sList As New List(Of MailSender)
        ' The sender list is read once per run and reused for every row's lookup.
        MailSenderHelper.ReadAllbSetting(sList)


        '获取数值
        Dim delay As Integer = Me.TextBox_Num1.GetNum
        Dim tit1, tit2 As String
        tit1 = Me.tbTitle1.Text '"G2"
        tit2 = Me.tbTitle2.Text '"M2"
        ' The header block is the rectangle spanned by the two typed addresses, for example G2 and
        ' M2 give G2:M2.
        Dim uttRange As Excel.Range = m_ws.Range(m_ws.Range(tit1), m_ws.Range(tit2))
        If uttRange Is Nothing Then
            CommHelper.MSGTT("未能读取自定义标题区域，请检查", MsgBoxStyle.Information, "数据工坊")
            Return
        End If
        '设定结束列
        Dim endeIndex As Integer = uttRange.Column + uttRange.Columns.Count - 1

        ' ‘获取最后行
        Dim startInx As Integer = uttRange.Row + uttRange.Rows.Count - 1
        ' First data row is the row after the header block's last row: G2:M2 gives 3.
        startInx = startInx + 1
        Dim endInx As Integer = m_ws.Range("A" & m_ws.Rows.Count).End(-4162).Row '<- xlup
        ' A last row above the first data row means there is nothing to send.
        If endInx <= startInx - 1 Then
            CommHelper.MSGTT("邮件发送列表不能为空", MsgBoxStyle.Information, "数据工坊")
            Return
        End If
        ' Row count used only to scale the progress bar.
        Dim sumRows As Integer = endInx - startInx + 1


        '读取选项
        If Not ckAttach.Checked And Not ckPic.Checked And Not ckText.Checked Then
            CommHelper.MSGTT("附件形式，请至少勾选一种", MsgBoxStyle.Information, "数据工坊")
            Return
        End If


        Button1.Text = "发送中.."
        Me.lblStat.Text = "开始发送中.."
        Application.DoEvents()
        ' ' 开始发送
        Dim nowrow As Integer = 0 '已经展示的行数，展示进度条
        ' Each row is handled on its own; a failure marks that row's status cell and moves to the
        ' next row.
        For inx = startInx To endInx
            Dim sRng As Excel.Range = m_ws.Cells(inx, 1)
            Dim tgRng As Excel.Range = m_ws.Cells(inx, endeIndex + 1)
            ' Offsets 0 to 5 read columns A–F in the order WsInit labels them: sender, to, cc,
            ' bcc, subject, body.
            Dim s_sender As String = sRng.Offset(0, 0).Value
            Dim to_recver As String = sRng.Offset(0, 1).Value
            Dim cc_recver As String = sRng.Offset(0, 2).Value
            Dim mimi_recver As String = sRng.Offset(0, 3).Value
            Dim s_title As String = sRng.Offset(0, 4).Value
            Dim s_inner As String = sRng.Offset(0, 5).Value

            nowrow = nowrow + 1
            Me.lblStat.Text = "发送第" & sRng.Row & "行.."
            ' Percent of rows started: the 3rd of 12 rows gives 3 / 12 * 100 = 25.
            Me.ProgressBar1.Value = nowrow / sumRows * 100
            Application.DoEvents()

            '开始发送
            Dim msg As String = ""

            '取得发件人账号ID
            Dim sender_acc As MailSender = MailSenderHelper.GetSender(sList, s_sender)
            If sender_acc Is Nothing Then
                WriteResult(tgRng, "发件人账号信息不存在", False)
                Continue For
            End If
            '检查收件人是否为邮件地址
            If to_recver.IndexOf("@") < 0 Then
                WriteResult(tgRng, "收地址格式错误", False)
                Continue For
            End If

            '开始生成附件
            Dim fileattch As String = ""
            Dim fileimg As String = ""
            Dim innertxt As String = ""
            ' Each enabled form is built separately. An empty result marks the row failed and
            ' skips sending, so a row is never sent with only part of its requested content.
            If ckAttach.Checked Then
                fileattch = GenExcelFile(m_ws, sRng.Row, uttRange)
                If fileattch = "" Then

                    WriteResult(tgRng, "失败：无法生成Excel文件。" & Err.Description, False)
                    Continue For
                End If
            End If
            If ckPic.Checked Then
                fileimg = GenImgFile(m_ws, sRng.Row, uttRange)
                If fileimg = "" Then

                    WriteResult(tgRng, "失败：无法生成图片。" & Err.Description, False)
                    Continue For
                End If
            End If

            If ckText.Checked Then
                innertxt = GenInnerTxt_TableFmt(m_ws, sRng.Row, uttRange)
                If innertxt = "" Then

                    WriteResult(tgRng, "失败：无法生成文本。" & Err.Description, False)
                    Continue For
                End If
            End If


            '开始发送邮件
            ' ' 防止空值


            If to_recver Is Nothing Then to_recver = ""
            If s_title Is Nothing Then s_title = ""
            If s_inner Is Nothing Then s_inner = ""

            ' The generated table is appended after the typed body with an HTML line break between
            ' them.
            If innertxt <> "" Then s_inner = s_inner & "<br />" & vbCrLf & innertxt

            ' A new helper is built per row because each row can use a different sender account.
            Dim mh As New MyEmail.MailHelper(sender_acc.smtp, sender_acc.port, sender_acc.enSSL, sender_acc.mail, sender_acc.pwd, 8000)
            ' On failure, msg carries the helper's error text into the status cell.
            If mh.SendEmail(to_recver, cc_recver, mimi_recver, s_title, s_inner, fileattch, fileimg, msg) = False Then
                WriteResult(tgRng, "失败：" & msg, False)
            Else
                WriteResult(tgRng, "已发送", True)
            End If


            '发送间隔
            For i As Integer = 1 To delay
                System.Threading.Thread.Sleep(1000)
                Application.DoEvents()
            Next
        Next

        ' Restores the idle state after the last row; Button1_Click then re-enables the button.
        Button1.Text = "开始发送"
        Me.lblStat.Text = "全部完成"
        Me.ProgressBar1.Value = 100
        Application.DoEvents()
        CommHelper.MSGTT("全部完成", MsgBoxStyle.OkOnly, "数据工坊")

    End Sub
    ''' <summary>
    ''' Reads the range into an array in one call. Each non-empty cell must contain an @ and match a
    ''' stored sender. The first bad value shows a message and returns False. Blank cells are
    ''' skipped, so an all-blank range returns True.
    ''' </summary>
    Private Function CheckSenders(tar As Excel.Range) As Boolean
        On Error Resume Next
        '取得所有已存在的发件人列表
        Dim sList As New List(Of MailSender)
        MailSenderHelper.ReadAllbSetting(sList)
        Dim rngArr As Object(,) = Nothing
        UnUseExcelHelper.ReadRange(tar, rngArr)
        Dim rcnt As Long = tar.Rows.Count
        Dim ccnt As Long = tar.Columns.Count

        For i As Long = 1 To rcnt
            For j As Long = 1 To ccnt
                ' The loop indexes the array from 1 up to the range's row and column counts.
                Dim val As String = rngArr(i, j)
                If val Is Nothing Then val = ""
                If val = "" Then Continue For

                If val.IndexOf("@") < 0 Then
                    CommHelper.MSGTT(val & " 不是有效的邮箱地址", MsgBoxStyle.Information, "数据工坊")
                    Return False
                End If

                Dim sender As MailSender = MailSenderHelper.GetSender(sList, val)
                If sender Is Nothing Then
                    CommHelper.MSGTT(val & "不在已有的发件人列表中，请先添加此发件人", MsgBoxStyle.Information, "数据工坊")
                    Return False
                End If
            Next
        Next
        Return True
    End Function
    ''' <summary>
    ''' The text is written either way and only the font colour differs. lkDelSuccess matches the
    ''' exact success text later, so callers must pass it unchanged.
    ''' </summary>
    Private Sub WriteResult(r As Excel.Range, msg As String, Optional isSucced As Boolean = True)
        On Error Resume Next
        If isSucced Then
            r.Value = msg
            r.Font.Color = Drawing.Color.DarkGreen
        Else
            r.Value = msg
            r.Font.Color = Drawing.Color.Red
        End If
    End Sub
    ''' <summary>
    ''' Copies the header block to A1 of a new workbook and pastes the row's matching cells directly
    ''' beneath it. Saves the file to a temp folder under Documents and returns its path, or an
    ''' empty string if no file results.
    ''' </summary>
    Private Function GenExcelFile(dataws As Excel.Worksheet, rowIndex As Integer, uttRange As Excel.Range) As String
        On Error Resume Next
        Dim xlsFile As String = ""

        Dim fromSender As String = dataws.Cells(rowIndex, 1).Value
        Dim toRecver As String = dataws.Cells(rowIndex, 2).Value
        If fromSender Is Nothing Then Return ""
        If toRecver Is Nothing Then toRecver = ""
        If fromSender.IndexOf("@") < 0 Then Return ""
        fromSender = fromSender.Split("@")(0).ToLower

        If toRecver.IndexOf("@") >= 0 Then toRecver = toRecver.Split("@")(0).ToLower
        '取一个生成文件名
        Dim fn As String = toRecver & "-" & fromSender & "-" & Date.Now.Minute & Date.Now.Second
        Dim sb As New StringBuilder(fn)
        For Each c As Char In System.IO.Path.GetInvalidFileNameChars
            sb.Replace(c.ToString(), String.Empty)
        Next
        fn = sb.ToString & ".xlsx"

        Dim tmpFoder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), "VelnoMex_TmpMails")
        If Not Directory.Exists(tmpFoder) Then Directory.CreateDirectory(tmpFoder)
        Dim fp As String = Path.Combine(tmpFoder, fn)

        ' Any earlier file with the same name is removed first, so the existence check below only
        ' sees this run's output.
        If File.Exists(fp) Then File.Delete(fp)

        '写入
        '生成文件
        GLB.xlApp.ScreenUpdating = False
        Dim newwb As Excel.Workbook = GLB.xlApp.Workbooks.Add()
        Dim ws As Excel.Worksheet = newwb.Worksheets(1)
        uttRange.Copy(ws.Cells(1, 1))

        '写第二行
        Dim startIndex As Integer = uttRange.Column
        Dim endeIndex As Integer = uttRange.Column + uttRange.Columns.Count - 1

        Dim sr As Excel.Range = dataws.Range(dataws.Cells(rowIndex, startIndex), dataws.Cells(rowIndex, endeIndex))
        ' The data row lands one row below the copied header block: a one-row header puts it in
        ' row 2.
        sr.Copy(ws.Cells(uttRange.Rows.Count + 1, 1))

        newwb.SaveAs(fp)
        newwb.Close(True)
        newwb = Nothing
        ws = Nothing
        GLB.xlApp.ScreenUpdating = True
        ' With errors suppressed, the file's existence is the only success test.
        If Not File.Exists(fp) Then Return ""
        xlsFile = fp
        Return xlsFile
    End Function

    ''' <summary>
    ''' Uses the same file naming as GenExcelFile with a .jpg extension. Captures bitmaps of the
    ''' header block and the row's matching cells and merges them into one image. Returns the saved
    ''' path, or an empty string.
    ''' </summary>
    Private Function GenImgFile(dataws As Excel.Worksheet, rowIndex As Integer, uttRange As Excel.Range) As String
        On Error Resume Next
        Dim xlsFile As String = ""

        Dim fromSender As String = dataws.Cells(rowIndex, 1).Value
        Dim toRecver As String = dataws.Cells(rowIndex, 2).Value
        If fromSender Is Nothing Then Return ""
        If toRecver Is Nothing Then toRecver = ""
        If fromSender.IndexOf("@") < 0 Then Return ""
        fromSender = fromSender.Split("@")(0).ToLower

        If toRecver.IndexOf("@") >= 0 Then toRecver = toRecver.Split("@")(0).ToLower
        '取一个生成文件名
        Dim fn As String = toRecver & "-" & fromSender & "-" & Date.Now.Minute & Date.Now.Second
        Dim sb As New StringBuilder(fn)
        For Each c As Char In System.IO.Path.GetInvalidFileNameChars
            sb.Replace(c.ToString(), String.Empty)
        Next
        fn = sb.ToString & ".jpg"

        Dim tmpFoder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), "VelnoMex_TmpMails")
        If Not Directory.Exists(tmpFoder) Then Directory.CreateDirectory(tmpFoder)
        Dim fp As String = Path.Combine(tmpFoder, fn)

        If File.Exists(fp) Then File.Delete(fp)


        Dim startIndex As Integer = uttRange.Column
        Dim endeIndex As Integer = uttRange.Column + uttRange.Columns.Count - 1

        Dim sr As Excel.Range = dataws.Range(dataws.Cells(rowIndex, startIndex), dataws.Cells(rowIndex, endeIndex))

        ' ' 复制uttRange,并加入sr
        Dim bp1 As Bitmap = Nothing
        Dim bp2 As Bitmap = Nothing
        ' GLB.isWPS chooses which helper captures the range bitmaps.
        If GLB.isWPS Then
            bp1 = WpsHelper.GetRangeBitMapWPS(uttRange)
            bp2 = WpsHelper.GetRangeBitMapWPS(sr)
        Else
            bp1 = RangeHelper.GetRangeBitMap(uttRange)
            bp2 = RangeHelper.GetRangeBitMap(sr)
        End If
        Dim bp3 As Bitmap = ImageHelper.MergeBitmap(bp1, bp2, True)
        If Not bp3 Is Nothing Then
            bp3.Save(fp)
        End If
        ' All three bitmaps are disposed after saving, whether or not the merge succeeded.
        If Not bp1 Is Nothing Then bp1.Dispose()
        If Not bp2 Is Nothing Then bp2.Dispose()
        If Not bp3 Is Nothing Then bp3.Dispose()

        If Not File.Exists(fp) Then Return ""
        xlsFile = fp
        Return xlsFile
    End Function

    ''' <summary>
    ''' Builds the header cells and the row's matching cells as tab-separated text, joined by an
    ''' HTML line break.
    ''' </summary>
    Private Function GenInnerTxt(dataws As Excel.Worksheet, rowIndex As Integer, uttRange As Excel.Range) As String
        On Error Resume Next
        Dim headText As String = ""
        Dim rowText As String = ""

        For Each r As Excel.Range In uttRange.Cells
            Dim v As String = r.Value
            If v Is Nothing Then v = ""
            headText = headText & v & vbTab
        Next


        Dim startIndex As Integer = uttRange.Column
        Dim endeIndex As Integer = uttRange.Column + uttRange.Columns.Count - 1

        Dim sr As Excel.Range = dataws.Range(dataws.Cells(rowIndex, startIndex), dataws.Cells(rowIndex, endeIndex))
        For Each r As Excel.Range In sr.Cells
            Dim v As String = r.Value
            If v Is Nothing Then v = ""
            rowText = rowText & v & vbTab
        Next


        ' Returns an empty string when both lines are blank, which callers treat as a failure.
        If headText.Trim = "" And rowText.Trim = "" Then Return ""
        Return headText & "<br /> " & vbCrLf & rowText
    End Function


    ''' <summary>
    ''' Builds a two-row HTML table of header cells over the row's matching cells, with a small
    ''' inline style for cell padding and centring.
    ''' </summary>
    Private Function GenInnerTxt_TableFmt(dataws As Excel.Worksheet, rowIndex As Integer, uttRange As Excel.Range) As String
        On Error Resume Next
        Dim headText As String = ""
        Dim rowText As String = ""

        For Each r As Excel.Range In uttRange.Cells
            Dim v As String = r.Value
            If v Is Nothing Then v = ""
            ' Cell text is HTML-encoded so characters such as < or & in a cell cannot break the
            ' table markup.
            headText = headText & "<td class='ftb'>" & System.Net.WebUtility.HtmlEncode(v) & "</td> "
        Next


        Dim startIndex As Integer = uttRange.Column
        Dim endeIndex As Integer = uttRange.Column + uttRange.Columns.Count - 1

        Dim sr As Excel.Range = dataws.Range(dataws.Cells(rowIndex, startIndex), dataws.Cells(rowIndex, endeIndex))
        For Each r As Excel.Range In sr.Cells
            Dim v As String = r.Value
            If v Is Nothing Then v = ""
            rowText = rowText & "<td class='ftb'>" & System.Net.WebUtility.HtmlEncode(v) & "</td> "
        Next


        If headText.Trim = "" And rowText.Trim = "" Then Return ""
        Return "<style type='text/css'>.ftb{text-align:center;padding:4px 8px;}</style>" &
        "<table border='1'cellspacing='0' cellpadding='0' ><tr>" & headText & "</tr><tr>" & rowText & "</tr></table>"
    End Function

    ''' <summary>
    ''' Entry point that prepares the sheet and sets the default delay of 5 seconds.
    ''' </summary>
    Public Sub DoInit()
        On Error Resume Next
        WsInit()
        Me.TextBox_Num1.SetNum(5)
    End Sub
    ''' <summary>
    ''' If the sheet exists and the user declines clearing, it keeps the sheet as is and returns
    ''' without rewriting headers. Otherwise it clears or creates the sheet and writes the title,
    ''' headers, hints and formatting.
    ''' </summary>
    Private Sub WsInit()
        On Error Resume Next
        Dim wb As Excel.Workbook = GLB.xlApp.ActiveWorkbook
        m_ws = Nothing
        ' If no sheet has this name, the lookup error is skipped and m_ws stays Nothing from the
        ' line above. That selects the add branch below.
        m_ws = wb.Worksheets(wsName)
        If Not m_ws Is Nothing Then
            If CommHelper.MSGTT("已存" & wsName & "，是否清空此表？", MsgBoxStyle.YesNo, "数据工坊") = vbYes Then
                m_ws = wb.Worksheets(wsName)
                m_ws.Cells.Clear()
            Else
                Return
            End If

        Else
            m_ws = wb.Worksheets.Add(After:=wb.Worksheets(wb.Worksheets.Count))
            m_ws.Name = wsName
        End If

        m_ws.Rows(1).Clear()
        m_ws.Rows.RowHeight = 18

        m_ws.Activate()
        GLB.xlApp.ActiveWindow.DisplayGridlines = False
        m_ws.Application.ScreenUpdating = False
        ' The title spans A1:K1 as one merged cell.
        m_ws.Range("A1:K1").Merge()
        m_ws.Range("A1").Value = "Excel邮件拆分发送 - 邮件发送列表"
        m_ws.Range("A1").HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
        m_ws.Range("A1").Font.Bold = True
        m_ws.Range("A1").Font.Size = 14


        ' Columns A–F are the fixed mail fields read by DoSendHigh. G–M are default labels for the
        ' header block, matching the G2 and M2 hints next to the text boxes.
        m_ws.Cells(2, 1).value = "发件地址"
        m_ws.Cells(2, 2).value = "收件地址"
        m_ws.Cells(2, 3).value = "抄送地址"
        m_ws.Cells(2, 4).value = "暗送地址"
        m_ws.Cells(2, 5).value = "标题"
        m_ws.Cells(2, 6).value = "正文"
        m_ws.Cells(2, 7).value = "姓名"
        m_ws.Cells(2, 8).value = "基本工资"
        m_ws.Cells(2, 9).value = "绩效工资"
        m_ws.Cells(2, 10).value = "应发工资"
        m_ws.Cells(2, 11).value = "个人保险"
        m_ws.Cells(2, 12).value = "..."
        m_ws.Cells(2, 13).value = "..."

        ' Draws borders on a starter area of the header row plus 13 blank rows.
        RangeHelper.SetBorder(m_ws.Range("A2:M15"), False)

        Dim c1 As Excel.Range = m_ws.Range("A2")
        ' Cell notes on A2–D2 tell users the sender must be a single listed address and the other
        ' address fields accept comma-separated lists.
        Dim cm1 As Excel.Comment = c1.AddComment()
        cm1.Text("发件地址格式如： xxxx@xxx.com ，只填写一个，且此地址必须在发件人列表中")
        c1 = Nothing

        Dim c2 As Excel.Range = m_ws.Range("B2")
        Dim cm2 As Excel.Comment = c2.AddComment()
        cm2.Text("允许多个邮箱地址，用,隔开。  如  123@qq.com,99@sina.com")
        c2 = Nothing

        Dim c3 As Excel.Range = m_ws.Range("C2")
        Dim cm3 As Excel.Comment = c3.AddComment()
        cm3.Text("允许多个邮箱地址，用,隔开。  如  123@qq.com,99@sina.com")
        c3 = Nothing
        Dim c4 As Excel.Range = m_ws.Range("D2")
        Dim cm4 As Excel.Comment = c4.AddComment()
        cm4.Text("允许多个邮箱地址，用,隔开。  如  123@qq.com,99@sina.com")
        c4 = Nothing
        '标题行颜色
        m_ws.Range("A2:F2").Interior.Color = Color.FromArgb(149, 179, 215)
        m_ws.Range("G2:M2").Interior.Color = Color.FromArgb(253, 233, 217)
        m_ws.Range("A2:M2").HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter

        m_ws.Columns("A:M").ColumnWidth = 9
        m_ws.Columns("A:B").ColumnWidth = 12
        m_ws.Columns("E:F").ColumnWidth = 9

        m_ws.Range("A1:A2").EntireRow.RowHeight = 30
        m_ws.Application.ScreenUpdating = True

    End Sub

    ''' <summary>
    ''' Opens the sender management form modelessly, so the pane stays usable.
    ''' </summary>
    Private Sub lkImportSender_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lkImportSender.LinkClicked
        On Error Resume Next
        Dim f As New EmailSenderMag_Form
        f.Show()

    End Sub

    Private Sub lkImportRecver_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lkImportRecver.LinkClicked
        On Error Resume Next
        Dim f As New EmailRecvMag_Form
        f.Show()

    End Sub

    ''' <summary>
    ''' Finds the status column and data rows with the same header-range arithmetic as DoSendHigh.
    ''' Counts status cells holding the exact success text, asks for confirmation, then deletes
    ''' those whole rows.
    ''' </summary>
    Private Sub lkDelSuccess_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lkDelSuccess.LinkClicked
        On Error Resume Next
        If m_ws Is Nothing Then
            CommHelper.MSGTT("未找到邮件批量发送表！", MsgBoxStyle.Information, "数据工坊")
            Return
        End If
        Dim tit1, tit2 As String
        tit1 = Me.tbTitle1.Text '"G2"
        tit2 = Me.tbTitle2.Text '"M2"
        Dim uttRange As Excel.Range = m_ws.Range(m_ws.Range(tit1), m_ws.Range(tit2))
        If uttRange Is Nothing Then
            CommHelper.MSGTT("未能读取自定义标题区域，请检查", MsgBoxStyle.Information, "数据工坊")
            Return
        End If
        '设定结束列
        Dim endeIndex As Integer = uttRange.Column + uttRange.Columns.Count - 1

        ' ‘获取最后行
        Dim startInx As Integer = uttRange.Row + uttRange.Rows.Count - 1
        startInx = startInx + 1
        Dim endInx As Integer = m_ws.Range("A" & m_ws.Rows.Count).End(-4162).Row '<- xlup
        If endInx <= startInx - 1 Then
            CommHelper.MSGTT("未找到任何数据！", MsgBoxStyle.Information, "数据工坊")
            Return
        End If

        Dim tarRng As Excel.Range = m_ws.Range(m_ws.Cells(startInx, endeIndex + 1), m_ws.Cells(endInx, endeIndex + 1))

        '读取数据
        '统计有多少已发送的行
        Dim sendCnt As Integer = 0
        Dim valList As Object(,) = Nothing
        UnUseExcelHelper.ReadRange(tarRng, valList)
        Dim rcnt As Long = tarRng.Rows.Count
        Dim ccnt As Long = tarRng.Columns.Count
        For i As Long = 1 To rcnt
            Dim val As String = valList(i, 1)
            If val Is Nothing Then Continue For
            If val = "" Then Continue For
            If val = "已发送" Then
                sendCnt = sendCnt + 1
            End If
        Next

        ' Only an explicit No cancels; any other answer proceeds to delete.
        If CommHelper.MSGTT("找到" & sendCnt & "行已发送，确定全部删除？", MsgBoxStyle.YesNo, "数据工坊") = vbNo Then
            Return
        End If
        m_ws.Activate()
        m_ws.Application.ScreenUpdating = False
        '开始删除
        For i As Long = rcnt To 1 Step -1
            Dim val As String = valList(i, 1)
            If val Is Nothing Then Continue For
            If val = "" Then Continue For
            If val = "已发送" Then
                tarRng.Cells(i, 1).EntireRow.Delete()
            End If
        Next
        m_ws.Application.ScreenUpdating = True
    End Sub


End Class
