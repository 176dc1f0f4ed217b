' Stand-in for Aliyun.OSS.OssClient (object storage). No OSS server can be had here, so a versioned
' bucket lives in a local folder: <root>\<endpoint host>\<bucket>\<sha1 of key>\ holding "key" (the key's
' text) and one file per version (name = version id, rising). root = %ALIYUN_OSS_ROOT% or %TEMP%\AliyunOSS.
' LastModified is UTC (GMT), as the service gives it.
Imports System.IO
Imports System.Security.Cryptography
Imports System.Text

Namespace Aliyun.OSS

    Public Class OssClient
        Private ReadOnly _endpoint As String
        Private Shared _lastVersion As Long

        ''' <summary>
        ''' Both access keys, and the security token of the other constructor, are ignored and no
        ''' request is signed; the real client authenticates every call with them.
        ''' </summary>
        Public Sub New(endpoint As String, accessKeyId As String, accessKeySecret As String)
            _endpoint = If(endpoint, "")
        End Sub

        Public Sub New(endpoint As String, accessKeyId As String, accessKeySecret As String, securityToken As String)
            Me.New(endpoint, accessKeyId, accessKeySecret)
        End Sub

        Public Function PutObject(bucketName As String, key As String, fileToUpload As String) As PutObjectResult
            Using s = File.OpenRead(fileToUpload)
                Return PutObject(bucketName, key, s)
            End Using
        End Function

        ''' <summary>
        ''' Any bucket name is accepted and its folder is made on first use, where the service fails
        ''' for a bucket that does not exist.
        ''' </summary>
        Public Function PutObject(bucketName As String, key As String, content As Stream) As PutObjectResult
            Dim dir = KeyDir(bucketName, key)
            Directory.CreateDirectory(dir)
            File.WriteAllText(Path.Combine(dir, "key"), key, Encoding.UTF8)
            Dim vid = NewVersionId()
            Using f = File.Create(Path.Combine(dir, vid))
                content.CopyTo(f)
            End Using
            ' The ETag is the version id rather than a hash of the content, and a version id is
            ' given even though nothing here sets versioning on a bucket.
            Return New PutObjectResult With {.ETag = vid, .VersionId = vid}
        End Function

        Public Function GetObject(bucketName As String, key As String) As OssObject
            Return GetObject(New GetObjectRequest(bucketName, key))
        End Function

        Public Function GetObject(request As GetObjectRequest) As OssObject
            Dim v = VersionFile(request.BucketName, request.Key, request.VersionId)
            Return New OssObject With {.Key = request.Key, .Content = New MemoryStream(File.ReadAllBytes(v)), .Metadata = Meta(v)}
        End Function

        Public Function GetObjectMetadata(bucketName As String, key As String) As ObjectMetadata
            Return Meta(VersionFile(bucketName, key, Nothing))
        End Function

        Public Function DoesObjectExist(bucketName As String, key As String) As Boolean
            Return Versions(KeyDir(bucketName, key)).Length > 0
        End Function

        ''' <summary>
        ''' Every version of the key is erased with its folder, where a versioned bucket on the
        ''' service keeps the versions and adds a delete marker.
        ''' </summary>
        Public Sub DeleteObject(bucketName As String, key As String)
            Dim dir = KeyDir(bucketName, key)
            If Directory.Exists(dir) Then Directory.Delete(dir, True)
        End Sub

        ''' <summary>
        ''' Quiet is ignored and the result names no deleted key, where the service lists them when
        ''' not quiet.
        ''' </summary>
        Public Function DeleteObjects(request As DeleteObjectsRequest) As DeleteObjectsResult
            For Each k In request.Keys
                DeleteObject(request.BucketName, k)
            Next
            Return New DeleteObjectsResult
        End Function

        ' Copies the source's latest version, or SourceVersionId when set, as a new version of the target.
        Public Function CopyObject(request As CopyObjectRequest) As CopyObjectResult
            Dim v = VersionFile(request.SourceBucketName, request.SourceKey, request.SourceVersionId)
            Using s As New MemoryStream(File.ReadAllBytes(v))
                PutObject(request.DestinationBucketName, request.DestinationKey, s)
            End Using
            ' NewObjectMetadata is ignored, and the result carries no ETag or time.
            Return New CopyObjectResult
        End Function

        ' Keys in order; with a Delimiter only direct children (and sub-prefixes in CommonPrefixes).
        Public Function ListObjects(request As ListObjectsRequest) As ObjectListing
            Dim prefix = If(request.Prefix, "")
            Dim keys = AllKeys(request.BucketName).Where(Function(k) k.StartsWith(prefix, StringComparison.Ordinal) AndAlso
                                                           String.CompareOrdinal(k, If(request.Marker, "")) > 0).ToList()
            Dim result As New ObjectListing With {.BucketName = request.BucketName}
            Dim max = If(request.MaxKeys.HasValue, request.MaxKeys.Value, 1000)
            For Each k In keys
                If result.ObjectSummaries.Count + result.CommonPrefixes.Count >= max Then
                    result.IsTruncated = True
                    Exit For
                End If
                Dim rest = k.Substring(prefix.Length)
                Dim cut = If(String.IsNullOrEmpty(request.Delimiter), -1, rest.IndexOf(request.Delimiter, StringComparison.Ordinal))
                If cut >= 0 AndAlso cut < rest.Length - request.Delimiter.Length Then
                    Dim cp = prefix & rest.Substring(0, cut + request.Delimiter.Length)
                    If Not result.CommonPrefixes.Contains(cp) Then result.CommonPrefixes.Add(cp)
                Else
                    Dim v = VersionFile(request.BucketName, k, Nothing)
                    result.ObjectSummaries.Add(New OssObjectSummary With {.BucketName = request.BucketName, .Key = k, .Size = New FileInfo(v).Length, .LastModified = File.GetLastWriteTimeUtc(v)})
                End If
                result.NextMarker = k
            Next
            Return result
        End Function

        ''' <summary>
        ''' KeyMarker and VersionIdMarker are ignored: every version under the prefix comes back in
        ''' one list with no paging or delete markers.
        ''' </summary>
        Public Function ListObjectVersions(request As ListObjectVersionsRequest) As ObjectVersionList
            Dim prefix = If(request.Prefix, "")
            Dim list As New ObjectVersionList
            For Each k In AllKeys(request.BucketName).Where(Function(x) x.StartsWith(prefix, StringComparison.Ordinal))
                Dim vs = Versions(KeyDir(request.BucketName, k))
                For i = vs.Length - 1 To 0 Step -1
                    list.ObjectVersionSummaries.Add(New ObjectVersionSummary With {.BucketName = request.BucketName, .Key = k, .VersionId = Path.GetFileName(vs(i)),
                        .IsLatest = (i = vs.Length - 1), .Size = New FileInfo(vs(i)).Length, .LastModified = File.GetLastWriteTimeUtc(vs(i))})
                Next
            Next
            Return list
        End Function

        Private Shared Function NewVersionId() As String
            SyncLock GetType(OssClient)
                _lastVersion = Math.Max(_lastVersion + 1, DateTime.UtcNow.Ticks)
                Return _lastVersion.ToString("D19")
            End SyncLock
        End Function

        Private Shared Function Meta(versionPath As String) As ObjectMetadata
            Return New ObjectMetadata With {.ContentLength = New FileInfo(versionPath).Length, .LastModified = File.GetLastWriteTimeUtc(versionPath)}
        End Function

        Private Shared Function Versions(dir As String) As String()
            If Not Directory.Exists(dir) Then Return New String() {}
            Dim vs = Directory.GetFiles(dir).Where(Function(f) Path.GetFileName(f) <> "key").ToArray()
            Array.Sort(vs, StringComparer.Ordinal)
            Return vs
        End Function

        Private Function VersionFile(bucketName As String, key As String, versionId As String) As String
            Dim vs = Versions(KeyDir(bucketName, key))
            If vs.Length = 0 Then Throw New Common.OssException("NoSuchKey: " & key)
            If String.IsNullOrEmpty(versionId) Then Return vs(vs.Length - 1)
            Dim v = vs.FirstOrDefault(Function(f) Path.GetFileName(f) = versionId)
            If v Is Nothing Then Throw New Common.OssException("NoSuchVersion: " & versionId)
            Return v
        End Function

        Private Function AllKeys(bucketName As String) As List(Of String)
            Dim dir = BucketDir(bucketName)
            Dim keys As New List(Of String)
            If Directory.Exists(dir) Then
                For Each d In Directory.GetDirectories(dir)
                    Dim k = Path.Combine(d, "key")
                    If File.Exists(k) AndAlso Versions(d).Length > 0 Then keys.Add(File.ReadAllText(k, Encoding.UTF8))
                Next
            End If
            keys.Sort(StringComparer.Ordinal)
            Return keys
        End Function

        Private Function KeyDir(bucketName As String, key As String) As String
            Using sha = SHA1.Create()
                Return Path.Combine(BucketDir(bucketName), BitConverter.ToString(sha.ComputeHash(Encoding.UTF8.GetBytes(key))).Replace("-", ""))
            End Using
        End Function

        Private Function BucketDir(bucketName As String) As String
            Dim root = Environment.GetEnvironmentVariable("ALIYUN_OSS_ROOT")
            If String.IsNullOrEmpty(root) Then root = Path.Combine(Path.GetTempPath(), "AliyunOSS")
            Dim host = _endpoint.Replace("https://", "").Replace("http://", "").Trim("/"c)
            For Each c In Path.GetInvalidFileNameChars()
                host = host.Replace(c, "_"c)
            Next
            Return Path.Combine(root, host, bucketName)
        End Function
    End Class

    Public Class PutObjectResult
        Public Property ETag As String
        Public Property VersionId As String
    End Class

    Public Class CopyObjectResult
    End Class

    Public Class DeleteObjectsResult
    End Class

    Public Class OssObject
        Public Property Key As String
        Public Property Content As Stream
        Public Property Metadata As ObjectMetadata
    End Class

    Public Class ObjectMetadata
        Public Property ContentLength As Long
        Public Property LastModified As DateTime
    End Class

    Public Class GetObjectRequest
        Public Sub New(bucketName As String, key As String)
            Me.BucketName = bucketName : Me.Key = key
        End Sub
        Public Property BucketName As String
        Public Property Key As String
        Public Property VersionId As String
    End Class

    Public Class CopyObjectRequest
        Public Sub New(sourceBucketName As String, sourceKey As String, destinationBucketName As String, destinationKey As String)
            Me.SourceBucketName = sourceBucketName : Me.SourceKey = sourceKey
            Me.DestinationBucketName = destinationBucketName : Me.DestinationKey = destinationKey
        End Sub
        Public Property SourceBucketName As String
        Public Property SourceKey As String
        Public Property SourceVersionId As String
        Public Property DestinationBucketName As String
        Public Property DestinationKey As String
        Public Property NewObjectMetadata As ObjectMetadata
    End Class

    Public Class DeleteObjectsRequest
        Public Sub New(bucketName As String, keys As IList(Of String), quiet As Boolean)
            Me.BucketName = bucketName : Me.Keys = keys : Me.Quiet = quiet
        End Sub
        Public Property BucketName As String
        Public Property Keys As IList(Of String)
        Public Property Quiet As Boolean
    End Class

    Public Class ListObjectsRequest
        Public Sub New(bucketName As String)
            Me.BucketName = bucketName
        End Sub
        Public Property BucketName As String
        Public Property Prefix As String
        Public Property Marker As String
        Public Property MaxKeys As Integer?
        Public Property Delimiter As String
    End Class

    Public Class ObjectListing
        Public Property BucketName As String
        Public Property NextMarker As String
        Public Property IsTruncated As Boolean
        Public ReadOnly Property ObjectSummaries As New List(Of OssObjectSummary)
        Public ReadOnly Property CommonPrefixes As New List(Of String)
    End Class

    Public Class OssObjectSummary
        Public Property BucketName As String
        Public Property Key As String
        Public Property Size As Long
        Public Property LastModified As DateTime
    End Class

    Public Class ListObjectVersionsRequest
        Public Sub New(bucketName As String)
            Me.BucketName = bucketName
        End Sub
        Public Property BucketName As String
        Public Property Prefix As String
        Public Property KeyMarker As String
        Public Property VersionIdMarker As String
    End Class

    Public Class ObjectVersionList
        Public ReadOnly Property ObjectVersionSummaries As New List(Of ObjectVersionSummary)
    End Class

    Public Class ObjectVersionSummary
        Public Property BucketName As String
        Public Property Key As String
        Public Property VersionId As String
        Public Property IsLatest As Boolean
        Public Property Size As Long
        Public Property LastModified As DateTime
    End Class

End Namespace

Namespace Aliyun.OSS.Common
    ''' <summary>
    ''' Carries only a message such as "NoSuchKey: a/b.txt"; the real exception also gives
    ''' ErrorCode, RequestId and HostId.
    ''' </summary>
    Public Class OssException
        Inherits Exception
        Public Sub New(message As String)
            MyBase.New(message)
        End Sub
    End Class
End Namespace
