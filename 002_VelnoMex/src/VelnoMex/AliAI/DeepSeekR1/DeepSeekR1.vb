' Sends chat prompts to a chat-completions endpoint and passes the replies to listeners through
' the RecvReplyMsg event instead of returning them. SendMsg puts the recent history before the new
' user message, records that message in the history and then calls either the streaming or the
' one-shot request, depending on the mode fixed in the constructor. Both request methods report
' failures through the same event and return False. Assistant replies are not stored
' automatically, so callers feed them back with AddHistroyAIText to keep the conversation context.
Imports System.IO
Imports System.Net.Http
Imports VelnoMex.Utils

Namespace VelnoMex.AliAI.DeepSeekR1
Public Class DeepSeekR1

    ''' <summary>
    ''' Set only in the constructor, so one instance always uses a single request style.
    ''' </summary>
    Public ReadOnly IsStreamMode As Boolean = False
    Sub New(_isStreamMode As Boolean)
        IsStreamMode = _isStreamMode
    End Sub


    ''' <summary>
    ''' Rolling conversation context shared by both history adders and by SendMsg, holding user and
    ''' assistant turns in the order they were added.
    ''' </summary>
    Dim HisMsgs As List(Of RequestMessage) = New List(Of RequestMessage)

    Private Sub AddHistroyUserText(content As String)
        Dim r As New RequestMessage
        r.role = "user"
        r.content = content
        HisMsgs.Add(r)

        ' The cap is checked after each add, so the list never holds more than four entries: with
        ' four stored, a fifth add brings the count to 5 and the oldest entry is dropped.
        If HisMsgs.Count >= 5 Then
            HisMsgs.RemoveAt(0)
        End If

    End Sub

    ''' <summary>
    ''' 20250604增加，聊天不是通过SendMsg发送的，增加一个外部添加的途径
    ''' </summary>
    Public Sub AddHistroyAIText(ByVal txt As String)
        Dim r As New RequestMessage
        r.role = "assistant"
        r.content = txt
        HisMsgs.Add(r)

        ' Uses the same four-entry cap as the user history, since both kinds of turns share one
        ' list.
        If HisMsgs.Count >= 5 Then
            HisMsgs.RemoveAt(0)
        End If

    End Sub


    ''' <summary>
    ''' 有新消息回来时触发
    ''' </summary>
    Public Event RecvReplyMsg As ReplyMsg


    ''' <summary>
    ''' 发送一个消息
    ''' </summary>
    ''' <param name="content">消息内容</param>
    Public Async Function SendMsg(ByVal content As String) As Task(Of String)
        ' A new list is built on each call, so the request payload does not change when the
        ' history is trimmed later.
        Dim messages As List(Of RequestMessage) = New List(Of RequestMessage)

        Dim msg As New RequestMessage
        msg.role = "user"
        msg.content = content

        ' The history is copied before the new message is recorded, which keeps the current prompt
        ' from being sent twice. The prompt stays in the history even if the request then fails.
        messages.AddRange(HisMsgs)
        messages.Add(msg)
        AddHistroyUserText(content)

        CommHelper.PR("请求内容：" & content)

        Try
            If IsStreamMode Then
                Await SendRequest_Stream(messages)
            Else
                Await SendRequest(messages)
            End If
        Catch ex As Exception
            CommHelper.PR("请求出现异常：" & ex.ToString)
            Return ex.Message
        End Try

        ' An empty string means the request was started. Reply text and errors reach callers only
        ' through RecvReplyMsg.
        Return ""
    End Function

    Public Async Function SendRequest_Stream(ByVal messages As List(Of RequestMessage)) As Task(Of Boolean)

        Try

            Using httpClient As New HttpClient

                ' If no response headers arrive within 90 seconds, SendAsync throws. The catch below
                ' reports this through the event and returns False.
                httpClient.Timeout = TimeSpan.FromSeconds(90)

                httpClient.DefaultRequestHeaders.Add("Authorization", String.Format("Bearer {0}", "YOUR_API_KEY"))

                Dim postData = New Request_Stream
                With postData

                    .model = "deepseek-r1"
                    .messages = messages
                    .stream = True
                    .stream_options = New StramOptions
                    ' Asks the service to also stream token usage, which arrives as one more data
                    ' line.
                    .stream_options.include_usage = True


                End With

                Dim postConent = Newtonsoft.Json.JsonConvert.SerializeObject(postData)

                Dim context As New StringContent(postConent, System.Text.Encoding.UTF8, "application/json")

                Dim req As New HttpRequestMessage(HttpMethod.Post, "https://api.siliconflow.cn/v1/chat/completions")
                req.Content = context
                ' ResponseHeadersRead returns once the headers arrive, so the body below is read
                ' line by line while it is still streaming.
                Dim resp = Await httpClient.SendAsync(req, HttpCompletionOption.ResponseHeadersRead)

                If Not resp.IsSuccessStatusCode Then
                    Dim errCode As Integer = resp.StatusCode
                    Dim errStr = resp.ReasonPhrase

                    Dim content = Await resp.Content.ReadAsStringAsync

                    CommHelper.PR(String.Format("请求出错：code={0},msg={1},content={2}", errCode, errStr, content))
                    ' Error bodies are raised as "output_text" so that handlers can tell them
                    ' apart from reply payloads.
                    RaiseEvent RecvReplyMsg("output_text", content)

                    Return False
                End If

                Dim txt As String = ""
                Dim len = 0

                Using respStream = Await resp.Content.ReadAsStreamAsync

                    Using sReader As New StreamReader(respStream)

                        Do While Not sReader.EndOfStream


                            Dim rd = Await sReader.ReadLineAsync()
                            ' Blank lines separate server-sent events and carry no payload.
                            If String.IsNullOrWhiteSpace(rd) Then
                                Continue Do
                            End If

                            If rd.StartsWith("data: ") Then
                                ' Strips the "data: " prefix and passes on the rest unparsed, so
                                ' handlers get each JSON chunk, or the stream's end marker, as raw
                                ' text.
                                RaiseEvent RecvReplyMsg("data", rd.Remove(0, "data: ".Length))

                            Else
                                ' Lines without the prefix are passed on as plain text.
                                RaiseEvent RecvReplyMsg("output_text", rd)

                            End If

                        Loop

                    End Using

                End Using

            End Using

        Catch ex As Exception
            CommHelper.PR("请求出现异常：" & ex.ToString)
            RaiseEvent RecvReplyMsg("output_text", ex.Message)
            Return False
        End Try

        Return True
    End Function


    Public Async Function SendRequest(ByVal messages As List(Of RequestMessage)) As Task(Of Boolean)

        '获取结果

        Try
            Using httpClient As New HttpClient

                httpClient.DefaultRequestHeaders.Add("Authorization", String.Format("Bearer {0}", "YOUR_API_KEY"))

                Dim postData = New Request
                With postData

                    .model = "deepseek-r1"
                    .messages = messages
                    .stream = False

                End With

                Dim postConent = Newtonsoft.Json.JsonConvert.SerializeObject(postData)

                Dim context As New StringContent(postConent, System.Text.Encoding.UTF8, "application/json")

                ' No Timeout is set here, so this request uses the HttpClient default.
                Dim resp = Await httpClient.PostAsync("https://api.siliconflow.cn/v1/chat/completions", context)

                If Not resp.IsSuccessStatusCode Then
                    Dim errCode As Integer = resp.StatusCode
                    Dim errStr = resp.ReasonPhrase

                    Dim content = Await resp.Content.ReadAsStringAsync

                    CommHelper.PR(String.Format("请求出错：code={0},msg={1},content={2}", errCode, errStr, content))
                    RaiseEvent RecvReplyMsg("output_text", content)

                    Return False
                End If

                Dim txt As String = ""


                Using respStream = Await resp.Content.ReadAsStreamAsync

                    Using sReader As New StreamReader(respStream)

                        ' The whole JSON reply is read and raised once as a single "data" event.
                        Dim rd = Await sReader.ReadToEndAsync()
                        RaiseEvent RecvReplyMsg("data", rd)

                    End Using

                End Using

            End Using

        Catch ex As Exception
            CommHelper.PR("请求出现异常：" & ex.ToString)
            RaiseEvent RecvReplyMsg("output_text", ex.Message)
            Return False
        End Try

        Return True
    End Function


    ''' <summary>
    ''' evt is either "data", carrying raw response JSON, or "output_text", carrying plain text or
    ''' an error message.
    ''' </summary>
    Public Delegate Sub ReplyMsg(evt As String, data As String)

End Class


End Namespace
