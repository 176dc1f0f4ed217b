Option Compare Text

Namespace VelnoMex
Public Class AI_LKE_Pane


#Region "local var"

    ''' <summary>
    ''' Created once in Init; later Init calls reuse it, so the reply handler is attached only once.
    ''' </summary>
    Dim lke As TencentAI.Lke.Lke = Nothing

    ''' <summary>
    ''' A random 10-character user id and a GUID conversation id are fixed for the life of this
    ''' pane, so every message sent from it goes to lke under the same user and conversation.
    ''' </summary>
    Dim m_user_id As String = Utils.RandomHelper.GetRandomStr(10, "")
    Dim m_conversation_id As String = System.Guid.NewGuid().ToString()

    ''' <summary>
    ''' Replies are routed through this delegate so that HandleMsgCallBack can hand HandleMsg to
    ''' Control.Invoke and run it on the pane's UI thread.
    ''' </summary>
    Private m_msg_handler As New MtReplyDemo(AddressOf HandleMsg)

    Private Delegate Sub MtReplyDemo(ByVal evt As String, ByVal txt As String)

    ''' <summary>
    ''' Set before the macro table is built, so ensure_macro_withid does that work at most once,
    ''' even if it fails partway.
    ''' </summary>
    Private mb_add_id_to_fun_detail_run As Boolean = False

    ''' <summary>
    ''' Regex pattern built by ensure_macro_withid and used by replace_macro_withid to find macro
    ''' names in final replies.
    ''' </summary>
    Private m_macro_scan_seq As String = ""

    Private m_home_path As String = ""

    ''' <summary>
    ''' Maps each macro short name to its FunItem; if two entries share a short name, the first one
    ''' read wins.
    ''' </summary>
    Private dic_macro_detail As New Dictionary(Of String, Component.FunItem)

    ''' <summary>
    ''' Markdown pipeline, built on first use by get_markdown_result and reused afterwards.
    ''' </summary>
    Private _markdown As Markdig.MarkdownPipeline = Nothing


#End Region


#Region "public func"

    Sub New()
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Public Sub Init()

        ' EnsureComponents is an Async Sub and is not awaited, so Init returns before the WebView2
        ' core exists and the page has loaded.
        EnsureComponents()

        If lke Is Nothing Then
            lke = New TencentAI.Lke.Lke()
            AddHandler lke.RecvReplyMsg, AddressOf HandleMsgCallBack
        End If


    End Sub


#End Region

