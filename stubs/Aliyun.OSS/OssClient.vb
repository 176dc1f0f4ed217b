' Stand-in for Aliyun.OSS.OssClient (object storage). No OSS server can be had here, so each object is
' stored as a file: <root>\<endpoint host>\<bucket>\<key>, root = %ALIYUN_OSS_ROOT% or %TEMP%\AliyunOSS.
Imports System.IO

Namespace Aliyun.OSS

    Public Class OssClient
        Private ReadOnly _endpoint As String

        Public Sub New(endpoint As String, accessKeyId As String, accessKeySecret As String)
            _endpoint = If(endpoint, "")
        End Sub

        Public Function PutObject(bucketName As String, key As String, fileToUpload As String) As PutObjectResult
            Dim target = ObjectPath(bucketName, key)
            Directory.CreateDirectory(Path.GetDirectoryName(target))
            File.Copy(fileToUpload, target, True)
            Return New PutObjectResult With {.ETag = File.GetLastWriteTimeUtc(target).Ticks.ToString()}
        End Function

        Private Function ObjectPath(bucketName As String, key As String) As String
            Dim root = Environment.GetEnvironmentVariable("ALIYUN_OSS_ROOT")
            If String.IsNullOrEmpty(root) Then root = Path.Combine(Path.GetTempPath(), "AliyunOSS")
            Dim host = _endpoint.Replace("https://", "").Replace("http://", "").Trim("/"c)
            For Each c In Path.GetInvalidFileNameChars()
                host = host.Replace(c, "_"c)
            Next
            Return Path.Combine(root, host, bucketName, key.Replace("/"c, Path.DirectorySeparatorChar))
        End Function
    End Class

    Public Class PutObjectResult
        Public Property ETag As String
    End Class

End Namespace
