Option Explicit On
Option Strict Off
Imports Newtonsoft.Json
Imports NewMem

Imports Newtonsoft.Json.Linq
Imports System.Text
Imports System.Net
Imports System.IO

Imports VelnoMex.Component
Imports VelnoMex.Utils


''' <summary>
''' Static wrapper over the team-work web API. Most public methods build a JSON body, usually with
''' the local user name and the shared serverToken, and post it through MyPost to a fixed path under
''' webApiHost. They return the envelope's data field as a string, or a Boolean derived from it.
''' </summary>
Public Class ServerHelp

    ''' <summary>
    ''' Scheme prefix placed in front of webApiHost in every endpoint URL this class builds.
    ''' </summary>
    Public Shared ReadOnly http As String = "http://"
    ''' <summary>
    ''' If returns the fallback only when the app setting is missing (Nothing). A key that is
    ''' present with an empty value is kept as is.
    ''' </summary>
    Public Shared ReadOnly webApiHost As String = If(System.Configuration.ConfigurationManager.AppSettings("TeamWork.WebApiHost"), "svc.example")
    ''' <summary>
    ''' Uses the same lookup rule as webApiHost, with a different setting key and a fallback that
    ''' includes a port.
    ''' </summary>
    Public Shared ReadOnly webPageHost As String = If(System.Configuration.ConfigurationManager.AppSettings("TeamWork.WebPageHost"), "svc.example:88")
    ''' <summary>
    ''' Session token shared by all token-bearing requests. InitServerToken sets it, and MyPost
    ''' overwrites it whenever the server answers with code 4001 or 4002. Until one of those
    ''' happens, requests carry the initial value.
    ''' </summary>
    Private Shared serverToken As String = ""

    ''Desc：get Username
    Public Shared Function GetuserName() As String
        ' The credential-checking methods below reject a Nothing or whitespace result from this
        ' lookup.
        Return LoginHelper.GetLocalUserName()
    End Function

    ''Desc：get password
    Public Shared Function Getpwd() As String
        ' GetOSSToken and GetServerToken send this value unchanged as the pwd field.
        Return LoginHelper.GetLocalEnpwd()
    End Function

    ''Desc：init servertoken
    Public Shared Sub InitServerToken()
        ' Stores whatever GetServerToken returns: the data field on success, or the literal
        ' "False" when the request failed and was not retried. If GetServerToken throws, the
        ' exception propagates and the old token stays in place.
        serverToken = GetServerToken()
    End Sub

    '' Desc：get OSS token
    Public Shared Function GetOSSToken(Optional ByVal userName As String = Nothing, Optional ByVal pwd As String = Nothing) As String
        ' Only a Nothing argument falls back to the local login. An explicit empty or whitespace
        ' string is kept, and the check below then rejects it.
        Try
            If (userName Is Nothing) Then
                userName = GetuserName()
            End If
            If (pwd Is Nothing) Then
                pwd = Getpwd()
            End If
            ' The enclosing Catch catches the exception thrown here and wraps it again. A blank
            ' credential therefore yields the fixed message twice, joined by a line feed.
            If (String.IsNullOrWhiteSpace(userName) Or String.IsNullOrWhiteSpace(pwd)) Then
                Throw New Exception("获取用户名或密码失败")
            End If
        Catch ex As Exception
            Throw New Exception("获取用户名或密码失败" & vbLf & ex.Message)
        End Try

        ' Unlike most requests here, the body carries the raw credentials and no serverToken.
        Dim jObj As New JObject()
        jObj.Add("userName", userName)
        jObj.Add("pwd", pwd)
        ' Each endpoint URL is a plain concatenation of scheme, host and a fixed path, with no
        ' encoding.
        Dim url As String = http + webApiHost + "/v2/OSS/GetOSSToken"
        Dim res As String = String.Empty
        Try
            ' Returns the data field as a string. With the default showMsgTip, a connection
            ' failure shows a retry dialog; if the user cancels, the result is the literal
            ' "False".
            res = MyPost(url, jObj)
        Catch ex As Exception
            Throw ex
        End Try
        Return res
    End Function


    '' Desc：get server token
    Public Shared Function GetServerToken(Optional ByVal userName As String = Nothing, Optional ByVal pwd As String = Nothing) As String
        Try
            If (userName Is Nothing) Then
                userName = GetuserName()
            End If
            If (pwd Is Nothing) Then
                pwd = Getpwd()
            End If
            If (String.IsNullOrWhiteSpace(userName) Or String.IsNullOrWhiteSpace(pwd)) Then
                Throw New Exception("获取用户名或密码失败")
            End If
        Catch ex As Exception
            Throw New Exception("获取用户名或密码失败" & vbLf & ex.Message)
        End Try

        Dim jObj As New JObject()
        jObj.Add("userName", userName)
        jObj.Add("pwd", pwd)
        Dim url As String = http + webApiHost + "/v2/Token/GetToken"
        Dim res As String = String.Empty
        Try
            ' This request also goes through MyPost. A 4001 or 4002 answer here makes MyPost call
            ' InitServerToken, which calls this method again.
            res = MyPost(url, jObj)
        Catch ex As Exception
            Throw ex
        End Try
        Return res
    End Function

    Public Shared Function GetSharedFileAccessToken(ByVal fileName As String) As String
        ' A Nothing fileName fails at Trim with a NullReferenceException. An empty or all-space
        ' name throws before any request is made.
        If fileName.Trim = "" Then
            Throw New Exception("文件名为空")
        End If
        Dim jObj As New JObject()
        ' The user name is read from the local login on every call and, unlike in the credential
        ' methods, is not validated here.
        jObj.Add("userName", GetuserName())
        jObj.Add("serverToken", serverToken)
        jObj.Add("fileName", fileName)
        Dim url As String = http + webApiHost + "/v2/OSS/GetSharedFileAccessToken"
        Dim res As String = String.Empty
        Try
            res = MyPost(url, jObj)
        Catch ex As Exception
            Throw ex
        End Try
        Return res
    End Function

    ''' <summary>
    ''' Sends the same body as GetSharedFileAccessToken; only the endpoint path differs.
    ''' </summary>
    Public Shared Function GetSharedFileRangeAccessToken(ByVal fileName As String) As String
        If fileName.Trim = "" Then
            Throw New Exception("文件名为空")
        End If
        Dim jObj As New JObject()
        jObj.Add("userName", GetuserName())
        jObj.Add("serverToken", serverToken)
        jObj.Add("fileName", fileName)
        Dim url As String = http + webApiHost + "/v2/OSS/GetSharedFileRangeAccessToken"
        Dim res As String = String.Empty
        Try
            res = MyPost(url, jObj)
        Catch ex As Exception
            Throw ex
        End Try
        Return res
    End Function

    ''Desc：get Friends
    Public Shared Function GetFriends(Optional ByVal userName As String = Nothing) As String
        Try
            If (userName Is Nothing) Then
                userName = GetuserName()
            End If
            ' Checks only the user name. A blank name produces the same double-wrapped message as
            ' in the credential methods.
            If (String.IsNullOrWhiteSpace(userName)) Then
                Throw New Exception("获取用户名失败")
            End If
        Catch ex As Exception
            Throw New Exception("获取用户名失败" & vbLf & ex.Message)
        End Try

        Dim jObj As New JObject()
        jObj.Add("userName", userName)
        ' Takes the shared field's value at call time. If the server reports 4001 or 4002, MyPost
        ' replaces this entry inside jObj, and the retry sends the new token.
        jObj.Add("serverToken", serverToken)
        Dim url As String = http + webApiHost + "/v2/Friends/GetFriends"
        Dim res As String = String.Empty
        Try
            res = MyPost(url, jObj)
        Catch ex As Exception
            Throw ex
        End Try
        Return res
    End Function

    ''Desc：search users
    Public Shared Function SearchUsers(ByVal keyWord As String) As String
        ' A Nothing keyWord throws NullReferenceException at Trim, and a whitespace-only keyword
        ' throws before posting. The untrimmed keyword is what gets sent.
        If (keyWord.Trim() = "") Then
            Throw New Exception("无关键词")
        End If
        Dim jObj As New JObject()
        jObj.Add("keyWord", keyWord)
        jObj.Add("serverToken", serverToken)
        Dim url As String = http + webApiHost + "/v2/Friends/SearchUsers"
        Dim res As String = String.Empty
        Try
            res = MyPost(url, jObj)
        Catch ex As Exception
            Throw ex
        End Try
        Return res
    End Function

    Public Shared Function AddFriends(ByVal friendsName As JArray, Optional ByVal friendGroup As String = Nothing, Optional ByVal friendNoteName As String = Nothing) As String

        Dim jObj As New JObject()
        jObj.Add("userName", GetuserName())
        jObj.Add("friendsName", friendsName)
        jObj.Add("serverToken", serverToken)
        ' The friendGroup key is left out entirely when Nothing. The note name below is always
        ' present, as an empty string when not supplied.
        If (Not friendGroup Is Nothing) Then
            jObj.Add("friendGroup", friendGroup)
        End If
        '添加备注
        If (friendNoteName Is Nothing) Then
            jObj.Add("friendNoteName", "")
        Else
            jObj.Add("friendNoteName", friendNoteName)
        End If
        Dim url As String = http + webApiHost + "/v2/Friends/AddFriends"
        Dim res As String = String.Empty
        Try
            res = MyPost(url, jObj)
        Catch ex As Exception
            Throw ex
        End Try
        Return res
    End Function

    Public Shared Function UpdateFriendsMeta(ByVal updateAction As JArray) As String
        Dim jObj As New JObject()
        jObj.Add("userName", GetuserName())
        ' The parameter is singular but the body key is updateActions. The array is sent as given.
        jObj.Add("updateActions", updateAction)
        jObj.Add("serverToken", serverToken)
        Dim url As String = http + webApiHost + "/v2/Friends/UpdateFriendsMeta"
        Dim res As String = String.Empty
        Try
            res = MyPost(url, jObj)
        Catch ex As Exception
            Throw ex
        End Try
        Return res
    End Function

    '' Desc：add group
    Public Shared Sub AddGroup(ByVal obj As JObject)
        Try
            Dim url As String = http + webApiHost + "/v2/Friends/AddGroup"
            ' Adds serverToken to the caller's own JObject, so the caller sees it afterwards.
            ' JObject.Add throws if the key already exists, so passing the same object a second
            ' time fails here.
            obj.Add("serverToken", serverToken)
            Dim res As String = String.Empty
            res = MyPost(url, obj)
            ' MyPost returns "False" when a connection failure is not retried. A Boolean false in
            ' data also stringifies to "False". Both cases become an exception here.
            If (res = "False") Then
                Throw New Exception("添加分组失败")
            End If
        Catch ex As Exception
            ' Echoes the message to the console and then rethrows, so callers still receive the
            ' exception.
            Console.WriteLine(ex.Message)
            Throw ex
        End Try
    End Sub

    ''Desc：get all group
    Public Shared Function GetAllGroup(ByVal username As String) As String
        ' Errors are written to the console and swallowed, so callers get the empty string instead
        ' of an exception. The username is sent as given, with no fallback or check.
        Dim res As String = String.Empty
        Try
            Dim jObj As New JObject()
            Dim url As String = http + webApiHost + "/v2/Friends/GetAllGroup"
            jObj.Add("userName", username)
            jObj.Add("serverToken", serverToken)
            res = MyPost(url, jObj)
        Catch ex As Exception
            Console.WriteLine(ex.Message)
        End Try

        Return res
    End Function

    Public Shared Function DeleteFriends(ByVal friendsName As JArray) As String
        Dim jObj As New JObject()
        jObj.Add("userName", GetuserName())
        jObj.Add("friendsName", friendsName)
        jObj.Add("serverToken", serverToken)
        Dim url As String = http + webApiHost + "/v2/Friends/DeleteFriends"
        Dim res As String = String.Empty
        Try
            res = MyPost(url, jObj)
        Catch ex As Exception
            Throw ex
        End Try
        Return res
    End Function

    ''' <summary>
    ''' SharedToFriends and SharedToEdit send identical bodies and differ only in endpoint.
    ''' </summary>
    Public Shared Function SharedToFriends(ByVal files As JArray, ByVal friends As JArray) As String
        Dim jObj As New JObject()
        jObj.Add("userName", GetuserName())
        jObj.Add("serverToken", serverToken)
        jObj.Add("files", files)
        jObj.Add("friends", friends)
        Dim url As String = http + webApiHost + "/v2/SharedFile/FilesSharedToFriends"
        Dim res As String = String.Empty
        Try
            res = MyPost(url, jObj)
        Catch ex As Exception
            Throw ex
        End Try
        Return res
    End Function
    Public Shared Function SharedToEdit(ByVal files As JArray, ByVal friends As JArray) As String
        Dim jObj As New JObject()
        jObj.Add("userName", GetuserName())
        jObj.Add("serverToken", serverToken)
        jObj.Add("files", files)
        jObj.Add("friends", friends)
        Dim url As String = http + webApiHost + "/v2/SharedFile/FilesSharedToEdit"
        Dim res As String = String.Empty
        Try
            res = MyPost(url, jObj)
        Catch ex As Exception
            Throw ex
        End Try
        Return res
    End Function

    ''' <summary>
    ''' Wraps one name in a one-element array so that all three DeleteObjects overloads post the
    ''' same fileNames shape.
    ''' </summary>
    Public Shared Function DeleteObjects(ByVal fName As String) As Boolean
        Dim jObj As New JObject()
        jObj.Add("userName", GetuserName())
        jObj.Add("serverToken", serverToken)
        Dim jArr As New JArray()
        jArr.Add(fName)
        jObj.Add("fileNames", jArr)
        Dim url As String = http + webApiHost + "/v2/SharedFile/DeleteObjects"
        Dim res As String = String.Empty
        Try
            res = MyPost(url, jObj)
        Catch ex As Exception
            Throw ex
        End Try
        ' Returns True for any data other than the literal "False", such as "True", a count or an
        ' empty string. Returns False also when a connection failure was not retried.
        Return res <> "False"
    End Function

    Public Shared Function DeleteObjects(ByVal fNamelst As List(Of String)) As Boolean
        ' An empty list returns True without sending a request. The JArray overload has no such
        ' check and posts an empty array.
        If (fNamelst.Count = 0) Then
            Return True
        End If
        Dim jObj As New JObject()
        jObj.Add("userName", GetuserName())
        jObj.Add("serverToken", serverToken)

        Dim jArr As New JArray()
        For i As Integer = 0 To fNamelst.Count - 1
            jArr.Add(fNamelst(i))
        Next
        jObj.Add("fileNames", jArr)
        Dim url As String = http + webApiHost + "/v2/SharedFile/DeleteObjects"
        Dim res As String = String.Empty
        Try
            res = MyPost(url, jObj)
        Catch ex As Exception
            Throw ex
        End Try
        Return res <> "False"
    End Function

    ''' <summary>
    ''' The response data is discarded. Failures surface only as exceptions from MyPost's status
    ''' check, while a connection failure that is not retried returns silently.
    ''' </summary>
    Public Shared Sub ReNameObject(ByVal oldName As String, ByVal newName As String)
        Dim jObj As New JObject()
        jObj.Add("userName", GetuserName())
        jObj.Add("serverToken", serverToken)
        jObj.Add("oldName", oldName)
        jObj.Add("newName", newName)
        Dim url As String = http + webApiHost + "/v2/SharedFile/ReNameObject"
        Dim res As String = String.Empty
        Try
            res = MyPost(url, jObj)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Public Shared Function DeleteObjects(ByVal fNames As JArray) As Boolean
        Dim jObj As New JObject()
        jObj.Add("userName", GetuserName())
        jObj.Add("serverToken", serverToken)

        jObj.Add("fileNames", fNames)
        Dim url As String = http + webApiHost + "/v2/SharedFile/DeleteObjects"
        Dim res As String = String.Empty
        Try
            res = MyPost(url, jObj)
        Catch ex As Exception
            Throw ex
        End Try
        Return res <> "False"
    End Function
    ''' <summary>
    ''' GetFilePwd and GetFileRangePermissions post the same body and differ only in path.
    ''' </summary>
    Public Shared Function GetFilePwd(ByVal fName As String) As String
        Dim jObj As New JObject()
        jObj.Add("userName", GetuserName())
        jObj.Add("serverToken", serverToken)

        jObj.Add("fileName", fName)
        Dim url As String = http + webApiHost + "/v2/SharedFile/GetFilePwd"
        Dim res As String = String.Empty
        Try
            res = MyPost(url, jObj)
        Catch ex As Exception
            Throw ex
        End Try
        Return res
    End Function

    ''Desc：get FileRangePermissions
    Public Shared Function GetFileRangePermissions(ByVal fName As String) As String
        Dim jObj As New JObject()
        jObj.Add("userName", GetuserName())
        jObj.Add("serverToken", serverToken)

        jObj.Add("fileName", fName)
        Dim url As String = http + webApiHost + "/v2/SharedFile/GetFileRangePermissions"
        Dim res As String = String.Empty
        Try
            res = MyPost(url, jObj)
        Catch ex As Exception
            Throw ex
        End Try
        Return res
    End Function

    ''Desc：update FileRangePermissions
    Public Shared Function UpdateFileRangePermissions(ByVal MRecords As JArray) As String
        Dim jObj As New JObject()
        jObj.Add("userName", GetuserName())
        jObj.Add("serverToken", serverToken)

        ' The array is sent under the same key, with no check on its content or emptiness.
        jObj.Add("MRecords", MRecords)
        Dim url As String = http + webApiHost + "/v2/SharedFile/UpdateFileRangePermissions"
        Dim res As String = String.Empty
        Try
            res = MyPost(url, jObj)
        Catch ex As Exception
            Throw ex
        End Try
        Return res
    End Function

    ''Desc：Get Recieved SharedRangeFiles
    Public Shared Function GetRecievedSharedRangeFiles() As String
        Dim jObj As New JObject()
        jObj.Add("userName", GetuserName())
        jObj.Add("serverToken", serverToken)

        Dim url As String = http + webApiHost + "/v2/SharedFile/GetRecievedSharedRangeFiles"
        Dim res As String = String.Empty
        Try
            res = MyPost(url, jObj)
        Catch ex As Exception
            Throw ex
        End Try
        Return res
    End Function

    ''Desc：Get Sent SharedRangeFiles
    Public Shared Function GetSentSharedRangeFiles() As String
        Dim jObj As New JObject()
        jObj.Add("userName", GetuserName())
        jObj.Add("serverToken", serverToken)

        Dim url As String = http + webApiHost + "/v2/SharedFile/GetSentSharedRangeFiles"
        Dim res As String = String.Empty
        Try
            res = MyPost(url, jObj)
        Catch ex As Exception
            Throw ex
        End Try
        Return res
    End Function

    ''Desc：get Shared Folder Directory
    Public Shared Function GetSharedFolderDirectory() As String
        Dim jObj As New JObject()
        jObj.Add("userName", GetuserName())
        jObj.Add("serverToken", serverToken)

        Dim url As String = http + webApiHost + "/v2/SharedFile/GetSharedFolderDirectory"
        Dim res As String = String.Empty
        Try
            res = MyPost(url, jObj)
        Catch ex As Exception
            Throw ex
        End Try
        Return res
    End Function

    ''Desc：get SharedEdit File List
    Public Shared Function GetSharedEditFileList() As String
        Dim jObj As New JObject()
        jObj.Add("userName", GetuserName())
        jObj.Add("serverToken", serverToken)

        Dim url As String = http + webApiHost + "/v2/SharedFile/GetSharedEditFileList"
        Dim res As String = String.Empty
        Try
            res = MyPost(url, jObj)
        Catch ex As Exception
            Throw ex
        End Try
        Return res
    End Function

    ''Desc：delete Shared Edit Files
    Public Shared Sub DeleteSharedEditFiles(Optional ByVal files As JArray = Nothing, Optional ByVal file_TouserList As JArray = Nothing)
        Dim jObj As New JObject()
        jObj.Add("userName", GetuserName())
        jObj.Add("serverToken", serverToken)
        ' files takes precedence: when both arrays are given, file_TouserList is not sent. When
        ' both are Nothing, the body holds only userName and serverToken.
        If (Not files Is Nothing) Then
            jObj.Add("files", files)
        Else
            If (Not file_TouserList Is Nothing) Then
                jObj.Add("file_TouserList", file_TouserList)
            End If
        End If

        Dim url As String = http + webApiHost + "/v2/SharedFile/DeleteSharedEditFiles"
        Dim res As String = String.Empty
        Try
            res = MyPost(url, jObj)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''Desc：get MessagesMsg
    Public Shared Function GetMessages(Optional ByVal userName As String = Nothing) As String
        Try
            If (userName Is Nothing) Then
                userName = GetuserName()
            End If
            If (String.IsNullOrWhiteSpace(userName)) Then
                Throw New Exception("获取用户名失败")
            End If
        Catch ex As Exception
            Throw New Exception("获取用户名失败" & vbLf & ex.Message)
        End Try

        Dim jObj As New JObject()
        jObj.Add("userName", userName)
        jObj.Add("serverToken", serverToken)
        Dim url As String = http + webApiHost + "/v2/Messages/GetMessages"
        Dim res As String = String.Empty
        Try
            res = MyPost(url, jObj)
        Catch ex As Exception
            ' The wrapping puts the original message first and a fixed suffix after it. The
            ' original exception type is not kept.
            Throw New Exception(ex.Message & vbLf & "获取用户消息失败")
        End Try
        Return res
    End Function

    ''Desc：have new messages
    Public Shared Function HaveNewMessages(Optional ByVal userName As String = Nothing) As Boolean
        Try
            If (userName Is Nothing) Then
                userName = GetuserName()
            End If
            If (String.IsNullOrWhiteSpace(userName)) Then
                Throw New Exception("获取用户名失败")
            End If
        Catch ex As Exception
            Throw New Exception("获取用户名失败" & vbLf & ex.Message)
        End Try

        Dim res As String = String.Empty
        Dim isTrue As Boolean = False
        Dim jObj As New JObject()
        jObj.Add("userName", userName)
        jObj.Add("serverToken", serverToken)
        Dim url As String = http + webApiHost + "/v2/Messages/HaveNewMessages"
        Try
            ' Passes showMsgTip False, so a connection failure returns "False" at once with no
            ' dialog, and Convert.ToBoolean turns that into False rather than an error. A data
            ' string that is not a Boolean throws FormatException, which is wrapped below.
            res = MyPost(url, jObj, False, False)
            isTrue = Convert.ToBoolean(res)
        Catch ex As Exception
            Throw New Exception(ex.Message & vbLf & "获取用户新消息状态失败")
        End Try
        Return isTrue
    End Function

    ''Desc：setMessages Read
    Public Shared Function SetMessagesRead(ByVal msg_ids As JArray) As String
        Dim jObj As New JObject()
        jObj.Add("userName", GetuserName())
        jObj.Add("serverToken", serverToken)

        ' The message ids go under the key "id" even though the value is an array.
        jObj.Add("id", msg_ids)
        Dim url As String = http + webApiHost + "/v2/Messages/setMessagesRead"
        Dim res As String = String.Empty
        Try
            res = MyPost(url, jObj)
        Catch ex As Exception
            Throw ex
        End Try
        Return res
    End Function

    Public Shared Function DeleteMessages(ByVal msg_ids As JArray) As String
        Dim jObj As New JObject()
        jObj.Add("userName", GetuserName())
        jObj.Add("serverToken", serverToken)
        jObj.Add("id", msg_ids)
        Dim url As String = http + webApiHost + "/v2/Messages/DeleteMessages"
        Dim res As String = String.Empty
        Try
            res = MyPost(url, jObj)
        Catch ex As Exception
            Throw ex
        End Try
        Return res
    End Function

    ''Desc：get UserInfo
    Public Shared Function GetUserInfo(Optional ByVal userName As String = Nothing) As String
        Try
            If (userName Is Nothing) Then
                userName = GetuserName()
            End If
            If (String.IsNullOrWhiteSpace(userName)) Then
                Throw New Exception("获取用户名失败")
            End If
        Catch ex As Exception
            Throw New Exception("获取用户名失败" & vbLf & ex.Message)
        End Try

        Dim jObj As New JObject()
        jObj.Add("userName", userName)
        jObj.Add("serverToken", serverToken)

        Dim url As String = http + webApiHost + "/v2/UserKey/GetUserInfo"
        Dim res As String = String.Empty
        Try
            res = MyPost(url, jObj)
        Catch ex As Exception
            ' Same wrapping as GetMessages: the original message comes first, followed by a fixed
            ' suffix.
            Throw New Exception(ex.Message & vbLf & "获取用户数据失败")
        End Try
        Return res
    End Function

    ''Desc：SendRangeMessages
    Public Shared Function SendRangeMessages(ByVal friendsName As JArray, ByVal content As JArray) As String
        ' Both arrays are sent unchanged. No length check ties friendsName to content.
        Dim jObj As New JObject()
        jObj.Add("userName", GetuserName())
        jObj.Add("serverToken", serverToken)

        jObj.Add("friendsName", friendsName)
        jObj.Add("content", content)
        Dim url As String = http + webApiHost + "/v2/Messages/SendRangeMessages"
        Dim res As String = String.Empty
        Try
            res = MyPost(url, jObj)
        Catch ex As Exception
            Throw ex
        End Try
        Return res
    End Function

    ''Desc：test network
    Public Shared Function IsConnected() As Boolean
        Dim istrue As Boolean = False
        Try
            ' This path has no /v2 prefix and uses a plain GET through UrlGet. The body is
            ' therefore parsed directly as a Boolean rather than as a JSON envelope.
            Dim url As String = http + webApiHost + "/UserKey/IsConnected"
            Dim res As String = UrlGet(url)
            ' Convert.ToBoolean accepts "True" or "False" in any case. Any other body, a timeout
            ' or an HTTP error status ends in the Catch, and the method returns False.
            istrue = Convert.ToBoolean(res)
            Return istrue
        Catch ex As Exception
            Console.WriteLine(ex.Message)
        End Try
        Return istrue
    End Function

    ''Desc：get UserConfig
    Public Shared Function GetUserConfig() As String
        Dim res As String = String.Empty
        Dim jObj As New JObject()
        jObj.Add("userName", GetuserName())
        jObj.Add("serverToken", serverToken)
        Dim url As String = http + webApiHost + "/v2/OSS/GetUserConfig"
        Try
            res = MyPost(url, jObj)
        Catch ex As Exception
            Throw ex
        End Try
        Return res
    End Function

    ''Desc：set UserConfig
    Public Shared Function SetUserConfig(ByVal configs As String) As Boolean
        Dim result As String = String.Empty
        Dim returnValue As Boolean = False
        Dim jObj As New JObject()
        jObj.Add("userName", GetuserName())
        jObj.Add("serverToken", serverToken)
        jObj.Add("configs", configs)
        Dim url As String = http + webApiHost + "/v2/OSS/SetUserConfig"
        Try
            ' The conversion inside the Try makes a non-Boolean data string throw FormatException
            ' to the caller. The same string is converted again for the return value below.
            result = MyPost(url, jObj)
            returnValue = Convert.ToBoolean(result)
        Catch ex As Exception
            Throw ex
        End Try
        ' A connection failure that is not retried yields "False", so the method returns False
        ' instead of throwing.
        Return CBool(result)
    End Function

    Public Shared Function AddDtbManage(ByVal id As Guid, ByVal userName As String, ByVal title As String, ByVal condition As String) As Boolean
        Try
            ' id is stored as a Guid token. userName comes from the argument, not from the local
            ' login.
            Dim jObj As New JObject() From {{"id", id},
                                        {"userName", userName},
                                        {"title", title},
                                        {"condition", condition},
                                        {"serverToken", serverToken}}
            Dim url As String = http + webApiHost + "/v2/Destribute/AddDtbManage"
            Dim res As String = MyPost(url, jObj)
            ' Any reply except the literal "False" counts as success. Exceptions, including a
            ' non-200 statuscode raised by MyPost, are logged to the console and become False.
            If (Not res.Equals("False")) Then
                Return True
            End If
        Catch ex As Exception
            Console.WriteLine(ex.Message)
        End Try
        Return False
    End Function

    Public Shared Function AddDtbTable(manageId As Guid, conditionValue As String, resultMsg As JObject, hits As Integer) As Boolean
        Try
            ' Unlike most bodies here, no userName is sent; the record is identified only by
            ' manageId.
            Dim jObj As New JObject() From {{"serverToken", serverToken},
                                        {"manageId", manageId},
                                        {"conditionValue", conditionValue},
                                        {"resultMsg", resultMsg},
                                            {"hits", hits}}
            Dim url As String = http + webApiHost + "/v2/Destribute/AddDtbTable"
            Dim res As String = MyPost(url, jObj)
            If (Not res.Equals("False")) Then
                Return True
            End If
        Catch ex As Exception
            Console.WriteLine(ex.Message)
        End Try
        Return False
    End Function

    Public Shared Function GetDstInfo(ByVal username As String) As String
        Dim result As String = ""
        Try
            Dim url As String = http + webApiHost + "/v2/Destribute/GetDstInfo"
            Dim jObj = New JObject() From {{"serverToken", serverToken},
                                           {"userName", username}}
            result = MyPost(url, jObj)
        Catch ex As Exception
            Console.WriteLine(ex.Message)
        End Try
        Return result
    End Function

    Public Shared Function DelDstInfo(ByVal DelId As String) As Boolean
        Dim jObj = New JObject()
        ' Guid.Parse sits outside the Try, so a malformed or Nothing DelId throws to the caller
        ' instead of returning False.
        Dim id = Guid.Parse(DelId)
        jObj.Add("id", id)
        jObj.Add("serverToken", serverToken)
        Try
            Dim url As String = http + webApiHost + "/v2/Destribute/DelDstInfo"
            Dim back As String = MyPost(url, jObj)
            ' Both an empty data string and "False" count as failure; any other reply counts as
            ' success.
            If (back = "" Or back = "False") Then
                Return False
            End If
            Return True
        Catch ex As Exception
            Console.WriteLine(ex.Message)
        End Try
        Return False
    End Function

    Public Shared Function GetPublishNum() As String
        Dim result As String = ""
        Try
            ' The user name is read inside the Try, so a failure reading the local login is logged
            ' and the method returns the empty result.
            Dim username As String = ServerHelp.GetuserName()
            Dim url As String = http + webApiHost + "/v2/Destribute/GetPublishNum"
            Dim jObj = New JObject() From {{"serverToken", serverToken},
                                           {"userName", username}}
            result = MyPost(url, jObj)
        Catch ex As Exception
            Console.WriteLine(ex.Message)
        End Try
        Return result
    End Function


    ''Desc：post
    Public Shared Function MyPost(url As String, ByRef jObj As JObject, Optional showWait As Boolean = False, Optional showMsgTip As Boolean = True) As String
        If (showWait) Then
            ' Waiter is closed after every attempt below, even when showWait is False.
            Waiter.ShowMsg("请求中....", "", False, 0L, False, False)
        End If
        Dim res As String = String.Empty
        Dim isTry As Boolean = True
        Dim notWork As Exception = Nothing
        Dim result As JObject
        While (True)
            Try
                ' jObj is serialized again on each pass, so a token written into it below goes out
                ' with the next attempt.
                res = Post(url, jObj.ToString())
                isTry = True
            Catch ex As Exception
                isTry = False
                notWork = ex
            End Try
            Waiter.CloseForm()
            ' On connection failure, the loop posts again only if showMsgTip is True and the user
            ' chooses Retry. Otherwise it returns the string "False", which callers compare
            ' against instead of catching an exception.
            If (Not isTry) Then
                If (showMsgTip) Then
                    If (MsgBoxResult.Retry = MsgBox("连接服务器失败，请重新尝试" & vbCrLf & notWork.Message, MsgBoxStyle.RetryCancel, "连接失败")) Then
                        Continue While
                    End If
                End If
                Return "False"
            End If
            result = CType(JsonConvert.DeserializeObject(res), JObject)
            ' Codes 4001 and 4002 trigger a token refresh and another pass; any other code leaves
            ' the loop. There is no counter, so passes repeat for as long as the server keeps
            ' answering 4001 or 4002.
            If (Not (result("code").ToString() = Convert.ToString(4001) Or result("code").ToString() = Convert.ToString(4002))) Then
                Exit While
            End If
            InitServerToken()
            ' Assigning through Item adds the key if it is absent, so even a body built without
            ' serverToken carries the refreshed token on the retry.
            jObj.Item("serverToken") = serverToken
        End While


        ' The envelope's statuscode is compared as text against "200", the integer value of
        ' HttpStatusCode.OK. For example, statuscode 500 throws with the server's message text.
        If (Convert.ToString(result("statuscode").ToString()) <> Convert.ToString(CInt(HttpStatusCode.OK))) Then
            Throw New Exception(CType(result("message"), String))
        End If
        ' data is returned through ToString. A JSON string comes back unquoted, a Boolean as
        ' "True" or "False", and an object or array as indented JSON text that callers parse
        ' again.
        Return result("data").ToString()
    End Function


    ''' <summary>
    ''' Plain GET that returns the body as text. No timeout is set here, so the HttpWebRequest
    ''' default applies. Exceptions from GetResponse, including WebException for error statuses,
    ''' propagate to the caller.
    ''' </summary>
    Public Shared Function UrlGet(url As String) As String
        Dim uRet As String = "False"
        Dim s As Stream = Nothing

        Dim Request As HttpWebRequest = Nothing
        Dim Response As HttpWebResponse = Nothing
        Request = CType(WebRequest.Create(url), HttpWebRequest)
        Response = CType(Request.GetResponse(), HttpWebResponse)
        s = Response.GetResponseStream()
        Try

            Using objReader As StreamReader = New StreamReader(s)
                uRet = objReader.ReadToEnd()
            End Using
        Finally
            ' Closes the response stream even if reading fails. On success the Using has already
            ' closed it through the reader, and the second Close has no further effect.
            s.Close()
        End Try
        Return uRet
    End Function


    ''Desc：post
    Public Shared Function Post(url As String, param As String) As String
        Dim requestStream As Stream = Nothing
        Dim httpResponse As HttpWebResponse = Nothing
        Dim responseStream As Stream = Nothing
        Dim reader As StreamReader = Nothing

        Try

            Dim httpRequest = TryCast(WebRequest.Create(url), HttpWebRequest)

            httpRequest.Method = WebRequestMethods.Http.Post
            httpRequest.ContentType = "application/json;charset=UTF-8"

            Dim requestData As Byte() = Encoding.UTF8.GetBytes(param)
            ' ContentLength is the byte count, not the character count. For example, a
            ' 10-character body containing one "é" encodes to 11 bytes.
            httpRequest.ContentLength = requestData.Length
            ' The 5000 ms limit bounds GetRequestStream and GetResponse. A slower server raises a
            ' WebException, which MyPost treats as a connection failure.
            httpRequest.Timeout = 5000

            requestStream = httpRequest.GetRequestStream()

            requestStream.Write(requestData, 0, requestData.Length)

            ' Closing the request stream finishes the body before GetResponse is called.
            requestStream.Close()

            ' GetResponse throws WebException for non-success HTTP statuses, so those statuses
            ' reach the Catch instead of returning an error body.
            httpResponse = TryCast(httpRequest.GetResponse(), HttpWebResponse)

            responseStream = httpResponse.GetResponseStream()
            reader = New StreamReader(responseStream, Encoding.UTF8)
            Dim resutl As String = reader.ReadToEnd()
            reader.Close()
            responseStream.Close()
            httpResponse.Close()

            Return resutl

        Catch ex As Exception

            ' Only streams that were actually opened get closed, since each stays Nothing until
            ' its step runs.
            If Not requestStream Is Nothing Then
                requestStream.Close()
            End If

            If Not reader Is Nothing Then
                reader.Close()
            End If

            If Not responseStream Is Nothing Then
                responseStream.Close()
            End If

            If Not httpResponse Is Nothing Then
                httpResponse.Close()
            End If
            ' Logs only the message, then rethrows so that MyPost can offer a retry or return
            ' "False".
            Log.Err(ex.Message)
            Throw ex

        End Try

    End Function

End Class
