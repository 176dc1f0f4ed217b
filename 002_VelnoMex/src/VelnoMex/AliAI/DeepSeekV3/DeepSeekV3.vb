' Keeps a short rolling chat history and sends it, with each new user prompt, to the DeepSeek chat
' completions endpoint, either as one JSON reply or as a stream of lines. SendMsg builds the
' request from the history, then calls SendRequest or SendRequest_Stream according to the mode
' fixed in the constructor. Replies and errors reach callers only through the RecvReplyMsg event,
' tagged "answer" or "notice", not through return values. The history list is shared by every send
' and by both recording methods.
Imports System.IO
Imports System.Net.Http
Imports System.Text
Imports Newtonsoft.Json
Imports VelnoMex.Utils
Imports VelnoMex.AliAI.DeepSeekR1

Namespace VelnoMex.AliAI.DeepSeekV3
    Public Class DeepSeekV3
        ''' <summary>
        ''' Set only by the constructor, so the send path SendMsg takes is fixed for the lifetime of
        ''' the instance.
        ''' </summary>
        Public ReadOnly IsStreamMode As Boolean = False
        Sub New(_isStreamMode As Boolean)
            IsStreamMode = _isStreamMode
        End Sub

        ''' <summary>
        ''' Rolling conversation context sent ahead of each new prompt. Every add removes the first
        ''' entry once the count reaches five, so at most four messages remain: a fifth add takes
        ''' the list from five back to four.
        ''' </summary>
        Dim CurHistroyChainMsgLst As New List(Of RequestMessage)

        ''' <summary>
        ''' Appends text as a user turn without sending anything, so it is included as context in
        ''' the next SendMsg.
        ''' </summary>
        Private Sub RecordReportText(text As String)
            Dim msg As New RequestMessage
            msg.role = "user"
            msg.content = text
            CurHistroyChainMsgLst.Add(msg)

            If CurHistroyChainMsgLst.Count >= 5 Then
                CurHistroyChainMsgLst.RemoveAt(0)
            End If
        End Sub

        ''' <summary>
        ''' Records an assistant reply so later prompts carry it as context; neither send method
        ''' stores replies, so the caller must feed the reply text back here.
        ''' </summary>
        Sub AddHistroyAIText(ByVal txt As String)
            Dim msg As New RequestMessage
            msg.role = "assistant"
            msg.content = txt
            CurHistroyChainMsgLst.Add(msg)

            If CurHistroyChainMsgLst.Count >= 5 Then
                CurHistroyChainMsgLst.RemoveAt(0)
            End If
        End Sub

        Public Event RecvReplyMsg As ReplyMsg
        ''' <summary>
        ''' The request is a snapshot of the history before this prompt plus the prompt itself, so
        ''' the prompt appears once even though it is also stored. The send method's Boolean is
        ''' ignored: an empty string comes back after the send, and an exception message only if
        ''' something throws outside the send methods' own handlers.
        ''' </summary>
        Public Async Function SendMsg(content As String) As Task(Of String)
            Try
                Dim reqMsgList As New List(Of RequestMessage)
                Dim reqMsg As New RequestMessage
                reqMsg.role = "user"
                reqMsg.content = content
                reqMsgList.AddRange(CurHistroyChainMsgLst)
                reqMsgList.Add(reqMsg)
                ' Like RecordReportText and AddHistroyAIText, this add trims the oldest entry.
                CurHistroyChainMsgLst.Add(reqMsg)
                If CurHistroyChainMsgLst.Count >= 5 Then
                    CurHistroyChainMsgLst.RemoveAt(0)
                End If

                CommHelper.PR("DeepSeek ->然后请求好了:" & content)

                If IsStreamMode Then
                    Await SendRequest_Stream(reqMsgList)
                Else
                    Await SendRequest(reqMsgList)
                End If

            Catch ex As Exception
                CommHelper.PR("DeepSeek ->用户提问出错." & ex.ToString)
                Return ex.Message
            End Try

            Return ""
        End Function

        Public Async Function SendRequest_Stream(messages As List(Of RequestMessage)) As Task(Of Boolean)
            Try
                Using client As New HttpClient

                    client.DefaultRequestHeaders.Add("Authorization", String.Format("Bearer {0}", "YOUR_API_KEY"))

                    Dim req As New Request_Stream
                    With req
                        .model = "deepseek-chat"
                        .messages = messages
                        .stream = True
                        .stream_options = New StramOptions
                        .stream_options.include_usage = True
                    End With

                    Dim jsonStr = JsonConvert.SerializeObject(req)
                    Dim content = New StringContent(jsonStr, Encoding.UTF8, "application/json")
                    Dim httpReq As New HttpRequestMessage(HttpMethod.Post, "https://api.deepseek.com/chat/completions")
                    httpReq.Content = content
                    ' ResponseHeadersRead lets the body be read line by line as it arrives, rather
                    ' than after it is fully buffered.
                    Dim resp = Await client.SendAsync(httpReq, HttpCompletionOption.ResponseHeadersRead)
                    If Not resp.IsSuccessStatusCode Then
                        Dim statusCode As Integer = resp.StatusCode
                        Dim reason = resp.ReasonPhrase
                        Dim body = Await resp.Content.ReadAsStringAsync
                        CommHelper.PR($"DeepSeek -> 发送失败：statcode={statusCode}, reason = {reason}, body = {body}")
                        ' On a non-success status, the error body goes to listeners as a notice
                        ' and False is returned.
                        RaiseEvent RecvReplyMsg("notice", body)
                        Return False
                    Else
                        Dim aiReplyData As String = ""
                        Dim ln As Integer = 0
                        Using stream As Stream = Await resp.Content.ReadAsStreamAsync
                            Using reader As New StreamReader(stream)
                                While Not reader.EndOfStream
                                    Dim line = Await reader.ReadLineAsync
                                    ' Blank separator lines between stream events are dropped.
                                    If String.IsNullOrWhiteSpace(line) Then
                                        Continue While
                                    Else
                                        ' For example, a line data: {...} is raised as answer with
                                        ' payload {...}. The payload is passed on unparsed, so
                                        ' handlers decode each chunk themselves; lines without the
                                        ' prefix go out as notices.
                                        If line.StartsWith("data: ") Then
                                            RaiseEvent RecvReplyMsg("answer", line.Remove(0, "data: ".Length))
                                        Else
                                            RaiseEvent RecvReplyMsg("notice", line)
                                        End If
                                    End If
                                End While
                            End Using
                        End Using

                    End If

                End Using
            Catch ex As Exception
                CommHelper.PR("DeepSeek -> sendReq失败：" & ex.ToString)
                RaiseEvent RecvReplyMsg("notice", ex.Message)
                Return False
            End Try

            Return True
        End Function

        Public Async Function SendRequest(messages As List(Of RequestMessage)) As Task(Of Boolean)
            Try
                Using client As New HttpClient

                    client.DefaultRequestHeaders.Add("Authorization", String.Format("Bearer {0}", "YOUR_API_KEY"))

                    Dim req As New Request
                    With req
                        .model = "deepseek-chat"
                        .messages = messages
                        .stream = False
                    End With

                    Dim jsonStr = JsonConvert.SerializeObject(req)
                    Dim content = New StringContent(jsonStr, Encoding.UTF8, "application/json")
                    ' PostAsync buffers the whole response before returning.
                    Dim resp = Await client.PostAsync("https://api.deepseek.com/chat/completions", content)
                    If Not resp.IsSuccessStatusCode Then
                        Dim statusCode As Integer = resp.StatusCode
                        Dim reason = resp.ReasonPhrase
                        Dim body = Await resp.Content.ReadAsStringAsync
                        CommHelper.PR($"DeepSeek -> 发送失败：statcode={statusCode}, reason = {reason}, body = {body}")
                        RaiseEvent RecvReplyMsg("notice", body)

                        Return False
                    Else
                        Dim aiReplyData As String = ""
                        Using stream As Stream = Await resp.Content.ReadAsStreamAsync
                            Using reader As New StreamReader(stream)
                                Dim jsonBodyStr = Await reader.ReadToEndAsync
                                ' The full raw JSON body goes out as a single answer event, so
                                ' handlers must interpret the payload according to the mode they
                                ' chose.
                                RaiseEvent RecvReplyMsg("answer", jsonBodyStr)
                            End Using
                        End Using

                    End If

                End Using
            Catch ex As Exception
                CommHelper.PR("DeepSeek -> sendReq失败：" & ex.ToString)
                RaiseEvent RecvReplyMsg("notice", ex.Message)
                Return False
            End Try

            Return True
        End Function

        ''' <summary>
        ''' Signature of RecvReplyMsg. In this class evt is answer or notice, and data is a chunk
        ''' payload, a whole JSON body, an error body or an exception message.
        ''' </summary>
        Public Delegate Sub ReplyMsg(evt As String, data As String)

    End Class
End Namespace
