' Stand-in for the suite's team-work web API that 011's ServerHelp posts to (http://<host>/v2/...).
' The real server is not in the repo. This one answers the same JSON envelope {code, statuscode,
' message, data} on 127.0.0.1, keeps its data in <dataDir>\teamwork.json and puts shared files into the
' friend's 收件夹 through the Aliyun.OSS stand-in. A user is known once he has asked for a token.
' It also stands in for the SMS gateway (/SMS/...): templates and signs are kept in the data file (one
' of each to begin with) and each message sent is recorded there ("sms") instead of being delivered.
' Start: TeamWorkServer.exe [prefix] [dataDir]   (default http://127.0.0.1:8765/, %TEMP%\TeamWorkServer)
Imports System.IO
Imports System.Net
Imports System.Text
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Public Class Server
    Private ReadOnly listener As New HttpListener
    Private ReadOnly dataFile As String
    Private ReadOnly db As JObject
    Public Property OssEndpoint As String = "oss-cn-hangzhou.aliyuncs.com"
    Public Property OssBucket As String = "ffcellteamwork"

    Public Sub New(prefix As String, dataDir As String)
        Directory.CreateDirectory(dataDir)
        dataFile = Path.Combine(dataDir, "teamwork.json")
        db = If(File.Exists(dataFile), JObject.Parse(File.ReadAllText(dataFile)), New JObject)
        For Each t In {"users", "friends", "configs"}
            If db(t) Is Nothing Then db(t) = New JObject
        Next
        If db("smsTemplates") Is Nothing Then db("smsTemplates") = New JObject From {{"通知", New JArray("SMS_0001", "通知", "您好${name}，${content}")}}
        If db("smsSigns") Is Nothing Then db("smsSigns") = New JArray("团队协作")
        For Each t In {"messages", "shares", "dtb", "dtbRows", "sms"}
            If db(t) Is Nothing Then db(t) = New JArray
        Next
        listener.Prefixes.Add(prefix)
    End Sub

    Public Shared Sub Main(args As String())
        Dim s As New Server(If(args.Length > 0, args(0), "http://127.0.0.1:8765/"), If(args.Length > 1, args(1), Path.Combine(Path.GetTempPath(), "TeamWorkServer")))
        s.Start()
        Console.WriteLine("TeamWorkServer listening; Enter stops it.")
        Console.ReadLine()
        s.Stop()
    End Sub

    Public Sub Start()
        listener.Start()
        listener.BeginGetContext(AddressOf OnContext, Nothing)
    End Sub

    Public Sub [Stop]()
        listener.Close()
    End Sub

    Private Sub OnContext(ar As IAsyncResult)
        Dim ctx As HttpListenerContext
        Try
            ctx = listener.EndGetContext(ar)
        Catch
            Return
        End Try
        listener.BeginGetContext(AddressOf OnContext, Nothing)
        Dim reply As New JObject
        Try
            Dim body = New StreamReader(ctx.Request.InputStream, Encoding.UTF8).ReadToEnd()
            Dim req = If(body.Trim() = "", New JObject, JObject.Parse(body))
            Dim data As JToken
            SyncLock db
                data = Handle(ctx.Request.Url.AbsolutePath, req)
                File.WriteAllText(dataFile, db.ToString())
            End SyncLock
            reply("code") = 200 : reply("statuscode") = 200 : reply("message") = "" : reply("data") = data
            If ctx.Request.Url.AbsolutePath.StartsWith("/SMS/") Then reply = CType(data, JObject)
        Catch ex As Exception
            reply("code") = 500 : reply("statuscode") = 500 : reply("message") = ex.Message : reply("data") = "False"
        End Try
        Dim bytes = Encoding.UTF8.GetBytes(reply.ToString(Formatting.None))
        ctx.Response.ContentType = "application/json;charset=UTF-8"
        ctx.Response.OutputStream.Write(bytes, 0, bytes.Length)
        ctx.Response.Close()
    End Sub

    Private Function Users() As JObject
        Return CType(db("users"), JObject)
    End Function

    Private Function FriendsOf(user As String) As JArray
        Dim f = CType(db("friends"), JObject)
        If f(user) Is Nothing Then f(user) = New JArray
        Return CType(f(user), JArray)
    End Function

    Private Function Known(user As String) As String
        If String.IsNullOrEmpty(user) OrElse Users()(user) Is Nothing Then Throw New Exception("用户不存在：" & user)
        Return user
    End Function

    Private Sub AddMessage(toUser As String, fromUser As String, content As String)
        Dim msgs = CType(db("messages"), JArray)
        Dim id = If(msgs.Count = 0, 1, msgs.Max(Function(m) CLng(m("id"))) + 1)
        msgs.Add(New JObject From {{"id", id}, {"toUser", toUser}, {"fromUser", fromUser}, {"content", content}, {"time", DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss")}, {"isRead", False}})
    End Sub

    Private Function Handle(path As String, req As JObject) As JToken
        Dim user = CStr(req("userName"))
        Select Case path
            Case "/v2/Token/GetToken"
                If String.IsNullOrEmpty(user) OrElse String.IsNullOrEmpty(CStr(req("pwd"))) Then Throw New Exception("用户名或密码为空")
                Dim u = CType(Users()(user), JObject)
                If u Is Nothing Then
                    Users()(user) = New JObject From {{"pwd", req("pwd")}, {"registered", DateTime.Now.ToString("yyyy-MM-dd")}}
                ElseIf CStr(u("pwd")) <> CStr(req("pwd")) Then
                    Throw New Exception("密码错误")
                End If
                Return "token-" & Guid.NewGuid().ToString("N")
            Case "/v2/OSS/GetOSSToken"
                Known(user)
                Return "local-" & user & ",local-secret,local-token"
            Case "/v2/OSS/GetSharedFileAccessToken", "/v2/OSS/GetSharedFileRangeAccessToken"
                Return "local-" & user & ",local-secret,local-token,99"
            Case "/v2/OSS/GetUserConfig"
                Dim c = db("configs")(Known(user))
                Return If(c Is Nothing, "", CStr(c))
            Case "/v2/OSS/SetUserConfig"
                db("configs")(Known(user)) = CStr(req("configs"))
                Return "True"
            Case "/v2/UserKey/GetUserInfo"
                Dim u = CType(Users()(Known(user)), JObject)
                Return New JObject From {{"userName", user}, {"registered", u("registered")}, {"friends", FriendsOf(user)}}.ToString()
            Case "/v2/Friends/GetFriends"
                Return FriendsOf(Known(user)).ToString()
            Case "/v2/Friends/SearchUsers"
                Dim key = CStr(req("keyWord"))
                Return New JArray(Users().Properties().Select(Function(p) p.Name).Where(Function(n) n.Contains(key))).ToString()
            Case "/v2/Friends/AddFriends"
                Dim list = FriendsOf(Known(user))
                For Each n In req("friendsName")
                    Dim name = Known(CStr(n))
                    If name <> user AndAlso Not list.Any(Function(f) CStr(f("friendName")) = name) Then
                        list.Add(New JObject From {{"friendName", name}, {"friendNoteName", If(CStr(req("friendNoteName")), "")}, {"friendGroup", If(CStr(req("friendGroup")), "我的好友")}})
                        AddMessage(name, user, user & " 添加您为好友")
                    End If
                Next
                Return "True"
            Case "/v2/Friends/DeleteFriends"
                Dim list = FriendsOf(Known(user))
                For Each n In req("friendsName")
                    For Each f In list.Where(Function(x) CStr(x("friendName")) = CStr(n)).ToList()
                        f.Remove()
                    Next
                Next
                Return "True"
            Case "/v2/Messages/GetMessages"
                Return New JArray(CType(db("messages"), JArray).Where(Function(m) CStr(m("toUser")) = user)).ToString()
            Case "/v2/Messages/HaveNewMessages"
                Return CType(db("messages"), JArray).Any(Function(m) CStr(m("toUser")) = user AndAlso Not CBool(m("isRead"))).ToString()
            Case "/v2/Messages/setMessagesRead", "/v2/Messages/DeleteMessages"
                Dim ids = req("id").Select(Function(x) CLng(x)).ToList()
                For Each m In CType(db("messages"), JArray).Where(Function(x) CStr(x("toUser")) = user AndAlso ids.Contains(CLng(x("id")))).ToList()
                    If path.EndsWith("setMessagesRead") Then m("isRead") = True Else m.Remove()
                Next
                Return "True"
            Case "/v2/Messages/SendRangeMessages"
                For Each n In req("friendsName")
                    AddMessage(Known(CStr(n)), user, CStr(req("content")))
                Next
                Return "True"
            Case "/v2/SharedFile/FilesSharedToFriends"
                ' Each file is copied into the friend's 收件夹\<from>\<date>\ and the friend is told.
                Dim oss As New Aliyun.OSS.OssClient(OssEndpoint, "", "")
                Dim day = DateTime.Now.ToString("yyyy-MM-dd")
                For Each fr In req("friends")
                    Dim friendName = Known(CStr(fr))
                    For Each f In req("files")
                        Dim key = CStr(f)
                        If Not key.StartsWith(user & "/") Then Throw New Exception("只能分享自己的文件")
                        Dim target = friendName & "/收件夹/" & user & "/" & day & "/" & key.Split("/"c).Last()
                        oss.CopyObject(New Aliyun.OSS.CopyObjectRequest(OssBucket, key, OssBucket, target))
                        CType(db("shares"), JArray).Add(New JObject From {{"fileName", key}, {"fromUser", user}, {"toUser", friendName}, {"target", target}, {"addTime", day}})
                    Next
                    AddMessage(friendName, user, user & " 分享了文件给您")
                Next
                Return "True"
            Case "/v2/Destribute/GetPublishNum"
                Dim month = DateTime.Now.ToString("yyyy-MM")
                Return CType(db("dtb"), JArray).AsEnumerable().Count(Function(d) CStr(d("userName")) = user AndAlso CStr(d("addTime")).StartsWith(month)).ToString()
            Case "/v2/Destribute/AddDtbManage"
                CType(db("dtb"), JArray).Add(New JObject From {{"id", req("id")}, {"userName", Known(user)}, {"title", req("title")}, {"condition", req("condition")}, {"addTime", DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss")}})
                Return "True"
            Case "/v2/Destribute/AddDtbTable"
                CType(db("dtbRows"), JArray).Add(New JObject From {{"manageId", req("manageId")}, {"conditionValue", req("conditionValue")}, {"resultMsg", req("resultMsg")}, {"hits", req("hits")}})
                Return "True"
            Case "/v2/Destribute/GetDstInfo"
                Return New JArray(CType(db("dtb"), JArray).Where(Function(d) CStr(d("userName")) = user)).ToString()
            Case "/v2/Destribute/DelDstInfo"
                Dim id = CStr(req("id"))
                For Each d In CType(db("dtb"), JArray).Where(Function(x) CStr(x("id")) = id).ToList()
                    d.Remove()
                Next
                For Each d In CType(db("dtbRows"), JArray).Where(Function(x) CStr(x("manageId")) = id).ToList()
                    d.Remove()
                Next
                Return "True"
            Case "/SMS/QuerySmsTemplateList"
                Return db("smsTemplates")
            Case "/SMS/QuerySmsSignList"
                Return New JObject From {{"SignNameList", db("smsSigns")}}
            Case "/SMS/SendSms"
                If String.IsNullOrEmpty(CStr(req("accessKeyId"))) Then Return New JObject From {{"Code", "InvalidAccessKeyId"}, {"Message", "AccessKeyId 为空"}}
                req.Remove("accessKeySecret")
                req("time") = DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss")
                CType(db("sms"), JArray).Add(req)
                Return New JObject From {{"Code", "OK"}, {"Message", "OK"}}
        End Select
        Throw New Exception("未实现的接口：" & path)
    End Function
End Class
