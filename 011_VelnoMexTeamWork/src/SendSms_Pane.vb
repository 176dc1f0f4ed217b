' Builds and drives an Excel task pane for bulk SMS sending: on load it reads a credential pair
' from the registry and fetches the template and signature lists from an HTTP service into two
' combo boxes. DoInit creates or clears a worksheet laid out with a title row, a header row and
' data rows from row 3. Combo changes rewrite the preview text, the variable headers and columns B
' and C of every data row. The send button posts one request per row and writes each outcome to
' column L, which the delete link later scans to remove rows marked as sent.
Imports Microsoft.Office.Interop
Imports VelnoMex.Utils
Imports Newtonsoft.Json.Linq
Imports Newtonsoft.Json
Imports VelnoMex.Constant

Public Class SendSms_Pane
    ''' <summary>
    ''' The server base URL comes from the app settings key and falls back to the built-in host when
    ''' that key is absent.
    ''' </summary>
    Private smsServerHost As String = If(System.Configuration.ConfigurationManager.AppSettings("TeamWork.SmsHost"), "https://api.smsgateway.example")
    ''' <summary>
    ''' Maps each template display name to its content text; filled in load and read by the preview
    ''' and the variable extraction.
    ''' </summary>
    Private Templates As New Dictionary(Of String, String)
    ''' <summary>
    ''' Maps element 1 of each template entry to element 0; sending looks up the column C text of a
    ''' row in it, so that text must be a key here.
    ''' </summary>
    Private Template_Code As New Dictionary(Of String, String)
    ''' <summary>
    ''' Expected to hold "id,secret"; each request splits it on the comma, so a value without a
    ''' comma fails at index 1.
    ''' </summary>
    Private key As String

    Private Sub SendSms_Pane_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' If no key is stored, the settings dialog is shown modally and the value is read again
        ' afterwards, so a key entered there is picked up at once.
        key = RegistryHelper.GetValue("SmsSend", "AliyunAccessKey", "")
        If String.IsNullOrWhiteSpace(key.Trim) Then
            Dim f As New SmsKeySetting_Form
            f.ShowDialog()
        End If
        key = RegistryHelper.GetValue("SmsSend", "AliyunAccessKey", "")
        '查询所有模板
        Templates.Clear()
        Template_Code.Clear()
        ' Both lists are cleared first, so a failed query leaves them empty instead of stale.
        If Not String.IsNullOrEmpty(key) Then
            Try
                Dim JO As New JObject
                JO.Add("accessKeyId", key.Split(",")(0))
                JO.Add("accessKeySecret", key.Split(",")(1))

                Dim url As String = smsServerHost + "/SMS/QuerySmsTemplateList"
                Dim rtnMsg As String = ServerHelp.Post(url, JsonConvert.SerializeObject(JO))
                Dim j As JObject = JsonConvert.DeserializeObject(rtnMsg)
                ' Each response property is one template whose value is read as an array;
                ' Dictionary.Add throws on a repeated name or code, which lands in the Catch and
                ' stops filling the combos.
                For Each jp In j
                    Templates.Add(jp.Key, jp.Value(2).ToObject(Of String))
                    Template_Code.Add(jp.Value(1).ToObject(Of String), jp.Value(0).ToObject(Of String))
                Next
                ComboBox2.Items.Clear()
                ComboBox2.Items.AddRange(Templates.Keys.ToArray)
                ' Setting the index raises SelectedIndexChanged, which needs Templates already
                ' filled; an empty list makes this throw and the error is only logged.
                ComboBox2.SelectedIndex = 0
                '查询所有签名
                Dim sign_url As String = smsServerHost + "/SMS/QuerySmsSignList"
                Dim sign_rtnMsg As String = ServerHelp.Post(sign_url, JsonConvert.SerializeObject(JO))
                Dim sign_j As JObject = JsonConvert.DeserializeObject(sign_rtnMsg)

                Dim signList() As String = sign_j("SignNameList").ToObject(Of List(Of String))().ToArray

                ComboBox1.Items.Clear()
                ComboBox1.Items.AddRange(signList)
                ComboBox1.SelectedIndex = 0
            Catch ex As Exception
                Log.Err(ex.Message)
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Errors are suppressed, so a missing workbook simply leaves m_ws unchanged.
    ''' </summary>
    Public Sub DoInit()
        On Error Resume Next
        WsInit()
    End Sub

    Private m_ws As Excel.Worksheet = Nothing
    Private wsName As String = "发送短信"
    ''' <summary>
    ''' Under On Error Resume Next, Worksheets(wsName) fails when the sheet is absent, leaving m_ws
    ''' Nothing and sending control to the branch that appends a new sheet after the last one.
    ''' </summary>
    Private Sub WsInit()
        On Error Resume Next

        Dim xlbook As Excel.Workbook = GLB.xlApp.ActiveWorkbook
        m_ws = Nothing
        m_ws = xlbook.Worksheets(wsName)

        If Not m_ws Is Nothing Then
            If CommHelper.MSGTT($"已存在{wsName}，是否清空此表？", MsgBoxStyle.YesNo, "短信助手") = MsgBoxResult.Yes Then

                m_ws = xlbook.Worksheets(wsName)
                m_ws.Cells.Clear()
            Else
                ' Declining keeps m_ws pointing at the existing sheet, so its rows can still be
                ' sent.
                Exit Sub
            End If
        Else
            m_ws = xlbook.Worksheets.Add(Type.Missing, xlbook.Worksheets(xlbook.Worksheets.Count))
            m_ws.Name = wsName
        End If

        m_ws.Rows(1).Clear

        m_ws.Rows.RowHeight = 18

        m_ws.Activate()
        GLB.xlApp.ActiveWindow.DisplayGridlines = False
        m_ws.Application.ScreenUpdating = False
        m_ws.Range("A1:L1").Merge()
        m_ws.Range("A1").Value = $"Excel短信群发 - 短信发送列表"
        m_ws.Range("A1").HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
        m_ws.Range("A1").Font.Bold = True
        m_ws.Range("A1").Font.Size = 14

        ' Column layout used by the rest of the class: A recipient, B signature, C template, D to
        ' K up to eight variables, L result.
        m_ws.Cells(2, 1).value = "收信人"
        m_ws.Cells(2, 2).value = "签名"
        m_ws.Cells(2, 3).value = "模板"
        m_ws.Cells(2, 4).value = "变量1"
        m_ws.Cells(2, 5).value = "变量2"
        m_ws.Cells(2, 6).value = "变量3"
        m_ws.Cells(2, 7).value = "变量4"
        m_ws.Cells(2, 8).value = "变量5"
        m_ws.Cells(2, 9).value = "变量6"
        m_ws.Cells(2, 10).value = "变量7"
        m_ws.Cells(2, 11).value = "变量8"
        m_ws.Cells(2, 12).value = "发送结果"
        RangeHelper.SetBorder(m_ws.Range("A2:L15"), False)

        m_ws.Range("A2:L2").Interior.Color = Drawing.Color.FromArgb(149, 179, 215)
        m_ws.Range("A2:L2").HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
        m_ws.Columns("A:L").ColumnWidth = 9
        m_ws.Columns("A").ColumnWidth = 13
        m_ws.Range("A1:A2").EntireRow.RowHeight = 30
        m_ws.Application.ScreenUpdating = True
    End Sub

    Private Sub ComboBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox2.SelectedIndexChanged
        Me.ChangeRichTextBox1ByCombo()

        Dim vars() As String = Me.PickUpVars(Templates(ComboBox2.Text))

        Me.UpdataVarsToPane(vars)
        Me.Writem_wsSignNameAndModelName()
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        Me.ChangeRichTextBox1ByCombo()

        Dim vars() As String = Me.PickUpVars(Templates(ComboBox2.Text))
        Me.UpdataVarsToPane(vars)
        Me.Writem_wsSignNameAndModelName()
    End Sub

    Private Sub ChangeRichTextBox1ByCombo()
        RichTextBox1.Text = "【" + ComboBox1.Text + "】" + Templates(ComboBox2.Text)
    End Sub

    ''' <summary>
    ''' Collects every ${...} token in order with a lazy match; "Hi ${a}, code ${b}" gives "${a}"
    ''' and "${b}", and text with no tokens gives an empty array.
    ''' </summary>
    Private Function PickUpVars(content As String) As String()
        Dim varList As New List(Of String)
        Dim regex As New System.Text.RegularExpressions.Regex("\$\{.+?\}")
        Dim m = regex.Matches(content)
        For i = 0 To m.Count - 1
            varList.Add(m(i).Value)
        Next

        Return varList.ToArray
    End Function

    ''' <summary>
    ''' Headers D to K are reset before the new names are written, so a template with fewer
    ''' variables leaves no stale names; each name goes to column 4 plus its index.
    ''' </summary>
    Private Sub UpdataVarsToPane(vars() As String)
        If m_ws Is Nothing Then Exit Sub

        m_ws.Cells(2, 4).value = "变量1"
        m_ws.Cells(2, 5).value = "变量2"
        m_ws.Cells(2, 6).value = "变量3"
        m_ws.Cells(2, 7).value = "变量4"
        m_ws.Cells(2, 8).value = "变量5"
        m_ws.Cells(2, 9).value = "变量6"
        m_ws.Cells(2, 10).value = "变量7"
        m_ws.Cells(2, 11).value = "变量8"

        For i = 0 To vars.Length - 1
            m_ws.Cells(2, i + 4).value = vars(i)
        Next

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If m_ws Is Nothing Then
            CommHelper.MSGTT("未找到短信群发发送表！", MsgBoxStyle.Information, "短信助手") : Exit Sub
        End If

        ' Looks upward from the last sheet row to find the last filled cell in column A; 2 or less
        ' means only the title and header exist.
        Dim rowEnd As Integer = m_ws.Range("A" & m_ws.Rows.Count).[End](Excel.XlDirection.xlUp).Row

        If rowEnd <= 2 Then
            CommHelper.MSGTT("（A列）收信人", MsgBoxStyle.Information, "短信助手") : Exit Sub
        End If

        Me.Button1.Text = "正在发送"
        Me.Button1.Enabled = False
        ' Runs synchronously. The button is enabled again once sending ends.
        Try
            Me.DoSendNormal()
        Finally
            Me.Button1.Text = "开始发送"
            Me.Button1.Enabled = True
        End Try
    End Sub

    ''' <summary>
    ''' Each row has its own Try, so one failing row records its error in column L and the loop
    ''' moves on to the next row.
    ''' </summary>
    Private Sub DoSendNormal()
        Dim rowEnd As Integer = m_ws.Range("A" & m_ws.Rows.Count).[End](Excel.XlDirection.xlUp).Row
        If rowEnd <= 2 Then Exit Sub

        For i = 3 To rowEnd
            Try
            Dim JO As New JObject
            JO.Add("accessKeyId", key.Split(",")(0))
            JO.Add("accessKeySecret", key.Split(",")(1))
            JO.Add("PhoneNumbers", m_ws.Cells(i, 1).Value.ToString)
            JO.Add("SignName", m_ws.Cells(i, 2).Value.ToString)
            JO.Add("TemplateCode", Template_Code(m_ws.Cells(i, 3).Value.ToString))
            ' Variable names come from the current preview text, not from the row's own template,
            ' and their values are taken from column D onward.
            Dim vars() As String = Me.PickUpVars(RichTextBox1.Text)
            Dim JCO As New JObject
            For col = 4 To 4 + vars.Length - 1
                ' Substring(2, Length - 3) strips the "${" prefix and "}" suffix, so "${code}"
                ' (length 7) becomes Substring(2, 4) = "code".
                JCO.Add(vars(col - 4).Substring(2, vars(col - 4).Length - 3), m_ws.Cells(i, col).Value.ToString)
            Next
            JO.Add("TemplateParam", JsonConvert.SerializeObject(JCO))

            Dim url As String = smsServerHost + "/SMS/SendSms"
                Dim rtnMsg As String = ServerHelp.Post(url, JsonConvert.SerializeObject(JO))

                Dim j As JObject = JsonConvert.DeserializeObject(rtnMsg)
                ' Only a Code of "OK" counts as success; any other response writes its Message in
                ' red.
                If CStr(j("Code")) <> "OK" Then
                    Me.WriteResult(m_ws.Cells(i, 12), CStr(j("Message")), False)
                Else
                    Me.WriteResult(m_ws.Cells(i, 12), "已发送", True)
                End If

            Catch ex As Exception
                Me.WriteResult(m_ws.Cells(i, 12), ex.Message, False)
            End Try

            ' Progress is the share of data rows done; with rowEnd 12, row 3 gives 1 * 100 / 10 =
            ' 10 and row 12 gives 100.
            ProgressBar1.Value = (i - 2) * 100 / (rowEnd - 2)
            ProgressBar1.Refresh()
        Next
        ProgressBar1.Value = 100
        ProgressBar1.Refresh()
    End Sub

    ''' <summary>
    ''' Overwrites columns B and C of every data row with the current combo choices, so all rows
    ''' share one signature and template.
    ''' </summary>
    Private Sub Writem_wsSignNameAndModelName()
        If m_ws Is Nothing Then
            Exit Sub
        End If
        Dim rowEnd As Integer = m_ws.Range("A" & m_ws.Rows.Count).[End](Excel.XlDirection.xlUp).Row
        If rowEnd <= 2 Then
            Exit Sub
        End If

        For i = 3 To rowEnd
            m_ws.Cells(i, 2).value = ComboBox1.Text
            m_ws.Cells(i, 3).value = ComboBox2.Text
        Next

    End Sub

    ''' <summary>
    ''' Errors are ignored here so a cell that cannot be written does not abort the send loop.
    ''' </summary>
    Private Sub WriteResult(r As Excel.Range, msg As String, Optional isSucced As Boolean = True)
        On Error Resume Next

        If isSucced Then
            r.Value = msg
            r.Font.Color = Color.DarkGreen
        Else
            r.Value = msg
            r.Font.Color = Color.Red
        End If
    End Sub

    Private Sub lkDelSuccess_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lkDelSuccess.LinkClicked
        On Error Resume Next

        If m_ws Is Nothing Then
            CommHelper.MSGTT("未找到短信批量发送表！", MsgBoxStyle.Information, "短信助手") : Exit Sub
        End If


        Dim rowEnd As Integer = m_ws.Range("A" & m_ws.Rows.Count).[End](Excel.XlDirection.xlUp).Row
        If rowEnd <= 2 Then
            CommHelper.MSGTT("未找到任何数据！", MsgBoxStyle.Information, "短信助手") : Exit Sub
        End If

        Dim rangeToChange As Excel.Range
        rangeToChange = m_ws.Range(m_ws.Range("L3"), m_ws.Range("L" & rowEnd))
        Dim i, j As Long
        Dim SuccedCount As Integer = 0
        Dim vAll(,)
        Dim nR, nC As Long
        Dim cellValue As String
        ' The helper reads column L from row 3 down to rowEnd into vAll, which both loops index
        ' from 1 with a single column.
        Call UnUseExcelHelper.ReadRange(rangeToChange, vAll)

        nR = rangeToChange.Rows.Count
        nC = rangeToChange.Columns.Count

        '先检查
        For i = 1 To nR
            cellValue = CStr(vAll(i, 1))
            If cellValue Is Nothing Then Continue For
            If cellValue = "" Then Continue For
            ''''''''''''''''''''''''''''''''''
            ' 统计 "已发送" 记录
            ''''''''''''''''''''''''''''''''''
            If cellValue = "已发送" Then SuccedCount += 1
        Next i

        If CommHelper.MSGTT($"找到{SuccedCount}行已发送，确定全部删除？", MsgBoxStyle.YesNo, "短信助手") = MsgBoxResult.No Then Exit Sub
        m_ws.Activate()
        m_ws.Application.ScreenUpdating = False
        ' Deleting walks bottom-up because removing a row shifts the rows below it up; going down
        ' would make later indexes point at the wrong rows, while the values in vAll stay as they
        ' were read.
        For i = nR To 1 Step -1
            cellValue = CStr(vAll(i, 1))
            If cellValue Is Nothing Then Continue For
            If cellValue = "" Then Continue For
            ''''''''''''''''''''''''''''
            ' "已发送" 行删除
            ''''''''''''''''''''''''''''
            If cellValue = "已发送" Then
                rangeToChange.Cells(i, 1).EntireRow.Delete()
            End If
        Next i
        m_ws.Application.ScreenUpdating = True

    End Sub

    Private Sub LinkLabel2_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        Dim frm As New PhoneBook_Form
        frm.Show()

    End Sub

    ''' <summary>
    ''' After the dialog the key is reread, and when it is not blank the load routine runs again to
    ''' refresh templates and signatures with the new key.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Dim frm As New SmsKeySetting_Form
        frm.ShowDialog()
        key = RegistryHelper.GetValue("SmsSend", "AliyunAccessKey", "")
        If Not String.IsNullOrWhiteSpace(key) Then SendSms_Pane_Load(Me, EventArgs.Empty)
    End Sub
End Class
