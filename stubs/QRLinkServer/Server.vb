' Stand-in for the QR short-link service 007's QRCodeApiClientvb calls (it can't be had here).
' Routes: POST /Token/GetToken {userName,pwd} -> {"content":token}; POST /QRCode/GetUrl
' {token,userName,txt} -> {"content":"<base>/QRCode/s?id=N"} (the text is kept in memory);
' GET /QRCode/s?id=N|txt=... and GET /QRCode/Decode?id=N -> the text. Start: QRLinkServer.exe
' [prefix], default http://127.0.0.1:5090/ (point appSettings QRLink.Url at it).
Imports System.Net
Imports Newtonsoft.Json.Linq

Public Class Server
    Private ReadOnly _listener As New HttpListener
    Private ReadOnly _texts As New List(Of String)
    Private ReadOnly _tokens As New HashSet(Of String)
    Public ReadOnly Prefix As String

    Public Sub New(prefix As String)
        Me.Prefix = If(prefix.EndsWith("/"), prefix, prefix & "/")
        _listener.Prefixes.Add(Me.Prefix)
    End Sub

    Public Sub Start()
        _listener.Start()
        Threading.Tasks.Task.Run(Sub()
                                     While _listener.IsListening
                                         Try
                                             Handle(_listener.GetContext())
                                         Catch
                                         End Try
                                     End While
                                 End Sub)
    End Sub

    Public Sub [Stop]()
        _listener.Stop()
    End Sub

    Private Sub Handle(ctx As HttpListenerContext)
        Dim req = ctx.Request, body = ""
        If req.HasEntityBody Then
            Using r As New IO.StreamReader(req.InputStream, Text.Encoding.UTF8)
                body = r.ReadToEnd()
            End Using
        End If
        Dim answer As String
        Dim path = req.Url.AbsolutePath.TrimEnd("/"c).ToLowerInvariant()
        SyncLock _texts
            Select Case path
                Case "/token/gettoken"
                    Dim jo = JObject.Parse(body)
                    Dim token = Guid.NewGuid().ToString("N")
                    _tokens.Add(token)
                    answer = New JObject From {{"content", token}}.ToString()
                Case "/qrcode/geturl"
                    Dim jo = JObject.Parse(body)
                    If Not _tokens.Contains(CStr(jo("token"))) Then
                        answer = "False"
                    Else
                        _texts.Add(CStr(jo("txt")))
                        answer = New JObject From {{"content", Prefix & "QRCode/s?id=" & _texts.Count}}.ToString()
                    End If
                Case "/qrcode/s", "/qrcode/decode"
                    Dim id = req.QueryString("id")
                    If id IsNot Nothing Then
                        Dim n = CInt(Val(id))
                        answer = If(n >= 1 AndAlso n <= _texts.Count, _texts(n - 1), "")
                    Else
                        answer = If(req.QueryString("txt"), "")
                    End If
                Case Else
                    ctx.Response.StatusCode = 404
                    answer = ""
            End Select
        End SyncLock
        Dim bytes = Text.Encoding.UTF8.GetBytes(answer)
        ctx.Response.ContentType = If(path.StartsWith("/qrcode/s"), "text/plain; charset=utf-8", "application/json; charset=utf-8")
        ctx.Response.OutputStream.Write(bytes, 0, bytes.Length)
        ctx.Response.Close()
    End Sub
End Class

Public Module Program
    Public Sub Main(args As String())
        Dim s As New Server(If(args.Length > 0, args(0), "http://127.0.0.1:5090/"))
        s.Start()
        Console.WriteLine("QR short-link stand-in on " & s.Prefix)
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub
End Module