#Region "JS trans"

    ''' <summary>
    ''' Handles messages from the page, which must be JSON objects carrying a command token and a
    ''' data token; there are three commands: send chat text, run VBA code, or invoke an add-in
    ''' method. Any failure, including an unknown command, ends in the outer Catch, which shows the
    ''' full exception text in the chat.
    ''' </summary>
    Private Async Sub webView_WebMessageReceived(sender As Object, e As Microsoft.Web.WebView2.Core.CoreWebView2WebMessageReceivedEventArgs)

        Try

            ' m_home_path is set in EnsureComponents just before navigation; messages from any
            ' other source are dropped without a reply.
            If Not Utils.CommHelper.IsLocalPage(e.Source, m_home_path) Then Exit Sub

            Dim json_txt As String = e.WebMessageAsJson
            Dim jo As Newtonsoft.Json.Linq.JObject = Newtonsoft.Json.Linq.JObject.Parse(json_txt)

            Dim cmd As Newtonsoft.Json.Linq.JToken = Nothing
            Dim data As Newtonsoft.Json.Linq.JToken = Nothing

            If Not jo.TryGetValue("", cmd) Then Throw New Exception("")
            If Not jo.TryGetValue("", data) Then Throw New Exception("")

            Dim cmd_name As String = cmd.ToString()

            If cmd_name = "" Then

                ' Chat text is sent only when the tools permission check passes; otherwise an
                ' answer-flagged message goes to the page and nothing reaches lke.
                If Not Component.VIP.IsToolsPermitAvaible() Then
                    ShowMsgToUI(Guid.NewGuid().ToString(), "[ANS]", "", False)
                    Exit Sub
                End If

                ' SendMsg returns an error string and an empty string on success; replies arrive
                ' separately through the RecvReplyMsg event.
                Dim err_msg As String = Await lke.SendMsg(m_user_id, m_conversation_id, CStr(data))
                If err_msg <> "" Then
                    ShowMsgToUI(Guid.NewGuid().ToString(), "[ANS]", "🛈 " & err_msg, False)
                End If

            ElseIf cmd_name = "" Then

                Try
                    ' The string taken from data is parsed again as a JSON string literal, so the
                    ' page must send the VBA code JSON-encoded inside the data field.
                    Dim vba_code As String = Newtonsoft.Json.JsonConvert.DeserializeObject(Of String)(CStr(data))
                    Dim vba_err As String = ""
                    If Not VBAExcuter.ExecVBA(vba_code, vba_err) Then
                        Component.AutoCloseToolTip.ShowError("提示", "" & vba_err, 3000)
                    Else
                        Constant.GLB.xlApp.StatusBar = ""
                    End If
                Catch ex As Exception
                    Component.AutoCloseToolTip.ShowError("提示", "" & ex.Message, 3000)
                End Try

            ElseIf cmd_name = "" Then

                Try
                    ' Data is split on commas into a button id and an action; with no comma
                    ' args(1) throws, and the inner Catch shows it as a tooltip.
                    Dim args As String() = data.ToString().Split(New Char() {","c})
                    Dim button_id As String = args(0)
                    Dim action As String = args(1)
                    CallByName(Constant.GLB.Addin, "", CallType.Method, button_id, action)
                Catch ex As Exception
                    Component.AutoCloseToolTip.ShowError("提示", "" & ex.Message, 3000)
                End Try

            Else
                Throw New Exception("")
            End If

        Catch ex As Exception
            ShowMsgToUI(Guid.NewGuid().ToString(), "[ANS]", "🛈 " & ex.ToString(), False)
        End Try

    End Sub

