' Stand-in for the suite's team-work web API that 011's ServerHelp posts to (http://<host>/v2/...).
' The real server is not in the repo. This one answers the same JSON envelope {code, statuscode,
' message, data} on 127.0.0.1, keeps its data in <dataDir>\teamwork.json and puts shared files into the
' friend's 收件夹 through the Aliyun.OSS stand-in. A user is known once he has asked for a token; every
' other call carries that serverToken (unknown: code 4001, another user's: 4002, and the client asks anew).
' Files shared for co-editing are records {fileName, fromUser, toUser, filePwd, rangePermissions, addTime}.
' GET /DataDst/Query.aspx?Id=<publication>&q=<values> is the publication's query page.
' It also stands in for the SMS gateway (/SMS/...): templates and signs are kept in the data file (one
' of each to begin with) and each message sent is recorded there ("sms") instead of being delivered.
' Start: TeamWorkServer.exe [port or prefix] [dataDir]   (default 8765, %TEMP%\TeamWorkServer); in-process
' New Server(port) or New Server(prefix, dataDir), then Start/Stop.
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
    Public Const SharedAccessPerDay As Integer = 1000

    Public Sub New(prefix As String, dataDir As String)
        Directory.CreateDirectory(dataDir)
        dataFile = Path.Combine(dataDir, "teamwork.json")
        db = If(File.Exists(dataFile), JObject.Parse(File.ReadAllText(dataFile)), New JObject)
        For Each t In {"users", "friends", "configs", "tokens", "accessUses"}
            If db(t) Is Nothing Then db(t) = New JObject
        Next
        If db("smsTemplates") Is Nothing Then db("smsTemplates") = New JObject From {{"通知", New JArray("SMS_0001", "通知", "您好${name}，${content}")}}
        If db("smsSigns") Is Nothing Then db("smsSigns") = New JArray("团队协作")
        For Each t In {"messages", "shares", "editShares", "dtb", "dtbRows", "sms"}
            If db(t) Is Nothing Then db(t) = New JArray
        Next
        listener.Prefixes.Add(prefix)
    End Sub

    Public Sub New(port As Integer)
        Me.New("http://127.0.0.1:" & port & "/", Path.Combine(Path.GetTempPath(), "TeamWorkServer"))
    End Sub

    Public Shared Sub Main(args As String())
        Dim prefix = If(args.Length > 0, args(0), "8765")
        If IsNumeric(prefix) Then prefix = "http://127.0.0.1:" & prefix & "/"
        Dim s As New Server(prefix, If(args.Length > 1, args(1), Path.Combine(Path.GetTempPath(), "TeamWorkServer")))
        s.Start()
        Console.WriteLine("TeamWorkServer listening on " & prefix & "; Enter stops it.")
        ' Started in the background (no console input), it runs until the process is ended.
        If Console.ReadLine() Is Nothing Then Threading.Thread.Sleep(Threading.Timeout.Infinite)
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
        If ctx.Request.Url.AbsolutePath.EndsWith("/DataDst/Query.aspx", StringComparison.OrdinalIgnoreCase) Then
            Dim html As String
            SyncLock db
                html = QueryPage(ctx.Request.QueryString("Id"), ctx.Request.QueryString("q"))
            End SyncLock
            Dim page = Encoding.UTF8.GetBytes(html)
            ctx.Response.ContentType = "text/html;charset=UTF-8"
            ctx.Response.OutputStream.Write(page, 0, page.Length)
            ctx.Response.Close()
            Return
        End If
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
        Catch ex As TokenException
            reply("code") = ex.Code : reply("statuscode") = 401 : reply("message") = ex.Message : reply("data") = "False"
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

    ''' <summary>The user the request's serverToken was given to; userName, when sent, must be that user.</summary>
    Private Function TokenUser(req As JObject) As String
        Dim owner = CStr(db("tokens")(If(CStr(req("serverToken")), "")))
        If owner Is Nothing Then Throw New TokenException(4001, "请先获取服务器令牌")
        If req("userName") IsNot Nothing AndAlso CStr(req("userName")) <> owner Then Throw New TokenException(4002, "服务器令牌已过期")
        Return owner
    End Function

    Private Shared Function Now() As String
        Return DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss")
    End Function

    Private Sub AddMessage(toUser As String, fromUser As String, content As String)
        Dim msgs = CType(db("messages"), JArray)
        Dim id = If(msgs.Count = 0, 1, msgs.Max(Function(m) CLng(m("id"))) + 1)
        msgs.Add(New JObject From {{"id", id}, {"toUser", toUser}, {"fromUser", fromUser}, {"content", content}, {"time", Now()}, {"isRead", False}})
    End Sub

    Private Function EditShares() As JArray
        Return CType(db("editShares"), JArray)
    End Function

    Private Shared Function Own(user As String, key As String) As String
        If Not key.StartsWith(user & "/") Then Throw New Exception("只能共享自己的文件：" & key)
        Return key
    End Function

    ''' <summary>A co-edit record as the client reads it, with the object's last change time and whether
    ''' any of its ranges is writable.</summary>
    Private Function ShareView(rec As JToken) As JObject
        Dim v = CType(rec.DeepClone(), JObject)
        v("permission") = rec("rangePermissions").Any(Function(r) CInt(r(1)) = 1)
        Try
            v("lastModified") = New Aliyun.OSS.OssClient(OssEndpoint, "", "").GetObjectMetadata(OssBucket, CStr(rec("fileName"))).LastModified.ToLocalTime().ToString("yyyy-MM-dd HH:mm:ss")
        Catch
            v("lastModified") = ""
        End Try
        Return v
    End Function

    ''' <summary>Whole-workbook access (rangePermissions [["All", permission]]) to a file for a friend.</summary>
    Private Sub ShareToEdit(user As String, key As String, friendName As String, permission As Integer)
        Dim rec = EditShares().FirstOrDefault(Function(r) CStr(r("fileName")) = key AndAlso CStr(r("fromUser")) = user AndAlso CStr(r("toUser")) = friendName)
        If rec Is Nothing Then
            Dim pwd = EditShares().Where(Function(r) CStr(r("fileName")) = key).Select(Function(r) CStr(r("filePwd"))).FirstOrDefault()
            rec = New JObject From {{"fileName", key}, {"fromUser", user}, {"toUser", friendName}, {"filePwd", If(pwd, "")}, {"addTime", Now()}}
            EditShares().Add(rec)
            AddMessage(friendName, user, user & " 共享了文件 " & key.Split("/"c).Last() & " 给您协同编辑")
        End If
        rec("rangePermissions") = New JArray From {New JArray("All", permission)}
    End Sub

    Private Function Handle(path As String, req As JObject) As JToken
        Dim user = CStr(req("userName"))
        Select Case path
            Case "/v2/Token/GetToken"
                If String.IsNullOrEmpty(user) OrElse String.IsNullOrEmpty(CStr(req("pwd"))) Then Throw New Exception("用户名或密码为空")
                Dim u = CType(Users()(user), JObject)
                If u Is Nothing Then
                    u = New JObject From {{"pwd", req("pwd")}, {"registered", DateTime.Now.ToString("yyyy-MM-dd")}, {"show", user}, {"coin", 0}, {"gold", 0},
                                          {"role", "普通用户"}, {"mail", ""}, {"phone", ""}, {"qq", ""}}
                    Users()(user) = u
                ElseIf CStr(u("pwd")) <> CStr(req("pwd")) Then
                    Throw New Exception("密码错误")
                End If
                u("lastLogin") = Now()
                Dim token = "token-" & Guid.NewGuid().ToString("N")
                db("tokens")(token) = user
                Return token
            Case "/v2/OSS/GetOSSToken"
                If CStr(Users()(Known(user))("pwd")) <> CStr(req("pwd")) Then Throw New Exception("密码错误")
                Return "local-" & user & ",local-secret,local-token"
            Case "/SMS/QuerySmsTemplateList"
                Return db("smsTemplates")
            Case "/SMS/QuerySmsSignList"
                Return New JObject From {{"SignNameList", db("smsSigns")}}
            Case "/SMS/SendSms"
                ' Checked as a gateway would; the text is recorded instead of being delivered.
                If String.IsNullOrEmpty(CStr(req("accessKeyId"))) Then Return New JObject From {{"Code", "InvalidAccessKeyId"}, {"Message", "AccessKeyId 为空"}}
                Dim tpl = CType(db("smsTemplates"), JObject).Properties().Select(Function(p) p.Value).FirstOrDefault(Function(t) CStr(t(0)) = CStr(req("TemplateCode")))
                If tpl Is Nothing Then Return New JObject From {{"Code", "isv.SMS_TEMPLATE_ILLEGAL"}, {"Message", "模板不存在：" & CStr(req("TemplateCode"))}}
                If Not db("smsSigns").Any(Function(x) CStr(x) = CStr(req("SignName"))) Then Return New JObject From {{"Code", "isv.SMS_SIGNATURE_ILLEGAL"}, {"Message", "签名不存在：" & CStr(req("SignName"))}}
                If Not RegularExpressions.Regex.IsMatch(If(CStr(req("PhoneNumbers")), ""), "^\d{5,}(,\d{5,})*$") Then Return New JObject From {{"Code", "isv.MOBILE_NUMBER_ILLEGAL"}, {"Message", "号码无效：" & CStr(req("PhoneNumbers"))}}
                Dim text = CStr(tpl(2))
                For Each p In JObject.Parse(If(CStr(req("TemplateParam")), "{}")).Properties()
                    text = text.Replace("${" & p.Name & "}", CStr(p.Value))
                Next
                Dim bizId = Guid.NewGuid().ToString("N")
                CType(db("sms"), JArray).Add(New JObject From {{"bizId", bizId}, {"accessKeyId", req("accessKeyId")}, {"PhoneNumbers", req("PhoneNumbers")}, {"SignName", req("SignName")},
                                                              {"TemplateCode", req("TemplateCode")}, {"text", "【" & CStr(req("SignName")) & "】" & text}, {"time", Now()}})
                Return New JObject From {{"Code", "OK"}, {"Message", "OK"}, {"BizId", bizId}}
        End Select

        user = TokenUser(req)
        Select Case path
            Case "/v2/OSS/GetSharedFileAccessToken", "/v2/OSS/GetSharedFileRangeAccessToken"
                ' Only for the owner and those the file is shared with; the 4th field is what is left of the day's uses.
                Dim key = CStr(req("fileName"))
                If Not key.StartsWith(user & "/") AndAlso Not EditShares().Any(Function(r) CStr(r("fileName")) = key AndAlso CStr(r("toUser")) = user) Then Throw New Exception("无权访问该文件：" & key)
                Dim day = user & "|" & DateTime.Now.ToString("yyyy-MM-dd")
                db("accessUses")(day) = If(db("accessUses")(day) Is Nothing, 0, CInt(db("accessUses")(day))) + 1
                Return "local-" & user & ",local-secret,local-token," & Math.Max(0, SharedAccessPerDay - CInt(db("accessUses")(day)))
            Case "/v2/OSS/GetUserConfig"
                Dim c = db("configs")(user)
                Return If(c Is Nothing, "", CStr(c))
            Case "/v2/OSS/SetUserConfig"
                db("configs")(user) = CStr(req("configs"))
                Return "True"
            Case "/v2/UserKey/GetUserInfo"
                Dim u = CType(Users()(user).DeepClone(), JObject)
                u.Remove("pwd")
                u.AddFirst(New JProperty("userName", user))
                u("friends") = FriendsOf(user).Where(Function(f) CStr(f("friendName")) <> "").Count()
                Return u.ToString()
            Case "/v2/Friends/GetFriends"
                Return FriendsOf(user).ToString()
            Case "/v2/Friends/SearchUsers"
                Dim key = CStr(req("keyWord"))
                Return New JArray(Users().Properties().Select(Function(p) p.Name).Where(Function(n) n.Contains(key))).ToString()
            Case "/v2/Friends/AddFriends"
                Dim list = FriendsOf(user)
                For Each n In req("friendsName")
                    Dim name = Known(CStr(n))
                    If name <> user AndAlso Not list.Any(Function(f) CStr(f("friendName")) = name) Then
                        list.Add(New JObject From {{"friendName", name}, {"friendNoteName", If(CStr(req("friendNoteName")), "")}, {"friendGroup", If(CStr(req("friendGroup")), "我的好友")},
                                                  {"relationship", 1}, {"addTime", Now()}})
                        AddMessage(name, user, user & " 添加您为好友")
                    End If
                Next
                Return "True"
            Case "/v2/Friends/AddGroup"
                ' A group is an entry with an empty friendName.
                Dim list = FriendsOf(user)
                Dim group = CStr(req("friendGroup"))
                If String.IsNullOrEmpty(group) Then Throw New Exception("分组名为空")
                If Not list.Any(Function(f) CStr(f("friendName")) = "" AndAlso CStr(f("friendGroup")) = group) Then
                    list.Add(New JObject From {{"friendName", ""}, {"friendNoteName", ""}, {"friendGroup", group}, {"relationship", 0}, {"addTime", Now()}})
                End If
                Return "True"
            Case "/v2/Friends/UpdateFriendsMeta"
                For Each a In req("updateActions")
                    For Each f In FriendsOf(user).Where(Function(x) CStr(x("friendName")) <> "" AndAlso CStr(x("friendName")) = CStr(a("friendName")))
                        Select Case CStr(a("action"))
                            Case "updateGroupName" : f("friendGroup") = CStr(a("friendGroup"))
                            Case "updateFriendNoteName" : f("friendNoteName") = CStr(a("friendNoteName"))
                            Case Else : Throw New Exception("未知操作：" & CStr(a("action")))
                        End Select
                    Next
                Next
                Return "True"
            Case "/v2/Friends/DeleteFriends"
                Dim list = FriendsOf(user)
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
                Dim content = If(req("content").Type = JTokenType.Array, String.Join(vbLf, req("content").Select(Function(c) CStr(c))), CStr(req("content")))
                For Each n In req("friendsName")
                    AddMessage(Known(CStr(n)), user, content)
                Next
                Return "True"
            Case "/v2/SharedFile/FilesSharedToFriends"
                ' Each file is copied into the friend's 收件夹\<from>\<date>\ and the friend is told.
                Dim oss As New Aliyun.OSS.OssClient(OssEndpoint, "", "")
                Dim day = DateTime.Now.ToString("yyyy-MM-dd")
                For Each fr In req("friends")
                    Dim friendName = Known(CStr(fr))
                    For Each f In req("files")
                        Dim key = Own(user, CStr(f))
                        Dim target = friendName & "/收件夹/" & user & "/" & day & "/" & key.Split("/"c).Last()
                        oss.CopyObject(New Aliyun.OSS.CopyObjectRequest(OssBucket, key, OssBucket, target))
                        CType(db("shares"), JArray).Add(New JObject From {{"fileName", key}, {"fromUser", user}, {"toUser", friendName}, {"target", target}, {"addTime", day}})
                    Next
                    AddMessage(friendName, user, user & " 分享了文件给您")
                Next
                Return "True"
            Case "/v2/SharedFile/FilesSharedToEdit"
                ' files(i) goes with friends(i) (one list row each); lists of other lengths share every file with every friend.
                Dim files = req("files").Select(Function(f) Own(user, CStr(f))).ToList()
                Dim friends = req("friends").Select(Function(f) If(f.Type = JTokenType.Object, f, New JObject From {{"friend", f}, {"permission", 0}})).ToList()
                For i = 0 To files.Count - 1
                    For j = 0 To friends.Count - 1
                        If files.Count = friends.Count AndAlso i <> j Then Continue For
                        ShareToEdit(user, files(i), Known(CStr(friends(j)("friend"))), If(friends(j)("permission") Is Nothing, 0, CInt(friends(j)("permission"))))
                    Next
                Next
                Return "True"
            Case "/v2/SharedFile/UpdateFileRangePermissions"
                ' The owner's list for each file replaces what was there; one line per record ("True"/"False" + user).
                Dim recs = CType(req("MRecords"), JArray)
                Dim keys = recs.Select(Function(r) Own(user, CStr(r("fileName")))).Distinct().ToList()
                Dim old = EditShares().Where(Function(r) CStr(r("fromUser")) = user AndAlso keys.Contains(CStr(r("fileName")))).ToList()
                old.ForEach(Sub(r) r.Remove())
                Dim reply As New StringBuilder
                For Each r In recs
                    Dim toUser = CStr(r("toUser"))
                    If toUser = user OrElse Users()(If(toUser, "")) Is Nothing Then
                        reply.Append("False" & toUser & vbLf)
                        Continue For
                    End If
                    Dim was = old.FirstOrDefault(Function(o) CStr(o("fileName")) = CStr(r("fileName")) AndAlso CStr(o("toUser")) = toUser)
                    EditShares().Add(New JObject From {{"fileName", r("fileName")}, {"fromUser", user}, {"toUser", toUser}, {"filePwd", If(CStr(r("filePwd")), "")},
                                                       {"rangePermissions", r("rangePermissions")}, {"addTime", If(was Is Nothing, Now(), CStr(was("addTime")))}})
                    If was Is Nothing Then AddMessage(toUser, user, user & " 共享了文件 " & CStr(r("fileName")).Split("/"c).Last() & " 给您协同编辑")
                    reply.Append("True" & toUser & vbLf)
                Next
                Return reply.ToString()
            Case "/v2/SharedFile/GetFileRangePermissions"
                Dim recs = EditShares().Where(Function(r) CStr(r("fromUser")) = user AndAlso CStr(r("fileName")) = CStr(req("fileName"))).ToList()
                Return If(recs.Count = 0, New JObject, New JObject From {{"MRecord", New JArray(recs)}}).ToString()
            Case "/v2/SharedFile/GetFilePwd"
                Dim rec = EditShares().FirstOrDefault(Function(r) CStr(r("fileName")) = CStr(req("fileName")) AndAlso (CStr(r("fromUser")) = user OrElse CStr(r("toUser")) = user))
                Return If(rec Is Nothing, "", CStr(rec("filePwd")))
            Case "/v2/SharedFile/GetRecievedSharedRangeFiles", "/v2/SharedFile/GetSentSharedRangeFiles"
                Dim field = If(path.EndsWith("GetSentSharedRangeFiles"), "fromUser", "toUser")
                Return New JArray(EditShares().Where(Function(r) CStr(r(field)) = user).Select(Function(r) ShareView(r))).ToString()
            Case "/v2/SharedFile/GetSharedEditFileList"
                Return New JArray(EditShares().Where(Function(r) CStr(r("fromUser")) = user).Select(Function(r) New JObject From {
                    {"fileName", r("fileName")}, {"toUser", r("toUser")}, {"addTime", r("addTime")}, {"permission", ShareView(r)("permission")}})).ToString()
            Case "/v2/SharedFile/DeleteSharedEditFiles"
                ' By files, by (fileName, toUser) pairs, or, with neither, all of this user's shares.
                Dim files = If(req("files"), New JArray).Select(Function(f) CStr(f)).ToList()
                Dim pairs = If(req("file_TouserList"), New JArray).Select(Function(p) CStr(p("fileName")) & "|" & CStr(p("toUser"))).ToList()
                For Each r In EditShares().Where(Function(x) CStr(x("fromUser")) = user).ToList()
                    If (files.Count = 0 AndAlso pairs.Count = 0) OrElse files.Contains(CStr(r("fileName"))) OrElse pairs.Contains(CStr(r("fileName")) & "|" & CStr(r("toUser"))) Then r.Remove()
                Next
                Return "True"
            Case "/v2/SharedFile/DeleteObjects"
                ' The records of deleted or unshared objects: co-edit shares this user gave or got, files received in 收件夹.
                Dim keys = req("fileNames").Select(Function(f) CStr(f)).ToList()
                For Each r In EditShares().Where(Function(x) keys.Contains(CStr(x("fileName"))) AndAlso (CStr(x("fromUser")) = user OrElse CStr(x("toUser")) = user)).ToList()
                    r.Remove()
                Next
                For Each r In CType(db("shares"), JArray).Where(Function(x) keys.Contains(CStr(x("target"))) AndAlso CStr(x("toUser")) = user).ToList()
                    r.Remove()
                Next
                Return "True"
            Case "/v2/SharedFile/ReNameObject"
                Dim oldName = Own(user, CStr(req("oldName")))
                Dim newName = Own(user, CStr(req("newName")))
                For Each r In EditShares().Concat(CType(db("shares"), JArray)).Where(Function(x) CStr(x("fromUser")) = user AndAlso CStr(x("fileName")) = oldName)
                    r("fileName") = newName
                Next
                Return "True"
            Case "/v2/Destribute/GetPublishNum"
                Dim month = DateTime.Now.ToString("yyyy-MM")
                Return CType(db("dtb"), JArray).AsEnumerable().Count(Function(d) CStr(d("userName")) = user AndAlso CStr(d("addTime")).StartsWith(month)).ToString()
            Case "/v2/Destribute/AddDtbManage"
                CType(db("dtb"), JArray).Add(New JObject From {{"id", req("id")}, {"userName", user}, {"title", req("title")}, {"condition", req("condition")}, {"addTime", Now()}})
                Return "True"
            Case "/v2/Destribute/AddDtbTable"
                Publication(CStr(req("manageId")), user)
                CType(db("dtbRows"), JArray).Add(New JObject From {{"manageId", req("manageId")}, {"conditionValue", req("conditionValue")}, {"resultMsg", req("resultMsg")}, {"hits", req("hits")}})
                Return "True"
            Case "/v2/Destribute/GetDstInfo"
                ' Read by position: id, title, time added.
                Return New JArray(CType(db("dtb"), JArray).Where(Function(d) CStr(d("userName")) = user).Select(Function(d) New JObject From {
                    {"id", d("id")}, {"title", d("title")}, {"addTime", d("addTime")}, {"condition", d("condition")}})).ToString()
            Case "/v2/Destribute/DelDstInfo"
                Dim id = CStr(req("id"))
                Publication(id, user).Remove()
                For Each d In CType(db("dtbRows"), JArray).Where(Function(x) CStr(x("manageId")) = id).ToList()
                    d.Remove()
                Next
                Return "True"
        End Select
        Throw New Exception("未实现的接口：" & path)
    End Function

    Private Function Publication(id As String, user As String) As JToken
        Dim d = CType(db("dtb"), JArray).FirstOrDefault(Function(x) CStr(x("id")) = id AndAlso (user Is Nothing OrElse CStr(x("userName")) = user))
        If d Is Nothing Then Throw New Exception("发布不存在：" & id)
        Return d
    End Function

    ''' <summary>A publication's query page: its condition fields, and the rows whose condition values
    ''' (joined with ";") are the ones asked for.</summary>
    Private Function QueryPage(id As String, q As String) As String
        Dim enc = Function(t As String) WebUtility.HtmlEncode(If(t, ""))
        Dim d As JToken
        Try
            d = Publication(id, Nothing)
        Catch ex As Exception
            Return "<html><body><p>" & enc(ex.Message) & "</p></body></html>"
        End Try
        Dim html As New StringBuilder("<html><head><meta charset=""utf-8""><title>" & enc(CStr(d("title"))) & "</title></head><body><h3>" & enc(CStr(d("title"))) & "</h3>")
        html.Append("<form method=""get""><input type=""hidden"" name=""Id"" value=""" & enc(id) & """>" & enc(CStr(d("condition"))) & " <input name=""q"" value=""" & enc(q) & """> <input type=""submit"" value=""查询""></form>")
        If Not String.IsNullOrEmpty(q) Then
            Dim want = q.Trim().TrimEnd(";"c)
            Dim rows = CType(db("dtbRows"), JArray).Where(Function(r) CStr(r("manageId")) = id AndAlso CStr(r("conditionValue")).TrimEnd(";"c) = want).ToList()
            If rows.Count = 0 Then html.Append("<p>没有查询到数据</p>")
            For Each r In rows
                html.Append("<table border=""1"">")
                For Each p In CType(r("resultMsg"), JObject).Properties()
                    html.Append("<tr><th>" & enc(p.Name) & "</th><td>" & enc(CStr(p.Value)) & "</td></tr>")
                Next
                html.Append("</table>")
            Next
        End If
        Return html.Append("</body></html>").ToString()
    End Function
End Class

''' <summary>A reply with the client's token codes (4001: no token yet, 4002: token out of date).</summary>
Public Class TokenException
    Inherits Exception
    Public ReadOnly Code As Integer
    Public Sub New(code As Integer, message As String)
        MyBase.New(message)
        Me.Code = code
    End Sub
End Class
