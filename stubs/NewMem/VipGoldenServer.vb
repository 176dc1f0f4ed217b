Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Threading
Imports System.Web

' Stand-in for the member service's 财富值 (billing) endpoint DoVipGoldenOperate.ashx that 010's
' VipGolden posts to (action=add&appKey&userName&enpwd&costGolden...). It charges the cost to the
' balance UserGoldPanel shows and answers a new app code for the bought service; with too little
' balance (unpaid, 0, unless a test sets UserGoldPanel.Balance) or no user it refuses with
' "异常信息：". In-process: New NewMem.VipGoldenServer(port); its address goes into appSetting VipGolden.Url.
Namespace NewMem
    Public Class VipGoldenServer
        Implements IDisposable

        Private ReadOnly listener As New HttpListener
        Public ReadOnly Property Url As String

        Public Sub New(port As Integer)
            listener.Prefixes.Add("http://127.0.0.1:" & port & "/")
            Url = "http://127.0.0.1:" & port & "/Web/Service/DoVipGoldenOperate.ashx"
            listener.Start()
            Dim t As New Thread(AddressOf Serve) With {.IsBackground = True}
            t.Start()
        End Sub

        Private Sub Serve()
            While listener.IsListening
                Dim ctx As HttpListenerContext
                Try
                    ctx = listener.GetContext()
                Catch
                    Return
                End Try
                Dim form = HttpUtility.ParseQueryString(New StreamReader(ctx.Request.InputStream, Encoding.UTF8).ReadToEnd())
                Dim reply As String
                Dim cost As Double = Val(form("costGolden"))
                If form("action") <> "add" OrElse String.IsNullOrEmpty(form("userName")) Then
                    reply = "操作失败，异常信息：无效的用户"
                ElseIf cost <= 0 OrElse cost > UserGoldPanel.Balance Then
                    reply = "操作失败，异常信息：财富值不足"
                Else
                    UserGoldPanel.Balance = Math.Round(UserGoldPanel.Balance - cost, 3)
                    reply = Guid.NewGuid().ToString("N")
                End If
                Dim bytes = Encoding.UTF8.GetBytes(reply)
                ctx.Response.OutputStream.Write(bytes, 0, bytes.Length)
                ctx.Response.Close()
            End While
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            listener.Close()
        End Sub
    End Class
End Namespace
