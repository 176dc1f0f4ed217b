' Keeps a local working folder in step with an Alibaba Cloud OSS bucket and performs object
' operations on it: listing a user's keys, mirroring them locally as empty placeholder files and
' folders, removing local entries the listing lacks, and downloading, uploading, deleting,
' renaming and versioning objects. Every operation builds a fresh OssClient from the shared
' endpoint, key, secret, token and bucket fields, so whichever credentials were stored last apply
' to all later calls. The constructor sets the default local folder, enables Timer1, fetches
' credentials and then calls CheckVersion. Timer1 renews the credentials, and the shared-file
' token methods overwrite them and restart that timer.
Imports Aliyun
Imports Aliyun.OSS
Imports System.Linq
Imports VelnoMex.Utils
Imports System.IO
Imports System.Threading
Imports System.Windows.Forms
Imports System.Timers

Partial Public Class OSSControl



	''' <summary>
	''' 本地工作目录
	''' </summary>
	Public Shared ReadOnly Property LocalDirectory As String
		Get
			Return mLocalDirectory
		End Get
	End Property


	''' <summary>
	''' Builds the folder from the process's current working directory, not LocalDirectory, and
	''' creates it on each call if it is missing.
	''' </summary>
	Public Shared Function TempDirectory() As String
		Dim mTPath As String = Path.Combine(Environment.CurrentDirectory, "Teamwork_Temp")
		If Not Directory.Exists(mTPath) Then
			Directory.CreateDirectory(mTPath)
		End If
		Return mTPath
	End Function

	''' <summary>
	''' The interval is 59 minutes (1000 * 60 * 59 = 3,540,000 ms). The timer starts disabled and
	''' repeats once enabled. Elapsed runs on a thread-pool thread, so the credential refresh can
	''' overlap OSS calls made on other threads.
	''' </summary>
	Public Shared WithEvents Timer1 As Timers.Timer = New System.Timers.Timer(1000 * 60 * 59) With {.Enabled = False}

	Public Shared Sub Timer1_Tick() Handles Timer1.Elapsed
		InitTemporaryCredentials()
	End Sub


	''' <summary>
	''' 云控制
	''' </summary>
	''' <param name="_cloud">云文件面板控件</param>
	''' <remarks>本地工作目录</remarks>
	Public Sub New(Optional ByRef _cloud As CloudFilePane = Nothing)
		' In VB a Nothing string also equals "", so an unset folder gets the Documents default.
		' Because the field is Shared, a value set earlier survives later constructions.
		If mLocalDirectory = "" Then
			mLocalDirectory = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
		End If
		mCloudFilePane = _cloud
		Timer1.Enabled = True

		' Credentials are fetched immediately rather than after the first 59-minute tick, so OSS
		' calls made right after construction have a token.
		InitTemporaryCredentials()
		CheckVersion()
	End Sub

	''' <summary>
	''' Pages through every key under userName &amp; "/", at most 100 per request, passing
	''' NextMarker back in until IsTruncated is false. With onefloor the "/" delimiter is set, and
	''' only ObjectSummaries are gathered, so keys nested in deeper folders are not returned.
	''' </summary>
	Public Shared Function GetDirectoryFormOSS(userName As String, Optional onefloor As Boolean = False) As String()
		Dim client = New OssClient(endpoint, accessKeyId, accessKeySecret, securityToken)
		Dim objectListing As ObjectListing = Nothing
		Dim nextMarker As String = String.Empty
		Dim dires As String = ""
		Dim ListObjectsRequest As ListObjectsRequest
		Do
			ListObjectsRequest = New ListObjectsRequest(bucketName) With {
				.Prefix = userName & "/",
				.Marker = nextMarker,
				.MaxKeys = 100
			}
			If onefloor Then
				ListObjectsRequest.Delimiter = "/"
			Else

			End If
			objectListing = client.ListObjects(ListObjectsRequest)

			For Each it As OssObjectSummary In objectListing.ObjectSummaries
				dires &= it.Key & vbLf
			Next

			nextMarker = objectListing.NextMarker
		Loop While objectListing.IsTruncated
		If dires.Length = 0 Then Return New String() {}
		' Drops the trailing LF before splitting. For example "bob/a.txt" LF "bob/sub/" LF becomes
		' {"bob/a.txt", "bob/sub/"}.
		Return dires.Remove(dires.Count - 1, 1).Split(New Char() {Chr(10)})
	End Function

	''' <summary>
	''' Appending the separator stops prefix look-alikes from matching: with root "C:\Docs\", the
	''' path "C:\DocsOld\x" is rejected and "C:\Docs\x" is accepted. An empty base means the current
	''' directory, and the comparison ignores case.
	''' </summary>
	Private Shared Function IsInsideDirectory(basePath As String, fullPath As String) As Boolean
		Dim root As String = Path.GetFullPath(If(String.IsNullOrEmpty(basePath), ".", basePath))
		If Not root.EndsWith(Path.DirectorySeparatorChar.ToString()) Then
			root &= Path.DirectorySeparatorChar.ToString()
		End If
		Dim target As String = Path.GetFullPath(fullPath)
		Return target.StartsWith(root, StringComparison.OrdinalIgnoreCase)
	End Function

	''' <summary>
	''' Keys ending in "/" become folders, and all other keys become zero-length files, so this
	''' recreates structure only, not content. Files already present are left untouched. Keys that
	''' would resolve outside rootpath, such as "../x", are skipped.
	''' </summary>
	Public Shared Sub CreateDirectory(rootpath As String, ByRef dirs() As String)
		For i = 0 To dirs.Count - 1
			Dim td = Path.Combine(rootpath, dirs(i))
			If Not IsInsideDirectory(rootpath, td) Then
				Continue For
			End If
			If dirs(i).EndsWith("/") Then
				If Not Directory.Exists(td) Then
					Directory.CreateDirectory(td)
				End If
			Else
				If Not File.Exists(td) Then
					Dim finfo As New System.IO.FileInfo(td)
					If Not finfo.Directory.Exists Then
						finfo.Directory.Create()
					End If
					' File.Create returns an open stream, and it is disposed at once so the
					' placeholder is not left locked.
					File.Create(td).Dispose()
				End If
			End If

		Next
	End Sub

	''' <summary>
	''' Counts every local file and folder under profix at 1, with folders stored with a trailing
	''' "\". It then adds 1 for each listed key mapped under LocalDirectory. Entries still at 1 are
	''' deleted. For example, with LocalDirectory "C:\Docs", key "bob/a.txt" maps to
	''' "C:\Docs\bob\a.txt" and raises that entry to 2, so it is kept. Matching is case-sensitive.
	''' </summary>
	Public Shared Sub DeleteNoExistsDirectory(profix As String, ByRef dirs() As String)
		Dim t1() = Directory.GetFiles(profix, "*", SearchOption.AllDirectories)
		Dim t2() = Directory.GetDirectories(profix, "*", SearchOption.AllDirectories)
		Dim Dict As New Dictionary(Of String, Integer)
		For i = 0 To t1.Length - 1
			Dim S = t1(i).Replace("/", "\")
			Dict.Add(S, 1)

		Next
		For i = 0 To t2.Length - 1
			Dim S = (t2(i) & "\").Replace("/", "\")

			Dict.Add(S, 1)
		Next

		For i = 0 To dirs.Length - 1
			' Keys are joined to LocalDirectory, not profix, so matches happen only for local
			' paths that equal LocalDirectory plus a listed key.
			Dim S As String = Path.Combine(LocalDirectory, dirs(i)).Replace("/", "\")
			If Dict.ContainsKey(S) Then
				Dict(S) += 1
			End If
		Next

		For Each s In Dict.Keys
			If Dict(s) = 1 Then
				' Directory.Delete is not recursive. A folder that still holds files throws
				' IOException, which is swallowed, so such folders stay.
				If s.EndsWith("\") Then
					If Directory.Exists(s.Substring(0, s.Length - 1)) Then
						Try
							Directory.Delete(s.Substring(0, s.Length - 1))
						Catch ex As IOException
						End Try
					End If
				Else
					If File.Exists(s) Then
						File.Delete(s)
					End If
				End If
			End If
		Next
	End Sub


	''' <summary>
	''' When no path is given, the target is LocalDirectory plus the key, and a key resolving
	''' outside it makes the call return silently. An explicit localPath is used as given. Its
	''' parent folder must already exist, because FileMode.Create does not create folders.
	''' </summary>
	Public Shared Sub GetObject(objectName As String, Optional localPath As String = Nothing)

		If localPath Is Nothing Then
			localPath = Path.Combine(LocalDirectory, objectName)
			If Not IsInsideDirectory(LocalDirectory, localPath) Then Exit Sub
		End If
		Try
			Dim client = New OssClient(endpoint, accessKeyId, accessKeySecret, securityToken)
			Dim GetObjectResult = client.GetObject(bucketName, objectName)
			Using requestStream = GetObjectResult.Content
				Using fs = File.Open(localPath, FileMode.Create)
					Dim len = 4096
					Dim bytes(len - 1) As Byte
					' Read returns 0 at the end of the stream. That last pass writes nothing and
					' ends the loop.
					Do While len <> 0
						len = requestStream.Read(bytes, 0, len)
						fs.Write(bytes, 0, len)
					Loop
				End Using
			End Using
			' The timestamp is set after both streams are closed, so the local file shows the
			' object's server LastModified time.
			Dim tfinfo As New FileInfo(localPath)
			tfinfo.LastWriteTimeUtc = GetObjectResult.Metadata.LastModified
		Catch ex As System.Exception
			Throw
		End Try
	End Sub


	''' <summary>
	''' Unlike GetObject, failures here are reported in a message box and not thrown.
	''' </summary>
	Public Shared Sub GetVersionObject(objectName As String, versionID As String, savePath As String)
		If savePath Is Nothing Then
			CommHelper.MSGTT("获取版本文件是未选择保存路径", MsgBoxStyle.OkOnly, "协作助手")
			Exit Sub
		End If
		Try
			Dim client = New OssClient(endpoint, accessKeyId, accessKeySecret, securityToken)
			'客户端向OSS发起下载数据的请求。
			Dim Getrequest As New GetObjectRequest(bucketName, objectName) With {
				.VersionId = versionID
			}
			Dim result = client.GetObject(Getrequest)

			Using requestStream = result.Content
				Using fs = File.Open(savePath, FileMode.Create)
					Dim len = 4096
					Dim bytes(len - 1) As Byte
					Do While len <> 0
						len = requestStream.Read(bytes, 0, len)
						fs.Write(bytes, 0, len)
					Loop
				End Using
			End Using
			Dim tfinfo As New FileInfo(savePath)
			tfinfo.LastWriteTimeUtc = result.Metadata.LastModified
		Catch ex As System.Exception
			CommHelper.MSGTT("获取版本文件失败" & ex.Message, MsgBoxStyle.OkOnly, "协作助手")
		End Try
	End Sub

	Public Shared Sub VersionObjectToLatVersion(objectName As String, versionID As String)
		Try
			Dim client As OssClient = New OssClient(endpoint, accessKeyId, accessKeySecret, securityToken)
			' Copying the chosen version onto its own key makes that content the newest version,
			' while the older versions remain listed.
			Dim req0 As CopyObjectRequest = New CopyObjectRequest(bucketName, objectName, bucketName, objectName) With {
				.SourceVersionId = versionID
			}
			client.CopyObject(req0)
		Catch ex As System.Exception
			CommHelper.MSGTT("版本文件设置为最新失败" & ex.Message, MsgBoxStyle.OkOnly, "协作助手")
		End Try

	End Sub


	''' <summary>
	''' 获取对象的Meta
	''' </summary>
	''' <param name="objectName">对象名称</param>
	Public Shared Function GetObjectMeta(objectName As String) As ObjectMetadata
		Dim client = New OssClient(endpoint, accessKeyId, accessKeySecret, securityToken)
		Return client.GetObjectMetadata(bucketName, objectName)
	End Function

	Public Shared Sub UpdataObject(objectName As String, Optional localObjectName As String = Nothing)
		If localObjectName Is Nothing Then
			' Errors from PutObject propagate to the caller.
			localObjectName = Path.Combine(LocalDirectory, objectName)
		End If
		Dim client = New OssClient(endpoint, accessKeyId, accessKeySecret, securityToken)
		client.PutObject(bucketName, objectName, localObjectName)
	End Sub

	''' <summary>
	''' 删除文件或文件夹
	''' </summary>
	''' <param name="objectName">对象名</param>
	Public Shared Sub DeleteObject(objectName As String)

		Dim client = New OssClient(endpoint, accessKeyId, accessKeySecret, securityToken)
		If client.DoesObjectExist(bucketName, objectName) Then
			client.DeleteObject(bucketName, objectName)
		End If
	End Sub

	''' <summary>
	''' 批量删除文件
	''' </summary>
	''' <param name="keys">所要删除的文件列表或文件夹列表</param>
	Public Shared Sub DeleteObjects(ByRef keys As List(Of String))
		Dim client = New OssClient(endpoint, accessKeyId, accessKeySecret, securityToken)
		' 不返回删除结果
		Dim quiet As Boolean = True
		Dim request As DeleteObjectsRequest = New DeleteObjectsRequest(bucketName, keys, quiet)
		client.DeleteObjects(request)
	End Sub

	''' <summary>
	''' 重命名文件
	''' </summary>
	''' <param name="sourceObjectName">原文件名</param>
	''' <param name="targetObjectName">目标文件名</param>
	Public Shared Sub ReNameObject(sourceObjectName As String, targetObjectName As String)
		Dim client = New OssClient(endpoint, accessKeyId, accessKeySecret, securityToken)
		' The local file at LocalDirectory plus the target key must exist for the upload. The copy
		' that follows then overwrites the target with the source object's content, and the source
		' is deleted last.
		client.PutObject(BucketName, targetObjectName, IO.Path.Combine(LocalDirectory, targetObjectName))
		Dim req As CopyObjectRequest = New CopyObjectRequest(BucketName, sourceObjectName, BucketName, targetObjectName)
		' 不覆盖源数据的自定义元数据
		req.NewObjectMetadata = Nothing
		client.CopyObject(req)
		' 删除复制源数据(oldObject)
		client.DeleteObject(BucketName, sourceObjectName)
	End Sub


	''' <summary>
	''' 文件是否存在
	''' </summary>
	''' <param name="objectName">对象名称</param>
	Public Shared Function DoseObjectExits(objectName As String) As Boolean
		Dim client As OssClient = New OssClient(endpoint, accessKeyId, accessKeySecret, securityToken)
		' Backslashes become "/" so Windows-style relative paths can be passed as keys.
		Return client.DoesObjectExist(bucketName, objectName.Replace("\", "/"))
	End Function


	Public Shared Sub CreateFolder(folderName As String)
		Dim client As OssClient = New OssClient(endpoint, accessKeyId, accessKeySecret, securityToken)
		Using content As MemoryStream = New MemoryStream()
			' Writes a zero-byte object under the key exactly as given, so the caller supplies any
			' trailing "/".
			client.PutObject(BucketName, folderName, content)
		End Using
	End Sub

	Public Shared Sub DeleteFolder(folderName As String)
		Dim client As OssClient = New OssClient(endpoint, accessKeyId, accessKeySecret, securityToken)
		If client.DoesObjectExist(BucketName, folderName) Then
			client.DeleteObject(BucketName, folderName)
		End If
	End Sub


	Public Shared Function GetObjectVersionList(objectName As String) As IEnumerable(Of ObjectVersionSummary)
		objectName = objectName.Replace("\", "/")
		Dim client As OssClient = New OssClient(endpoint, accessKeyId, accessKeySecret, securityToken)
		Dim listVersionRequest As ListObjectVersionsRequest = New ListObjectVersionsRequest(bucketName) With {
			.KeyMarker = String.Empty,
			.VersionIdMarker = String.Empty,
			.Prefix = objectName
		}

		Dim versionList As ObjectVersionList = client.ListObjectVersions(listVersionRequest)
		' The prefix also matches longer keys, so "a.txt" would also return versions of
		' "a.txt.bak". The filter keeps exact matches only. A single request is made, so only
		' versions in the first result page are considered.
		Return versionList.ObjectVersionSummaries.Where(Function(v) v.Key = objectName)
	End Function

	Public Shared Function GetSharedFileAccessToken(fileName As String) As Integer
		' The server reply is split on commas into key id, secret, token and a fourth field. That
		' field is converted to Integer on return. Fewer than four fields, or a non-numeric fourth
		' field, throws. The new credentials replace the shared ones for every later call.
		Dim keys = ServerHelp.GetSharedFileAccessToken(fileName).Split(",")
		accessKeyId = keys(0)
		accessKeySecret = keys(1)
		securityToken = keys(2)
		' Restarting the timer pushes the next automatic refresh a full 59 minutes ahead, so these
		' credentials are not replaced sooner.
		Timer1.Stop()
		Timer1.Start()
		Return keys(3)
	End Function

	Public Shared Function GetSharedFileRangeAccessToken(fileName As String) As Integer
		Dim keys = ServerHelp.GetSharedFileRangeAccessToken(fileName).Split(",")
		accessKeyId = keys(0)
		accessKeySecret = keys(1)
		securityToken = keys(2)
		Timer1.Stop()
		Timer1.Start()
		Return keys(3)
	End Function


	Public Shared Function GetSharedFile(fileName As String, localPath As String) As Integer
		' Uses the range token, then downloads to the explicit localPath, so GetObject's
		' containment check is not applied. The token's fourth field is returned.
		Dim accessResult = GetSharedFileRangeAccessToken(fileName)

		GetObject(fileName, localPath)
		Return accessResult
	End Function
End Class
