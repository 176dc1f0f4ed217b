Imports System.Net
Imports VelnoMex.Utils
''' <summary>
''' 对服务器网站进行获取内容等操作
''' </summary>
Public Class WebConfigText
    ''' <summary>
    ''' 获取URL内容
    ''' </summary>
    Public Function GetUrlText(ByVal serverUrl As String, ByRef ret As String, ByRef errMsg As String) As Boolean
        Dim rlt = True
        Try
            Dim req As HttpWebRequest = WebRequest.Create(serverUrl)
            req.Timeout = 3000
            Dim encoding As System.Text.Encoding = System.Text.Encoding.UTF8
            Using res As HttpWebResponse = req.GetResponse
                Dim resStream As System.IO.Stream = res.GetResponseStream()
                Dim sr As New System.IO.StreamReader(resStream, encoding)
                Dim content As String = sr.ReadToEnd()
                sr.Close()
                resStream.Close()
                ret = content
            End Using
            rlt = True
        Catch ex As Exception
            errMsg = ex.Message
            rlt = False
        Finally

        End Try

        Return rlt
    End Function
    Private Function GetUrlHtmlByTimes(ByVal url As String, ByRef html As String, ByRef errMsg As String) As Boolean
        For i = 0 To 1
            Try
                Dim client As New System.Net.WebClient()
                client.Credentials = System.Net.CredentialCache.DefaultCredentials
                Dim data = client.DownloadData(url)
                html = (System.Text.Encoding.Default.GetString(data))
                Return True
            Catch ex As Exception

                putInfoServer("网站不可连接", 4)
            End Try
        Next
        errMsg = "错误：" + Err.Description
        Return False
    End Function

    ''' <summary>
    ''' 记录连接信息（level 越大越严重）
    ''' </summary>
    Private Sub putInfoServer(msg As String, level As Integer)
        Utils.Log.Info($"[{level}] {msg}")
    End Sub

    Private Sub ShowAuthContent()
        Dim url As String = "http://www.service.example/home/auth.api." '应用程序URL

        'Create a new WebRequest using the URI
        Dim request As WebRequest = WebRequest.Create(url)

        'Get response from the web server and associate it with WebResponse
        Dim response As WebResponse = request.GetResponse()

        'Get the data stream associated with response and associate it with response stream
        Dim responseStream As IO.Stream = response.GetResponseStream()

        'Associate the response stream with reader and read the response stream
        Dim reader As New IO.StreamReader(responseStream, System.Text.Encoding.Default)

        'Extract the contents by reading the stream.
        Dim contentString As String = reader.ReadToEnd()

        'Display the contents returned by the web server in a message box.
        CommHelper.MSGTT(contentString)

        'Close the reader and response stream.
        reader.Close()
        responseStream.Close()

        'close the web response
        response.Close()
    End Sub
End Class
