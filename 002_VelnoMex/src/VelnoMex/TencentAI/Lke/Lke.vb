' Posts a chat message as JSON to a server-sent-events endpoint and passes each streamed reply to
' subscribers through the RecvReplyMsg event. SendMsg builds the payload with a fresh request id
' and awaits SendRequestAsync, which reads the response body line by line. An "event:" line sets
' the current event name, and each "data:" line raises the event with that name and its text. A
' failure status, an unrecognized line or a caught exception is raised under the name "ERR" on the
' same event.
Imports System.IO
Imports System.Net.Http
Imports System.Security.Authentication
Imports System.Text
Imports VelnoMex.Utils
Imports Newtonsoft.Json

Namespace VelnoMex.TencentAI.Lke
    Public Class Lke

        ''' <summary>
        ''' Handlers get the event name, or "ERR", and the text that follows the field prefix.
        ''' </summary>
        Public Delegate Sub ReplyMsg(ByVal evt As String, ByVal data As String)
        Public Event RecvReplyMsg As ReplyMsg

        ''' <summary>
        ''' The Boolean from SendRequestAsync is discarded, so a request that failed and was
        ''' reported through the event still returns "".
        ''' </summary>
        Public Async Function SendMsg(ByVal visitorId As String, ByVal sessionId As String, ByVal content As String) As Task(Of String)
            Dim payload = New Newtonsoft.Json.Linq.JObject()
            Try
                payload.Add("content", content)
                payload.Add("option", "start")
                payload.Add("visitor_biz_id", visitorId)
                payload.Add("session_id", sessionId)
                payload.Add("request_id", Guid.NewGuid().ToString())
                Await SendRequestAsync(payload)
                Return ""
            Catch ex As Exception
                CommHelper.PR("发生过QA总结的异常" & ex.ToString())
                Return ex.Message
            End Try
        End Function

        Private Async Function SendRequestAsync(ByVal payload As Object) As Task(Of Boolean)
            Try
                Dim clientHandler As HttpClientHandler = New HttpClientHandler()
                clientHandler.SslProtocols = SslProtocols.Tls12 Or SslProtocols.Tls13

                Using client As HttpClient = New HttpClient(clientHandler)
                    client.Timeout = TimeSpan.FromSeconds(300)
                    client.DefaultRequestHeaders.Accept.Add(New System.Net.Http.Headers.MediaTypeWithQualityHeaderValue("application/json"))

                    Dim jsonContent = Newtonsoft.Json.JsonConvert.SerializeObject(payload)
                    Dim content = New StringContent(jsonContent, Encoding.UTF8, "application/json")
                    ' The URL comes from the AI.LkeProxyUrl app setting, and the built-in address
                    ' is used when that setting is absent.
                    Dim request As HttpRequestMessage = New HttpRequestMessage(HttpMethod.Post, If(System.Configuration.ConfigurationManager.AppSettings("AI.LkeProxyUrl"), "http://api.example/v1/qbot/chat/sse"))
                    request.Content = content
                    ' ResponseHeadersRead returns once the headers arrive, so the body can be read
                    ' as a stream while replies keep coming.
                    Dim response As HttpResponseMessage = Await client.SendAsync(request, HttpCompletionOption.ResponseHeadersRead)

                    If Not response.IsSuccessStatusCode Then

                        Dim errorCode As Integer = response.StatusCode
                        Dim reasonPhrase As String = response.ReasonPhrase
                        Dim errorContent As String = Await response.Content.ReadAsStringAsync()
                        CommHelper.PR($"Error: {errorCode}, {reasonPhrase}, {errorContent}")
                        ' The error body goes to subscribers under "ERR", and no stream lines are
                        ' read.
                        RaiseEvent RecvReplyMsg("ERR", errorContent)
                        Return False

                    End If

                    ' echo carries the last event name to every later data line until another
                    ' "event:" line replaces it; before any event line it is "".
                    Dim echo As String = ""
                    Dim reply As String = ""
                    Dim curtype As Integer = 0

                    Using stream As Stream = Await response.Content.ReadAsStreamAsync()

                        Using reader As StreamReader = New StreamReader(stream)

                            While Not reader.EndOfStream
                                Dim line As String = Await reader.ReadLineAsync()
                                ' Blank lines, which separate SSE messages, are skipped and do not
                                ' reset echo.
                                If Not String.IsNullOrWhiteSpace(line) Then
                                    CommHelper.PR(line)

                                    If line.StartsWith("event:") Then
                                        echo = line.Remove(0, "event:".Length)
                                        curtype = 1
                                    ElseIf line.StartsWith("data:") Then
                                        ' Only the prefix is removed, so the line "data: x" yields
                                        ' " x" with its leading space.
                                        reply = line.Remove(0, "data:".Length)
                                        curtype = 2
                                        RaiseEvent RecvReplyMsg(echo, reply)
                                    ElseIf line.StartsWith(":") OrElse line.StartsWith("id:") OrElse line.StartsWith("retry:") Then
                                        ' Comment, id and retry lines carry no reply and are skipped.
                                    Else
                                        ' Any other line is raised as "ERR" carrying the line itself.
                                        RaiseEvent RecvReplyMsg("ERR", line)
                                    End If
                                End If
                            End While
                        End Using
                    End Using

                    ' True only means the stream reached its end; "ERR" lines inside it may
                    ' already have been raised.
                    Return True
                End Using
            Catch ex As Exception
                ' Exceptions, including timeouts and connection failures, are logged, raised as
                ' "ERR" with their message, and return False.
                CommHelper.PR("发生网络异常" & ex.ToString())
                RaiseEvent RecvReplyMsg("ERR", ex.Message)
                Return False
            End Try

        End Function


    End Class
End Namespace
