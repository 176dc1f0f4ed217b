Imports System.IO
Imports System.Net
Imports System.Text.RegularExpressions
Imports System.Web

Public Class QRCodeApiClientvb
    ''' <summary>The short-link service's address: appSettings QRLink.Url (the public host when unset).</summary>
    Public Shared BaseUrl As String = If(System.Configuration.ConfigurationManager.AppSettings("QRLink.Url"), "https://api.qrlink.example")
    ''' <summary>
    ''' Returns the text to encode in a QR code. It is returned unchanged when it has no CJK
    ''' ideograph (U+4E00–U+9FA5) or already looks like an http/https URL; otherwise a service URL
    ''' is returned in its place. Example: "abc" comes back as is, a 12-character Chinese phrase
    ''' becomes BaseUrl + "/QRCode/s?txt=" + its encoded form, and a 30-character one goes through
    ''' GetToken and GetQrcodeUrl.
    ''' </summary>
    Public Shared Function GetQRCodeStr(ByVal txt As String) As String
        Dim hasCn As Boolean = Regex.IsMatch(txt, "[\u4e00-\u9fa5]+")

        Dim Valid As Boolean = IsUrlValid(txt)
        ' Either condition alone returns the input, so a valid URL that contains Chinese
        ' characters is also left untouched.
        If Not hasCn OrElse Valid Then
            Return txt
        Else
            ' Short text travels in the query string itself, so no login or POST is needed; the
            ' limit of 20 counts UTF-16 characters, not bytes.
            If txt.Length <= 20 Then
                Return BaseUrl + "/QRCode/s?txt=" + HttpUtility.UrlEncode(txt)
            End If
            ' Longer text needs a token built from the local user name and the value from
            ' GetLocalEnpwd; an empty token (the service answered "False") is still passed on to
            ' GetQrcodeUrl.
            Dim userName = NewMem.LoginHelper.GetLocalUserName()
            Dim pwd = NewMem.LoginHelper.GetLocalEnpwd()
            Dim token = GetToken(userName, pwd)

            Return GetQrcodeUrl(token, userName, txt)

        End If
    End Function

    ''' <summary>
    ''' POSTs {userName, pwd} as JSON to /Token/GetToken and returns the response's "content" field,
    ''' or "" when the body is exactly "False"; any failure inside Post is rethrown as a new
    ''' exception with a fixed message.
    ''' </summary>
    Public Shared Function GetToken(ByVal userName As String, ByVal pwd As String) As String
        Dim jo As New Newtonsoft.Json.Linq.JObject
        jo.Add("userName", userName)
        jo.Add("pwd", pwd)

        Dim url = BaseUrl + "/Token/GetToken"
        Dim res As String = String.Empty
        Try
            res = Post(url, jo.ToString)
        Catch ex As Exception
            Throw New Exception("获取token失败")
        End Try

        If res = "False" Then
            Return ""
        End If
        Dim jo2 As Newtonsoft.Json.Linq.JObject
        ' Parsed through late binding into a JObject, outside the Try, so a body that is neither
        ' "False" nor a JSON object fails here with the parser's or cast's own exception.
        jo2 = Newtonsoft.Json.JsonConvert.DeserializeObject(res)
        Dim content As String = jo2("content")

        Return content

    End Function

    ''' <summary>
    ''' Same request shape as GetToken, posting {token, userName, txt} to /QRCode/GetUrl; "content"
    ''' is the URL that GetQRCodeStr returns, and "" means the service answered "False".
    ''' </summary>
    Public Shared Function GetQrcodeUrl(ByVal token As String, ByVal userName As String, ByVal txt As String) As String
        Dim jo As New Newtonsoft.Json.Linq.JObject
        jo.Add("token", token)
        jo.Add("userName", userName)
        jo.Add("txt", txt)

        Dim url = BaseUrl + "/QRCode/GetUrl"
        Dim res As String = String.Empty
        Try
            res = Post(url, jo.ToString)
        Catch ex As Exception
            Throw New Exception("生成URL失败")
        End Try

        If res = "False" Then
            Return ""
        End If
        Dim jo2 As Newtonsoft.Json.Linq.JObject
        jo2 = Newtonsoft.Json.JsonConvert.DeserializeObject(res)
        Dim content As String = jo2("content")

        Return content

    End Function

    ''' <summary>
    ''' Sends param as a UTF-8 JSON body and returns the whole response body decoded as UTF-8; an
    ''' HTTP error status makes GetResponse throw, so it ends in the Catch like a network error.
    ''' </summary>
    Public Shared Function Post(ByVal url As String, ByVal param As String) As String
        Dim reqStream As Stream = Nothing
        Dim rep As HttpWebResponse = Nothing
        Dim resStream As Stream = Nothing
        Dim sr As StreamReader = Nothing
        Try
            Dim req As HttpWebRequest = TryCast(WebRequest.Create(url), HttpWebRequest)
            req.Method = "POST"
            req.ContentType = "application/json;charset=UTF-8"
            Dim data As Byte() = System.Text.Encoding.UTF8.GetBytes(param)
            ' The byte count is used rather than param.Length because each non-ASCII character
            ' takes several bytes in UTF-8.
            req.ContentLength = data.Length
            reqStream = req.GetRequestStream()
            reqStream.Write(data, 0, data.Length)
            reqStream.Close()
            rep = TryCast(req.GetResponse(), HttpWebResponse)
            resStream = rep.GetResponseStream()
            Dim encode = System.Text.Encoding.UTF8
            sr = New StreamReader(resStream, encode)
            Dim msg As String = sr.ReadToEnd()
            sr.Close()
            resStream.Close()
            rep.Close()
            Return msg
        Catch ex As Exception
            If reqStream IsNot Nothing Then
                reqStream.Close()
            End If
            If sr IsNot Nothing Then
                sr.Close()
            End If
            If resStream IsNot Nothing Then
                resStream.Close()
            End If
            If rep IsNot Nothing Then
                rep.Close()
            End If
            Throw New Exception("请求失败")
        End Try
    End Function


    ''' <summary>
    ''' id is concatenated into the query as given, so the caller passes a value that is already
    ''' URL-safe.
    ''' </summary>
    Public Shared Function GetDecodeStr(id As String) As String
        Dim strUrl As String = BaseUrl + "/QRCode/Decode?id=" + id
        Return GetResponseString(strUrl)
    End Function

    ''' <summary>
    ''' GETs url and returns the body; unlike Post it does not throw but returns a fixed failure
    ''' string, so callers compare the result against that string.
    ''' </summary>
    Public Shared Function GetResponseString(ByVal url As String) As String
        Try
            Dim request As HttpWebRequest = WebRequest.Create(url)
            Using response As HttpWebResponse = request.GetResponse()
                Dim resStream As Stream = response.GetResponseStream()
                Using reader As StreamReader = New StreamReader(resStream)
                    Dim str As String = reader.ReadToEnd
                    reader.Close()
                    resStream.Close()
                    response.Close()
                    Return str
                End Using
            End Using
        Catch ex As Exception
            ' An HTTP error status arrives as a WebException that carries a response, which is
            ' closed here to release its connection.
            Dim webEx As WebException = TryCast(ex, WebException)
            If webEx IsNot Nothing AndAlso webEx.Response IsNot Nothing Then
                webEx.Response.Close()
            End If
            Return "获取失败"
        End Try
    End Function

    Public Shared Function IsUrlValid(ByVal url As String) As Boolean
        Dim pattern As String = "^(http|https)://([\w-]+\.)+[\w-]+(/[\w- ./?%&=]*)?$"
        Dim urlRegex As New Regex(pattern, RegexOptions.IgnoreCase)

        Dim isMatch As Boolean = urlRegex.IsMatch(url)
        If Not isMatch Then
            Dim uriResult As Uri = Nothing
            isMatch = Uri.TryCreate(url, UriKind.Absolute, uriResult) AndAlso (uriResult.Scheme = Uri.UriSchemeHttp OrElse uriResult.Scheme = Uri.UriSchemeHttps)
        End If
        Return isMatch
    End Function

End Class
