' Keeps a local folder tree in step with per-user objects in an OSS bucket and wraps single-object
' download, upload, copy, delete and version calls. Every call builds a fresh OssClient from the
' shared credential fields, which InitTemporaryCredentials fills from the server and a timer
' refreshes. Constructing an instance sets the local root, fetches credentials and runs
' CheckVersion's one-time migration, in that order. InitCloudFilePane then runs RefreshDirectory
' on a background thread, which lists the user's keys, deletes local entries with no key and
' creates missing ones. Finally the attached pane is told to redraw.
Imports Aliyun.OSS
Imports System.IO
Imports System.Threading

Public Class OSSControl
    ''' <summary>
    ''' Set once by the constructor to the user's Documents folder and shared by every instance; all
    ''' object keys are mapped to local paths beneath it.
    ''' </summary>
    Private Shared mLocalDirectory As String = ""
    ''' <summary>
    ''' Holds the key list from the last RefreshDirectory call, one key per element, with folder
    ''' keys ending in "/".
    ''' </summary>
    Public Shared CloudDirectory() As String '用于控件显示的目录结构
    ''' <summary>
    ''' 基础的临时文件夹，用于工作簿另存为
    ''' </summary>
    ''' <returns></returns>
    Public Shared ReadOnly Property LocalDirectory() As String
        Get
            Return mLocalDirectory
        End Get
    End Property
    ''' <summary>
    ''' Builds the folder under the process's current working directory, not under LocalDirectory,
    ''' and creates it on first use, so the returned path always exists.
    ''' </summary>
    Public Shared Function TempDirectory() As String
        Dim path As String = IO.Path.Combine(Environment.CurrentDirectory, "Teamwork_Temp")
        If IO.Directory.Exists(path) = False Then IO.Directory.CreateDirectory(path)
        Return path
    End Function
    Public Shared bucketName As String = "ffcellteamwork"
    Public Shared endpoint As String = "oss-cn-hangzhou.aliyuncs.com"
    Public Shared accessKeyId As String = ""
    Public Shared accessKeySecret As String = ""
    Public Shared securityToken As String = ""
    ''' <summary>
    ''' Per instance, unlike the other fields; Thread_Init posts to it, so InitCloudFilePane needs
    ''' an instance built with a pane.
    ''' </summary>
    Dim mCloudFilePane As CloudFilePane
    Public Shared mInitThread As System.Threading.Thread
    ''' <summary>
    ''' The interval is 3,540,000 ms, that is 59 minutes; each credential fetch stops and restarts
    ''' it, so the next refresh is counted from the latest fetch.
    ''' </summary>
    Public Shared WithEvents Timer1 As New System.Timers.Timer(3540000) With {.Enabled = False}
    Public Shared Sub Timer1_Tick() Handles Timer1.Elapsed
        InitTemporaryCredentials()
    End Sub
    ''' <summary>
    ''' Upper bound checked by LocalDirectoryUpdateToCloud before it uploads any file.
    ''' </summary>
    Public Const MaxFileCount As Integer = 10
    Public Sub New(Optional ByRef _cloud As CloudFilePane = Nothing)
        If mLocalDirectory = "" Then
            '设置工作目录
            mLocalDirectory = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
        End If
        mCloudFilePane = _cloud


        Timer1.Enabled = True
        ' Credentials must be in place before CheckVersion, which is the first call here to talk
        ' to the bucket.
        InitTemporaryCredentials()

        Call CheckVersion()
    End Sub
    Public Sub InitCloudFilePane()
        On Error Resume Next
        ' A background thread does not keep the process alive, and the listing and file work stay
        ' off the caller's thread.
        Dim ts = New ThreadStart(AddressOf Thread_Init)
        mInitThread = New Thread(ts)
        mInitThread.IsBackground = True
        mInitThread.Start()
    End Sub
    Private Sub Thread_Init()
        On Error Resume Next


        Call RefreshDirectory()

        Dim path As String = IO.Path.Combine(mLocalDirectory, ServerHelp.GetuserName())
        ' Post hands the update to the pane's synchronization context, so ListUpdate_first runs on
        ' that context's thread, not on this worker.
        mCloudFilePane.m_SyncContext.Post(AddressOf mCloudFilePane.ListUpdate_first, path) '只显示前一层文件夹
    End Sub
    ''' <summary>
    ''' With On Error Resume Next, a failure in one step moves on to the next. For example, on first
    ''' run the user's local folder may not exist, so DeleteNoExistsDirectory throws, yet
    ''' CreateDirectory still builds the tree.
    ''' </summary>
    Public Shared Sub RefreshDirectory(Optional dirpath As String = Nothing)
        On Error Resume Next


        If dirpath Is Nothing Then
            dirpath = ServerHelp.GetuserName()
        End If
        CloudDirectory = GetDirectoryFormOSS(dirpath, False)
        ' Keys start with the user name, so combining them with LocalDirectory gives the same
        ' paths that are enumerated under LocalDirectory plus the user name.
        DeleteNoExistsDirectory(IO.Path.Combine(LocalDirectory, dirpath), CloudDirectory)
        CreateDirectory(mLocalDirectory, CloudDirectory)
        GC.Collect()
    End Sub


    ''' <summary>
    ''' 获取用户目录下的文件目录，可以设置仅仅是第一层文件夹
    ''' </summary>
    ''' <param name="userName"></param>
    ''' <returns></returns>
    Shared Function GetDirectoryFormOSS(userName As String, Optional onefloor As Boolean = False) As String()
        ' Lists keys 100 per request under the prefix name plus "/". NextMarker is fed back while
        ' IsTruncated is set. Keys are joined with line feeds, the trailing feed is cut and the
        ' text is split back into an array.
        Dim client As New OssClient(endpoint, accessKeyId, accessKeySecret, securityToken)
        Dim strDir As String = ""
        Dim result As ObjectListing = Nothing
        Dim nextMarker = String.Empty
        Dim req As ListObjectsRequest
        Do
            req = New ListObjectsRequest(bucketName) With {
                .Prefix = userName & "/",
                .Marker = nextMarker,
                .MaxKeys = 100
            }
            If onefloor Then
                ' Only ObjectSummaries is read, so with this delimiter the subfolders that OSS
                ' reports as common prefixes are left out, and only keys directly under the prefix
                ' come back.
                req.Delimiter = "/"
            Else
            End If

            result = client.ListObjects(req)

            For Each summary In result.ObjectSummaries
                strDir &= summary.Key & vbLf
            Next

            nextMarker = result.NextMarker
        Loop While result.IsTruncated
        Return strDir.Remove(strDir.Count - 1, 1).Split(CChar(vbLf))
    End Function

    ''' <summary>
    '''根据传入的目录名称列表，在本地创建文件夹结构
    ''' </summary>
    ''' <param name="dirs"></param>
    Public Shared Sub CreateDirectory(rootpath As String, ByRef dirs() As String)
        ' A key ending in "/" becomes a folder. Any other key becomes an empty placeholder file,
        ' made only when no file exists at that path, so downloaded content is never overwritten
        ' here.
        For i = 0 To dirs.Count - 1
            '创建文件夹
            Dim path = IO.Path.Combine(rootpath, dirs(i))
            ' Skips any key whose combined path resolves outside rootpath, for example one holding
            ' "../".
            If Not IsUnderFolder(rootpath, path) Then Continue For
            If dirs(i).EndsWith("/") Then '文件夹判定要以/结束
                If Not IO.Directory.Exists(path) Then
                    IO.Directory.CreateDirectory(path)
                End If
            Else
                '不存在文件就创建
                If Not IO.File.Exists(path) Then
                    Dim fileinfo As New FileInfo(path) '文件
                    If Not fileinfo.Directory.Exists Then
                        fileinfo.Directory.Create() '不存在文件夹就创建
                    End If
                    IO.File.Create(path).Dispose() '创建文件
                End If
            End If

        Next
    End Sub
    ''' <summary>
    ''' Compares full paths after adding a trailing separator to the root, so with root "C:\Docs" a
    ''' path in "C:\Docs2" fails the test. An empty rootpath means the current directory.
    ''' </summary>
    Private Shared Function IsUnderFolder(rootpath As String, path As String) As Boolean
        Dim root As String = IO.Path.GetFullPath(If(String.IsNullOrEmpty(rootpath), ".", rootpath))
        If Not root.EndsWith(IO.Path.DirectorySeparatorChar) Then root &= IO.Path.DirectorySeparatorChar
        Return IO.Path.GetFullPath(path).StartsWith(root, StringComparison.OrdinalIgnoreCase)
    End Function
    ''' <summary>
    ''' Deletes every local file or folder under profix that no key in dirs maps to. Each local
    ''' entry starts with count 1 and each matching key raises it, so entries still at 1 are
    ''' removed.
    ''' </summary>
    Public Shared Sub DeleteNoExistsDirectory(profix As String, ByRef dirs() As String)
        Dim filenames() As String = IO.Directory.GetFiles(profix, "*", IO.SearchOption.AllDirectories)
        Dim dirname() As String = IO.Directory.GetDirectories(profix, "*", IO.SearchOption.AllDirectories)
        Dim dict As New Dictionary(Of String, Integer)
        For i = 0 To filenames.Length - 1
            Dim s = filenames(i).Replace("/", "\")
            dict.Add(s, 1)
        Next
        For i = 0 To dirname.Length - 1
            Dim s = (dirname(i) & "\").Replace("/", "\")
            dict.Add(s, 1)
        Next
        For i = 0 To dirs.Length - 1
            ' Matching uses the dictionary's default comparer, so a key that differs from the
            ' local path only in letter case counts as not read.
            Dim s As String = IO.Path.Combine(LocalDirectory, dirs(i)).Replace("/", "\")
            If dict.ContainsKey(s) Then dict(s) += 1 '阅读到的目录+1，之后删除没有阅读的
        Next
        For Each t In dict.Keys
            If dict(t) = 1 Then
                '没有被阅读的文件夹/文件，删除
                If t.EndsWith("\") Then
                    ' Directory.Delete without recursion throws if the folder still holds entries;
                    ' such a folder is skipped.
                    If IO.Directory.Exists(t.Substring(0, t.Length - 1)) Then
                        Try
                            IO.Directory.Delete(t.Substring(0, t.Length - 1))
                        Catch ex As IOException
                        End Try
                    End If
                Else
                    If IO.File.Exists(t) Then
                        IO.File.Delete(t)
                    End If
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' 下载OSS的单个文件
    ''' </summary>
    ''' <param name="objectName">对象名字</param>
    ''' <param name="localpath">本地路径</param>
    Public Shared Sub GetObject(objectName As String, Optional localPath As String = Nothing)
        Try
            If IsNothing(localPath) Then
                ' The escape check applies only to this derived path; a caller-supplied localPath
                ' is written as given.
                localPath = IO.Path.Combine(LocalDirectory, objectName)
                If Not IsUnderFolder(LocalDirectory, localPath) Then Exit Sub
            End If

            Dim client As New OssClient(endpoint, accessKeyId, accessKeySecret, securityToken)
            Dim ossObject = client.GetObject(bucketName, objectName)
            Using requestStream = ossObject.Content
                ' FileMode.Create truncates an existing file, so a placeholder made by
                ' CreateDirectory is replaced with the downloaded content.
                Using fs = File.Open(localPath, FileMode.Create)
                    Dim buf(4095) As Byte
                    Dim bytesRead = 4096
                    Do While (bytesRead <> 0)
                        bytesRead = requestStream.Read(buf, 0, bytesRead)
                        fs.Write(buf, 0, bytesRead)
                    Loop
                End Using
            End Using
            Dim fileinfo As New FileInfo(localPath)
            ' Stamping the object's LastModified time keeps LocalDirectoryUpdateToCloud from
            ' seeing an unchanged download as newer and uploading it again.
            fileinfo.LastWriteTimeUtc = ossObject.Metadata.LastModified
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' 获取对象的版本文件
    ''' </summary>
    ''' <param name="objectName">对象全名</param>
    ''' <param name="versionID">版本ID</param>
    ''' <param name="savePath">保存的路径</param>
    Public Shared Sub GetVersionObject(objectName As String, versionID As String, savePath As String)
        ' Unlike GetObject, failures here are shown in a message box and not thrown, so callers
        ' cannot tell success from failure.
        If savePath Is Nothing Then
            Utils.CommHelper.MSGTT("获取版本文件是未选择保存路径", MsgBoxStyle.OkOnly, "数据助手")
            Exit Sub
        End If
        Try
            Dim client As New OssClient(endpoint, accessKeyId, accessKeySecret, securityToken)
            Dim reqVer = New GetObjectRequest(bucketName, objectName) With {
                .VersionId = versionID
            }
            Dim ossObject = client.GetObject(reqVer)
            Using requestStream = ossObject.Content
                Using fs = File.Open(savePath, FileMode.Create)
                    Dim buf(4095) As Byte
                    Dim bytesRead = 4096
                    Do While (bytesRead <> 0)
                        bytesRead = requestStream.Read(buf, 0, bytesRead)
                        fs.Write(buf, 0, bytesRead)
                    Loop
                End Using
            End Using
            Dim fileinfo As New FileInfo(savePath)
            fileinfo.LastWriteTimeUtc = ossObject.Metadata.LastModified
        Catch ex As Exception
            Utils.CommHelper.MSGTT("获取版本文件失败" & ex.Message, MsgBoxStyle.OkOnly, "数据助手")
        End Try
    End Sub

    ''' <summary>
    ''' 设置OSS版本文件为最新版本
    ''' </summary>
    ''' <param name="objectName">文件全称</param>
    ''' <param name="versionID">版本号，必要</param>
    Public Shared Sub VersionObjectToLatVersion(objectName As String, versionID As String)
        Try
            Dim client As New OssClient(endpoint, accessKeyId, accessKeySecret, securityToken)
            ' Copying the object onto its own key from the given SourceVersionId writes that old
            ' version's content as a new, latest version.
            Dim req = New CopyObjectRequest(bucketName, objectName, bucketName, objectName) With {.SourceVersionId = versionID}
            client.CopyObject(req)
        Catch ex As Exception
            Utils.CommHelper.MSGTT("版本文件设置为最新失败" & ex.Message, MsgBoxStyle.OkOnly, "数据助手")
        End Try
    End Sub

    Public Shared Function GetObjectMeta(objectName As String) As ObjectMetadata
        Dim client As New OssClient(endpoint, accessKeyId, accessKeySecret, securityToken)
        Return client.GetObjectMetadata(bucketName, objectName)
    End Function
    ''' <summary>
    ''' 更新对象，
    ''' 未指定本地文件时使用LocalDirectory下的同名文件
    ''' </summary>
    ''' <param name="objectName"></param>
    Public Shared Sub UpdataObject(objectName As String, Optional localObjectName As String = Nothing)
        If IsNothing(localObjectName) Then
            localObjectName = IO.Path.Combine(LocalDirectory, objectName)
        End If
        Dim client As New OssClient(endpoint, accessKeyId, accessKeySecret, securityToken)
        ' The third argument is a file path, so the local file is read and uploaded under
        ' objectName, replacing any current object.
        client.PutObject(bucketName, objectName, localObjectName)
    End Sub
    ''' <summary>
    ''' 删除指定文件
    ''' </summary>
    ''' <param name="objectName">要删除的对象名字</param>
    Public Shared Sub DeleteObject(objectName As String)
        Dim client As New OssClient(endpoint, accessKeyId, accessKeySecret, securityToken)
        If client.DoesObjectExist(bucketName, objectName) Then
            client.DeleteObject(bucketName, objectName)
        End If
    End Sub
    ''' <summary>
    ''' 删除多个object，注意全路径至少要包含一个目录
    ''' </summary>
    ''' <param name="keys"></param>
    Public Shared Sub DeleteObjects(ByRef keys As List(Of String))
        Dim client As New OssClient(endpoint, accessKeyId, accessKeySecret, securityToken)
        Dim quiet As Boolean = True

        ' Quiet mode asks OSS to report only the keys that failed to delete.
        Dim request = New DeleteObjectsRequest(bucketName, keys, quiet)
        client.DeleteObjects(request)
    End Sub
    ''' <summary>
    ''' 重命名对象，新建对象并拷贝属性和元数据，再删除旧对象
    ''' </summary>
    ''' <param name="sourceObjectName">原文件名</param>
    ''' <param name="targetObjectName">目标名</param>
    Public Shared Sub ReNameObject(sourceObjectName As String, targetObjectName As String)
        Dim client As New OssClient(endpoint, accessKeyId, accessKeySecret, securityToken)

        ' Uploads the local file for the target name first, then copies the source object onto the
        ' target key, then deletes the source key.
        client.PutObject(bucketName, targetObjectName, IO.Path.Combine(LocalDirectory, targetObjectName))
        Dim metadata As ObjectMetadata = Nothing
        Dim req = New CopyObjectRequest(bucketName, sourceObjectName, bucketName, targetObjectName) With {
                .NewObjectMetadata = metadata
            }
        client.CopyObject(req)
        client.DeleteObject(bucketName, sourceObjectName)
    End Sub
    ''' <summary>
    ''' 判定是否存在对象
    ''' </summary>
    ''' <param name="objectName"></param>
    ''' <returns></returns>
    Public Shared Function DoseObjectExits(objectName As String) As Boolean
        Dim client As New OssClient(endpoint, accessKeyId, accessKeySecret, securityToken)
        ' Backslashes are turned into slashes first, so a Windows-style relative path can be
        ' passed.
        Return client.DoesObjectExist(bucketName, objectName.Replace("\", "/"))
    End Function
    ''' <summary>
    ''' 创建目录，传入目录名
    ''' </summary>
    ''' <param name="folderName"></param>
    Public Shared Sub CreateFolder(folderName As String)
        Dim client As New OssClient(endpoint, accessKeyId, accessKeySecret, securityToken)
        Using requestStream As New MemoryStream
            ' Writes a zero-byte object; callers pass names ending in "/" for folders, which is
            ' what CreateDirectory treats as a folder.
            client.PutObject(bucketName, folderName, requestStream)
        End Using
    End Sub
    ''' <summary>
    ''' 删除目录，传入目录名
    ''' </summary>
    ''' <param name="folderName"></param>
    Public Shared Sub DeleteFolder(folderName As String)
        Dim client As New OssClient(endpoint, accessKeyId, accessKeySecret, securityToken)
        If client.DoesObjectExist(bucketName, folderName) Then
            client.DeleteObject(bucketName, folderName)
        End If
    End Sub

    Public Shared Function GetObjectVersionList(objectName As String) As IEnumerable(Of ObjectVersionSummary)
        objectName = objectName.Replace("\", "/") '版本文件不支持\
        Dim client As New OssClient(endpoint, accessKeyId, accessKeySecret, securityToken)
        Dim req = New ListObjectVersionsRequest(bucketName) With {
            .KeyMarker = String.Empty,
            .VersionIdMarker = String.Empty,
            .Prefix = objectName
        }

        Dim list = client.ListObjectVersions(req)
        ' A prefix listing also returns longer keys, such as "u/a.xlsx.bak" for "u/a.xlsx", so
        ' only exact key matches are kept.
        Return list.ObjectVersionSummaries.Where(Function(v) v.Key = objectName)
    End Function
    ''' <summary>
    ''' 把本地文件夹更新到云端
    ''' </summary>
    Public Shared Function LocalDirectoryUpdateToCloud() As String
        ' Walks the user's cloud folder breadth-first. Subfolders are uploaded at once as empty
        ' "/" objects, while changed files are queued. The queue is uploaded only if the count
        ' stays within MaxFileCount. With On Error Resume Next, a failing statement is skipped and
        ' the walk goes on.
        On Error Resume Next

        Dim client As New OssClient(endpoint, accessKeyId, accessKeySecret, securityToken)
        Dim rootInfo As New DirectoryInfo(IO.Path.Combine(LocalDirectory, ServerHelp.GetuserName(), "云端文件夹"))
        '从本地到OSS
        Dim dirs As New Queue(Of DirectoryInfo)
        Dim files As New Queue(Of FileInfo)

        Dim filecount As Integer = 0 '如果文件数量超过MaxFileCount就不更新
        dirs.Enqueue(rootInfo)

        While dirs.Count > 0
            Dim dir As DirectoryInfo = dirs.Dequeue
            Dim dirArray() As DirectoryInfo = dir.GetDirectories()
            For Each d In dirArray
                dirs.Enqueue(d)
                '先直接更新，但是不加入到files，不触发事件
                Using requestStream As New MemoryStream
                    client.PutObject(bucketName, d.FullName.Remove(0, LocalDirectory.Length + 1).Replace("\", "/") & "/", requestStream)
                End Using
            Next
            Dim fileArray() As FileInfo = dir.GetFiles()
            For Each fi In fileArray
                ' Empty files are skipped, and so are the files named with a leading "~$".
                If fi.Length > 0 Then
                    If fi.Name.StartsWith("~$") Then
                        '跳过office软件打开的.
                        Continue For
                    End If
                    Dim objName = fi.FullName.Remove(0, LocalDirectory.Length + 1).Replace("\", "/")
                    '只统计云端文件夹里文件，自动生成文件夹下的文件忽视
                    If objName.StartsWith(ServerHelp.GetuserName() & "/收件夹") Or objName.StartsWith(ServerHelp.GetuserName() & "/协同文件夹") Then
                    Else
                        filecount += 1
                    End If

                    If client.DoesObjectExist(bucketName, fi.FullName.Remove(0, LocalDirectory.Length + 1).Replace("\", "/")) Then
                        ' A file is queued when no object exists or when its local UTC write time
                        ' is later than the object's LastModified.
                        If fi.LastWriteTimeUtc > client.GetObjectMetadata(bucketName, fi.FullName.Remove(0, LocalDirectory.Length + 1).Replace("\", "/")).LastModified Then
                            files.Enqueue(fi)
                        End If
                    Else
                        files.Enqueue(fi)
                    End If
                End If
            Next
        End While
        ' This returns before any file upload, but the folder objects created during the walk stay
        ' in the bucket.
        If filecount > MaxFileCount Then
            Return "文件数量超过最大限制" & MaxFileCount.ToString & "个"
        End If
        While files.Count > 0
            '上传文件
            Dim f As FileInfo = files.Dequeue
            client.PutObject(bucketName, f.FullName.Remove(0, LocalDirectory.Length + 1).Replace("\", "/"), f.FullName)
        End While
        Return "OK"
    End Function

    Public Shared Sub InitTemporaryCredentials()
        On Error Resume Next
        Dim ids(3) As String
        ' The server reply is read as comma-separated fields: key id, secret, then token.
        ids = ServerHelp.GetOSSToken(Nothing, Nothing).ToString.Split(CChar(","))
        accessKeyId = ids(0)
        accessKeySecret = ids(1)
        securityToken = ids(2)
        Timer1.Stop()
        Timer1.Start()
    End Sub
    ''' <summary>
    ''' 获取临时授权
    ''' </summary>
    ''' <returns>剩余可使用次数</returns>
    Public Shared Function GetSharedFileAccessToken(fileName As String) As Integer
        Dim ids(4) As String
        ids = ServerHelp.GetSharedFileAccessToken(fileName).ToString.Split(CChar(","))
        accessKeyId = ids(0)
        accessKeySecret = ids(1)
        securityToken = ids(2)
        Timer1.Stop()
        Timer1.Start()
        ' The fourth field, parsed as an integer, is returned. The three credential fields are
        ' overwritten for the whole class, so later calls from any method use these new
        ' credentials until the next refresh.
        Return CInt(ids(3))
    End Function
    Public Shared Function GetSharedFileRangeAccessToken(fileName As String) As Integer
        '获取下载的范围
        Dim ids(4) As String
        ids = ServerHelp.GetSharedFileRangeAccessToken(fileName).ToString.Split(CChar(","))
        accessKeyId = ids(0)
        accessKeySecret = ids(1)
        securityToken = ids(2)
        Timer1.Stop()
        Timer1.Start()
        Return CInt(ids(3))
    End Function

    Public Shared Function GetSharedFile(fileName As String, localPath As String) As Integer
        ' The range credentials must be set before the download, since GetObject builds its client
        ' from the shared fields.
        Dim rt = GetSharedFileRangeAccessToken(fileName)
        GetObject(fileName, localPath)
        Return rt
    End Function

    ''' <summary>
    ''' 检查授权版本
    ''' </summary>
    ''' <returns></returns>
    Public Shared Function CheckVersion() As Boolean
        ' Runs once per user. The marker object's presence means migration is done; otherwise
        ' every key outside 收件夹/, 协同文件夹/ and 云端文件夹/ is copied into 云端文件夹/, and then the marker is
        ' written.
        On Error Resume Next
        Dim client As New OssClient(endpoint, accessKeyId, accessKeySecret, securityToken)
        If client.DoesObjectExist(bucketName, ServerHelp.GetuserName() & "/ffcellteamworkVersion.1.0.0") Then
            Return True '是最新版本
        End If
        '检查是否存在云端文件夹
        If Not client.DoesObjectExist(bucketName, ServerHelp.GetuserName() & "/云端文件夹/") Then
            CreateFolder(ServerHelp.GetuserName() & "/云端文件夹/")
        End If

        Dim result() As String = GetDirectoryFormOSS(ServerHelp.GetuserName())
        For i = 0 To result.Length - 1
            ' Strips "user/" from the key; for example "u/report.xlsx" gives "report.xlsx", and
            ' the user folder key "u/" gives an empty string, which is skipped.
            Dim s As String = result(i).Remove(0, ServerHelp.GetuserName().Length + 1)
            If s.Length > 0 Then
                If s.StartsWith("收件夹/") Or s.StartsWith("协同文件夹/") Or s.StartsWith("云端文件夹/") Then
                    '不管理这几个文件夹
                Else
                    Dim newKey As String = ServerHelp.GetuserName & "/云端文件夹/" & s
                    Dim req = New CopyObjectRequest(bucketName, result(i), bucketName, newKey)
                    ' Copies without deleting, so the source key stays in place beside the new one
                    ' under 云端文件夹/.
                    client.CopyObject(req)
                End If
            End If
        Next
        ' Written through CreateFolder as a zero-byte object, without a trailing "/", so later
        ' calls return at the first check.
        CreateFolder(ServerHelp.GetuserName() & "/ffcellteamworkVersion.1.0.0")
        Return True
    End Function
End Class