#End Region

    Private Function get_full_macro_context(ByVal content As String) As String

        ' Puts a backslash before each < > { } and | so Markdown shows them as plain text, e.g.
        ' "a<b|c" becomes "a\<b\|c".
        Return content.Replace("<", "\<").Replace(">", "\>").Replace("{", "\{").Replace("}", "\}").Replace("|", "\|")

    End Function

    Private Sub ShowMsgToUI(ByVal request_id As String, ByVal flag As String, ByVal msg As String, Optional id_markdown As Boolean = False)

        ' Any failure here, such as a WebView2 core that is not ready yet, is skipped silently and
        ' the message is lost.
        On Error Resume Next

        Dim r_support_markdown As String = get_markdown_result(msg)
        If id_markdown Then
            ' Macro links are added after the Markdown-to-HTML step, so the inserted attach tags
            ' are not escaped by the pipeline.
            r_support_markdown = replace_macro_withid(r_support_markdown)
        End If

        Dim z As New Tuple(Of String, String, String)(request_id, flag, r_support_markdown)
        ' Newtonsoft writes a Tuple as an object with Item1, Item2 and Item3 keys; it is posted as
        ' a string, so the page must parse it itself.
        Dim s As String = Newtonsoft.Json.JsonConvert.SerializeObject(z, Newtonsoft.Json.Formatting.Indented)
        webView.CoreWebView2.PostWebMessageAsString(s)

        ' Every answer-flagged message is followed by a VIP hint message.
        If flag = "[ANS]" Then
            ShowVIPHintToUI()
        End If

    End Sub

    Private Sub ShowVIPHintToUI()
        Dim vip_msg As String = ""
        Dim zjq As New Tuple(Of String, String)("__vip_hint__", vip_msg)
        Dim z As String = Newtonsoft.Json.JsonConvert.SerializeObject(zjq, Newtonsoft.Json.Formatting.Indented)
        webView.CoreWebView2.PostWebMessageAsString(z)
    End Sub

    ''' <summary>
    ''' Runs on the UI thread and decodes one lke reply as JSON with a type and a payload. Replies
    ''' without both fields, and replies of an unknown type, are shown as errors. Error and
    ''' token_stat replies are ignored.
    ''' </summary>
    Private Sub HandleMsg(ByVal evt As String, ByVal txt As String)

        If String.IsNullOrEmpty(txt) Then Exit Sub
        ' The raw reply text is passed to CommHelper.PR before parsing.
        Utils.CommHelper.PR(txt)

        Try

            Dim _rpl = Newtonsoft.Json.Linq.JObject.Parse(txt)

            Dim type As Newtonsoft.Json.Linq.JToken = Nothing
            Dim payload As Newtonsoft.Json.Linq.JToken = Nothing
            If _rpl.TryGetValue("type", type) = False OrElse _
            _rpl.TryGetValue("payload", payload) = False Then

                ' Tries to read an error message; if the text does not deserialize into an
                ' ErrReply, the raw text is shown instead.
                Dim rr As TencentAI.Lke.ErrReply = Newtonsoft.Json.JsonConvert.DeserializeObject(Of TencentAI.Lke.ErrReply)(txt)
                Dim z As String = ""
                If rr Is Nothing Then
                    z = txt
                Else
                    z = rr.error.message
                End If
                ShowMsgToUI(Guid.NewGuid().ToString(), "[ANS]", "🛈 " & z, False)
                Exit Sub
            End If

            If type.ToString() = "reply" Then
                Dim r As TencentAI.Lke.Payload_Reply = payload.ToObject(Of TencentAI.Lke.Payload_Reply)()
                ' Replies flagged as coming from this user are skipped, so the user's own text is
                ' not shown twice.
                If r.is_from_self = False Then
                    ' Partial chunks are shown as plain Markdown; only the final chunk gets macro
                    ' links, and a VIP hint after it.
                    If r.is_final Then
                        ShowMsgToUI(r.request_id, "reply", r.content, True)

                        ShowVIPHintToUI()
                    Else
                        ShowMsgToUI(r.request_id, "reply", r.content, False)
                    End If
                End If

            ElseIf type.ToString() = "thought" Then
                Dim r As TencentAI.Lke.Payload_Thought = payload.ToObject(Of TencentAI.Lke.Payload_Thought)()
                ' Only the first procedure's debugging content is shown, and only when it is not
                ' empty.
                If r.procedures.Count > 0 Then
                    Dim v As String = r.procedures.FirstOrDefault().debugging.content
                    If Not String.IsNullOrEmpty(v) Then
                        ShowMsgToUI(r.request_id, "thought", v)
                    End If
                End If

            ElseIf type.ToString() = "error" Then
            ElseIf type.ToString() = "token_stat" Then

            Else

                Dim rr As TencentAI.Lke.ErrReply = Newtonsoft.Json.JsonConvert.DeserializeObject(Of TencentAI.Lke.ErrReply)(txt)
                Dim z As String = ""
                If rr Is Nothing Then
                    z = txt
                Else
                    z = rr.error.message
                End If
                ShowMsgToUI(Guid.NewGuid().ToString(), "[ANS]", "🛈 " & z, False)
            End If

        Catch ex As Exception
            ' A reply that cannot be parsed is shown raw, after a fixed notice.
            ShowMsgToUI(Guid.NewGuid().ToString(), "[ANS]", "🛈 解析回复时发生异常" & txt, False)
        End Try


    End Sub

    ''' <summary>
    ''' Raised by lke outside the UI path; Control.Invoke is synchronous, so the raising thread
    ''' waits until HandleMsg finishes.
    ''' </summary>
    Private Sub HandleMsgCallBack(ByVal evt As String, ByVal txt As String)

        Dim s As String = txt.ToString()
        Dim d As MtReplyDemo = m_msg_handler

        If Me.InvokeRequired Then
            Me.Invoke(d, New Object() {evt, s})
        Else
            d.Invoke(evt, s)
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the context menu so the custom developer-tools item and a separator come before the
    ''' default items; e is late-bound, and the items are copied out, cleared, and added back in
    ''' order.
    ''' </summary>
    Private Sub webView_ContextMenuRequested(sender As Object, e As Object)
        Dim l As New List(Of Microsoft.Web.WebView2.Core.CoreWebView2ContextMenuItem)

        Dim md As Microsoft.Web.WebView2.Core.CoreWebView2ContextMenuItem = Me.webView.CoreWebView2.Environment.CreateContextMenuItem("打开开发者工具", Nothing, Microsoft.Web.WebView2.Core.CoreWebView2ContextMenuItemKind.Command)
        AddHandler md.CustomItemSelected, AddressOf call_dev_console
        l.Add(md)

        l.Add(Me.webView.CoreWebView2.Environment.CreateContextMenuItem("-", Nothing, Microsoft.Web.WebView2.Core.CoreWebView2ContextMenuItemKind.Separator))

        For Each i As Object In e.MenuItems
            l.Add(i)
        Next

        e.MenuItems.Clear()

        For Each md In l

            e.MenuItems.Add(md)

        Next

    End Sub


    Private Sub call_dev_console()
        ' Invoke runs the input box on the pane's own thread.
        Me.Invoke(Sub() show_dev_console())
    End Sub

    Private Sub show_dev_console()
        Dim js As String = InputBox("输入调试用的JavaScript代码", "", "")
        If Not String.IsNullOrWhiteSpace(js) Then
            Try
                ' The script is not awaited, so only errors thrown while starting it are caught
                ' here; errors inside the page are not.
                webView.CoreWebView2.ExecuteScriptAsync(js)
            Catch ex As Exception
                Component.AutoCloseToolTip.ShowError("提示", $"脚本调试失败:{ex.Message}", 3000)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Builds, once, the short-name table and a regex made of escaped macro names joined by "|",
    ''' sorted longest first. Regex alternation tries options left to right, so "SumAll" is tried
    ''' before "Sum".
    ''' </summary>
    Private Sub ensure_macro_withid()

        Try

            If Not mb_add_id_to_fun_detail_run Then
                mb_add_id_to_fun_detail_run = True
                Dim dic_funs As New Dictionary(Of String, Component.FunItem)
                Component.DocHelper.ReadFunsFromUserUI(dic_funs)

                Dim sort_keys As New List(Of String)

                For Each m As KeyValuePair(Of String, Component.FunItem) In dic_funs

                    Dim shortname As String = m.Key.Replace("", "").Trim()
                    Dim fi As Component.FunItem = m.Value

                    sort_keys.Add(shortname)

                    If Not Me.dic_macro_detail.ContainsKey(shortname) Then
                        Me.dic_macro_detail.Add(shortname, fi)
                    End If

                Next

                sort_keys = sort_keys.OrderByDescending(Function(k As String) k.Length).ToList()

                Dim pattern As String = "<|ALI-FFC-DOC-LINK|>"

                Dim sb As New Text.StringBuilder()

                For Each key As String In sort_keys

                    ' Names shorter than 3 characters, or containing characters other than CJK
                    ' ideographs, word characters or dots, are left out of the pattern but stay in
                    ' dic_macro_detail.
                    If key.Length < 3 Then
                        Continue For
                    End If

                    If Not System.Text.RegularExpressions.Regex.IsMatch(key, "^[\u4e00-\u9fff\w_.]+$") Then
                        Continue For
                    End If

                    sb.Append(System.Text.RegularExpressions.Regex.Escape(key))
                    sb.Append("|")

                Next

                If sb.Length > 0 Then
                    ' Removes the trailing "|". If no name qualified, the group is empty; its
                    ' match then fails the dictionary lookup, and replace_macro keeps the text
                    ' unchanged.
                    sb.Length -= 1
                End If

                ' The prefix holds unescaped "|" characters, so it becomes alternatives of its
                ' own; only the alternative that contains the group, a ">" followed by a name,
                ' sets Groups(1).
                Me.m_macro_scan_seq = pattern & "(" & sb.ToString() & ")"

            End If


        Catch ex As Exception
            Utils.Log.Err(ex.ToString())
        End Try

    End Sub

    Private Function replace_macro_withid(ByVal s As String) As String

        Dim ss As String = s

        Try


            ensure_macro_withid()

            Dim reg_op As System.Text.RegularExpressions.RegexOptions = System.Text.RegularExpressions.RegexOptions.IgnoreCase Or System.Text.RegularExpressions.RegexOptions.Compiled
            ' The regex is rebuilt on every call from the cached pattern; on any failure the input
            ' is returned unchanged.
            Dim m As New System.Text.RegularExpressions.Regex(Me.m_macro_scan_seq, reg_op)

            ss = m.Replace(ss, AddressOf replace_macro)

            Return ss

        Catch ex As Exception
            Utils.Log.Err(ex.ToString())
        End Try

        Return ss

    End Function

    ''' <summary>
    ''' Wraps a matched macro name in an attach link whose title comes from its FunItem button id
    ''' and action. Matches without the name group, and names missing from the table, come back
    ''' unchanged.
    ''' </summary>
    Private Function replace_macro(ByVal match As System.Text.RegularExpressions.Match) As String


        Dim src As String = match.Value

        Try

            If Not match.Groups(1).Success Then
                Return match.Value
            End If

            Dim key As String = match.Groups(1).Value
            Dim fi As Component.FunItem = Me.dic_macro_detail(key)
            Dim r As String = fi.buttonID & "" & fi.action


            Dim pfx As String = "<attach type=""link"" title=""宏命令·" & r & "·"">"
            Dim sfx As String = "</attach>"

            ' Keeps the text between the match start and the group, e.g. for ">Macro1" matched at
            ' 10 with the group at 11, Substring(0, 1) keeps ">" and then wraps "Macro1".
            Return src.Substring(0, match.Groups(1).Index - match.Index) & pfx & key & sfx

        Catch ex As Exception
        End Try

        Return src

    End Function

    Private Function get_markdown_result(ByVal o As Object) As String

        Try

            If Me._markdown Is Nothing Then
                ' DisableHtml makes Markdig output raw HTML in replies as escaped text instead of
                ' passing it through.
                Me._markdown = Markdig.MarkdownExtensions.DisableHtml(New Markdig.MarkdownPipelineBuilder()).Build()
            End If

            Return Markdig.Markdown.ToHtml(o, Me._markdown)

        Catch ex As Exception
        End Try

        ' If conversion fails, the input is returned as is.
        Return o

    End Function

    Private Async Sub EnsureComponents()

        Try

            ' WebView2 user data is kept in a folder under the application path, created if
            ' missing.
            Dim user_data_folder As String = System.IO.Path.Combine(Constant.GLB.AppPath, "")
            If Not System.IO.Directory.Exists(user_data_folder) Then System.IO.Directory.CreateDirectory(user_data_folder)

            Dim env As Microsoft.Web.WebView2.Core.CoreWebView2Environment = Await Microsoft.Web.WebView2.Core.CoreWebView2Environment.CreateAsync(Nothing, user_data_folder, Nothing)
            Await webView.EnsureCoreWebView2Async(env)

            ' Handlers can only be attached once EnsureCoreWebView2Async has finished, because
            ' CoreWebView2 does not exist before that.
            AddHandler webView.CoreWebView2.ContextMenuRequested, AddressOf webView_ContextMenuRequested
            AddHandler webView.CoreWebView2.WebMessageReceived, AddressOf webView_WebMessageReceived

            Dim html_path As String = System.IO.Path.Combine(Constant.GLB.AppPath, "")
            ' Stored before Navigate so that messages from the loaded page pass the IsLocalPage
            ' check.
            m_home_path = html_path
            webView.CoreWebView2.Navigate("" & html_path)

        Catch ex As Exception
            Component.AutoCloseToolTip.ShowError("提示", String.Format("", ex.ToString()), 3000)
        End Try

    End Sub


End Class
End Namespace
