''' <summary>
''' Records a paid purchase of a usage count for one online service with a remote service, and
''' reports the server's reply back to the caller. Each public wrapper fixes an app code and a
''' display name and passes them, together with the caller's remaining balance, cost and count, to
''' one private routine. That routine checks the local login, then has the nested operate class post
''' a form-encoded record to a configured URL. It turns the reply text into rlt and a Boolean.
''' Exceptions are caught there and become a message instead of being thrown.
''' </summary>
Public Class VipGolden
    Public Shared Function GetAppCodeAndCost_IDCard(ByVal remainGolden As Double, ByVal costGolden As Double, ByVal count As Integer, ByRef rlt As String) As Boolean
        Return _GetAppCodeAndCost("idcard", "身份证OCR", remainGolden, costGolden, count, rlt)
    End Function
    Public Shared Function GetAppCodeAndCost_Bank(ByVal remainGolden As Double, ByVal costGolden As Double, ByVal count As Integer, ByRef rlt As String) As Boolean
        Return _GetAppCodeAndCost("bankcard", "银行卡OCR", remainGolden, costGolden, count, rlt)
    End Function
    Public Shared Function GetAppCodeAndCost_BankFour(ByVal remainGolden As Double, ByVal costGolden As Double, ByVal count As Integer, ByRef rlt As String) As Boolean
        Return _GetAppCodeAndCost("bankfour", "银行卡要素认证", remainGolden, costGolden, count, rlt)
    End Function
    Public Shared Function GetAppCodeAndCost_KuaiDi(ByVal remainGolden As Double, ByVal costGolden As Double, ByVal count As Integer, ByRef rlt As String) As Boolean
        Return _GetAppCodeAndCost("expressno", "快递查询", remainGolden, costGolden, count, rlt)
    End Function
    Public Shared Function GetAppCodeAndCost_IP(ByVal remainGolden As Double, ByVal costGolden As Double, ByVal count As Integer, ByRef rlt As String) As Boolean
        Return _GetAppCodeAndCost("ip2addr", "IP定位", remainGolden, costGolden, count, rlt)
    End Function
    Public Shared Function GetAppCodeAndCost_Phone(ByVal remainGolden As Double, ByVal costGolden As Double, ByVal count As Integer, ByRef rlt As String) As Boolean
        Return _GetAppCodeAndCost("phone", "手机归属地", remainGolden, costGolden, count, rlt)
    End Function
    '即将下线
    Public Shared Function GetAppCodeAndCost_OCR(ByVal remainGolden As Double, ByVal costGolden As Double, ByVal count As Integer, ByRef rlt As String) As Boolean
        Return _GetAppCodeAndCost("ocr", "智能图像识别", remainGolden, costGolden, count, rlt)
    End Function
    Public Shared Function GetAppCodeAndCost_YoudaoTranslate(ByVal remainGolden As Double, ByVal costGolden As Double, ByVal count As Integer, ByRef rlt As String) As Boolean
        Return _GetAppCodeAndCost("translationbyyd", "语音识别", remainGolden, costGolden, count, rlt)
    End Function
    Public Shared Function GetAppCodeAndCost_BaiduTranslate(ByVal remainGolden As Double, ByVal costGolden As Double, ByVal count As Integer, ByRef rlt As String) As Boolean
        Return _GetAppCodeAndCost("translationbybd", "文本翻译", remainGolden, costGolden, count, rlt)
    End Function
    '下线完毕
    Public Shared Function GetAppCodeAndCost_MachineTranslate(ByVal remainGolden As Double, ByVal costGolden As Double, ByVal count As Integer, ByRef rlt As String) As Boolean
        Return _GetAppCodeAndCost("mechine_translation", "机器翻译", remainGolden, costGolden, count, rlt)
    End Function
    '地址解析高德
    Public Shared Function GetAppCodeAndCost_AddressParse(ByVal remainGolden As Double, ByVal costGolden As Double, ByVal count As Integer, ByRef rlt As String) As Boolean
        Return _GetAppCodeAndCost("addressparse", "地址信息解析", remainGolden, costGolden, count, rlt)
    End Function
    '地址解析百度
    Public Shared Function GetAppCodeAndCost_AddressParseBaidu(ByVal remainGolden As Double, ByVal costGolden As Double, ByVal count As Integer, ByRef rlt As String) As Boolean
        Return _GetAppCodeAndCost("addressparsebaidu", "百度地址信息解析", remainGolden, costGolden, count, rlt)
    End Function
    Public Shared Function GetAppCodeAndCost_IDCardBJHL365(ByVal remainGolden As Double, ByVal costGolden As Double, ByVal count As Integer, ByRef rlt As String) As Boolean
        Return _GetAppCodeAndCost("idcardbjhl365", "身份证要素核验", remainGolden, costGolden, count, rlt)
    End Function
    Public Shared Function GetAppCodeAndCost_PhoneTwo(ByVal remainGolden As Double, ByVal costGolden As Double, ByVal count As Integer, ByRef rlt As String) As Boolean
        Return _GetAppCodeAndCost("phonebj", "手机归属地查询", remainGolden, costGolden, count, rlt)
    End Function
    Public Shared Function GetAppCodeAndCost_AliyunMail(ByVal remainGolden As Double, ByVal costGolden As Double, ByVal count As Integer, ByRef rlt As String) As Boolean
        Return _GetAppCodeAndCost("aliyunmail", "邮件推送", remainGolden, costGolden, count, rlt)
    End Function
    Public Shared Function GetAppCodeAndCost_VATInvoice(ByVal remainGolden As Double, ByVal costGolden As Double, ByVal count As Integer, ByRef rlt As String) As Boolean
        Return _GetAppCodeAndCost("vatinvoice", "发票真伪查询", remainGolden, costGolden, count, rlt)
    End Function

    ''' <summary>
    ''' rlt is set on every path; True comes back only when the service replied and the reply lacks
    ''' the error marker. The login check runs first, so nothing is sent for a user who is not
    ''' logged in locally.
    ''' </summary>
    Private Shared Function _GetAppCodeAndCost(ByVal appCode As String, ByVal appName As String, ByVal remainGolden As Double, ByVal costGolden As Double, ByVal count As Integer, ByRef rlt As String) As Boolean
        If Not NewMem.LoginHelper.isLocalLogin Then
            rlt = "您不是有效用户"
            Return False
        End If
        ' These two values are forwarded unchanged as the userName and enpwd form fields, so each
        ' request carries its own credentials.
        Dim userName = NewMem.LoginHelper.GetLocalUserName
        Dim pwd = NewMem.LoginHelper.GetLocalEnpwd

        Try
            Dim srv As New VipGoldenOperate()
            ' The remark joins the name, count and cost, e.g. appName 快递查询, count 10 and cost 5
            ' give 购买快递查询:10次，费用5. Double.ToString follows the current culture, so the decimal
            ' separator may vary.
            Dim ss As String = srv.AddVipGolden(appCode, userName, pwd, remainGolden, costGolden, count, "购买" + appName + ":" + count.ToString + "次，费用" + costGolden.ToString)
            If ss Is Nothing Then
                rlt = "错误：" + Err.Description
                Return False
            End If
            ' The service reports failure in the body, not through a status code, so the text
            ' after the marker becomes the message. For a reply of x异常信息：余额不足, rlt is 余额不足.
            If ss.IndexOf("异常信息：") > 0 Then
                rlt = ss.Substring(ss.IndexOf("异常信息：") + "异常信息：".Length)
                Return False
            Else
                ' Any other reply, including an empty one, counts as success and is handed back
                ' verbatim.
                rlt = ss
                Return True
            End If
        Catch ex As Exception
            ' Covers failures anywhere in building, sending or reading the request, such as a
            ' network error or a missing response.
            rlt = "错误：" + ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Holds the endpoint address per instance, and a new instance is created for each purchase.
    ''' </summary>
    Private Class VipGoldenOperate
        ''' <summary>
        ''' The AppSettings key VipGolden.Url overrides the built-in address. The two-argument If
        ''' falls back to the default only when the setting is absent, i.e. Nothing.
        ''' </summary>
        Private ServiceUrl As String = If(System.Configuration.ConfigurationManager.AppSettings("VipGolden.Url"), "http://vip.example/Web/Service/DoVipGoldenOperate.ashx")
        '购买保存
        Public Function AddVipGolden(ByVal appKey As String, ByVal userName As String, ByVal enpwd As String, ByVal remainGolden As Double, ByVal costGolden As Double, ByVal count As Integer, ByVal remark As String) As String
            ' Every field is URL-encoded as UTF-8 so that Chinese text in the remark and symbols
            ' in the credentials survive the form body.
            Dim paraData As String = "action=add&appKey=" + System.Web.HttpUtility.UrlEncode(appKey, System.Text.Encoding.UTF8)
            paraData += "&userName=" + System.Web.HttpUtility.UrlEncode(userName, System.Text.Encoding.UTF8)
            paraData += "&enpwd=" + System.Web.HttpUtility.UrlEncode(enpwd, System.Text.Encoding.UTF8)
            ' The numbers are sent as their culture-dependent ToString text, so the server must
            ' parse that same format.
            paraData += "&remainGolden=" + System.Web.HttpUtility.UrlEncode(remainGolden.ToString(), System.Text.Encoding.UTF8)
            paraData += "&costGolden=" + System.Web.HttpUtility.UrlEncode(costGolden.ToString(), System.Text.Encoding.UTF8)
            paraData += "&useCount=" + System.Web.HttpUtility.UrlEncode(count.ToString(), System.Text.Encoding.UTF8)
            paraData += "&remark=" + System.Web.HttpUtility.UrlEncode(remark, System.Text.Encoding.UTF8)
            Return CreatePostRequest(paraData)
        End Function

        '创建并返回POST请求的数据
        Private Function CreatePostRequest(ByVal paraData As String) As String
            ' HTTP/1.0 without keep-alive makes each post open its own connection.
            Dim req As System.Net.HttpWebRequest = System.Net.WebRequest.Create(Me.ServiceUrl)
            req.UserAgent = "Service self"
            req.KeepAlive = False
            req.ProtocolVersion = System.Net.HttpVersion.Version10
            req.ContentType = "application/x-www-form-urlencoded"
            req.Method = "POST"
            req.ContentLength = paraData.Length
            Dim uTF8Encoding As System.Text.Encoding = System.Text.Encoding.UTF8
            Dim byte1() As Byte = uTF8Encoding.GetBytes(paraData)
            ' The length must be the UTF-8 byte count, not the character count, because each
            ' Chinese character here takes three bytes. This value replaces the one set above.
            req.ContentLength = byte1.Length
            Dim reqStream As System.IO.Stream = req.GetRequestStream()
            reqStream.Write(byte1, 0, byte1.Length)
            Dim response As System.Net.HttpWebResponse
            Try
                response = CType(req.GetResponse(), System.Net.HttpWebResponse)
            Catch wex As System.Net.WebException
                ' On an HTTP error status the server's error body is still read and returned, so
                ' the caller can still look for the marker in it.
                response = CType(wex.Response, System.Net.HttpWebResponse)
            End Try
            Dim resStream As System.IO.Stream = response.GetResponseStream()
            Dim sr As New System.IO.StreamReader(resStream, uTF8Encoding)
            ' The body is decoded as UTF-8 and returned as-is; AddVipGolden passes it straight
            ' back, and _GetAppCodeAndCost interprets it.
            Dim retstr As String = sr.ReadToEnd()
            sr.Close()
            resStream.Close()
            Return retstr
        End Function
    End Class

End Class
