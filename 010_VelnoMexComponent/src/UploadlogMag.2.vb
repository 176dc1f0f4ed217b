Imports OfficeMSO
Imports Aliyun.OSS
Imports System.IO
Imports ICSharpCode.SharpZipLib.Zip
Imports VelnoMex.Utils.CommHelper

''' <summary>
''' At most about once every seven days, moves error logs older than today into a zip and uploads it
''' to Aliyun OSS. The storage settings come from a web request.
''' </summary>
Public Class UploadlogMag
    ''' <summary>
    ''' These are filled by Start from the server response before any upload. PutObject reads
    ''' bucketName from here.
    ''' </summary>
    Private endPoint As String = ""
    Private accessKeyId As String = String.Empty
    Private accessKeySecret As String = String.Empty
    Private bucketName As String = ""

    Private ReadOnly logPath As String = Path.Combine(Constant.GLB.AppPath, "Log\Error")
    Private ReadOnly logZipPath As String = Path.Combine(Constant.GLB.AppPath, "Tmp\LogZip")
    ''' <summary>
    ''' Returns at once while Start runs on a new thread. Errors inside Start are logged there and
    ''' never reach the caller.
    ''' </summary>
    Public Sub UploadToOSS()
        Try
            Dim job = New Threading.Thread(New Threading.ThreadStart(AddressOf Start))
            job.Start()
        Catch ex As Exception
            Utils.Log.Err("上传日志初始化错误：" & ex.ToString)
            Return
        End Try
    End Sub
    Private Sub Start()
        Try
            Dim logDateStr = AppSettingHelper.GetValue("VelnoMex", "logDate", "")
            ' On the first run today's date is stored, so the check below returns until seven days
            ' have passed.
            If String.IsNullOrEmpty(logDateStr) Then
                logDateStr = Date.Now.Date.ToString()
                AppSettingHelper.SetValue("VelnoMex", "logDate", logDateStr)
            End If
            Dim dtm As Date = Nothing
            Dim istrue As Boolean = Date.TryParse(logDateStr, dtm)
            ' For example, a stored date 8 days back gives Days = 8, and the upload goes ahead. An
            ' unparsable stored date stops the upload.
            If Not istrue OrElse (Date.Now - dtm).Days < 7 Then Return   '如果不到七天，则不上传

            Dim errm As String = ""
            Dim key = GetLogKey(errm)
            ' The response is expected to be "endpoint,bucket,keyId,secret". GetLogKey returns ""
            ' on failure, which splits into one part and stops here.
            Dim keyson = key.ToString.Split(","c)
            If keyson.Length < 4 Then Return
            endPoint = keyson(0)
            If String.IsNullOrEmpty(endPoint) Then Return
            bucketName = keyson(1)
            If String.IsNullOrEmpty(bucketName) Then Return
            accessKeyId = keyson(2)
            If String.IsNullOrEmpty(accessKeyId) Then Return
            accessKeySecret = keyson(3)
            If String.IsNullOrEmpty(accessKeySecret) Then Return

            Dim client = New OssClient(endPoint, accessKeyId, accessKeySecret)

            If Not ZipLogFile() Then Return  '压缩日志文件
            If Not UploadLog(client) Then Return    '上传日志
            ' The date only moves forward after both zipping and uploading succeed. Otherwise the
            ' next call tries again.
            AppSettingHelper.SetValue("VelnoMex", "logDate", Date.Now.Date.ToString())
        Catch ex As Exception
            Utils.Log.Err("上传日志错误：" & ex.ToString)
        End Try
    End Sub

    Private Function ZipLogFile() As Boolean
        Dim isbel As Boolean = True
        Dim zip = New ICSharpCode.SharpZipLib.Zip.FastZip
        Dim zipName As String = Path.Combine(logZipPath, "log" & System.DateTime.Now.ToString("yyyyMMdd") & ".zip")

        Try
            If Not Directory.Exists(logZipPath) Then Directory.CreateDirectory(logZipPath)

            Dim copyLogPath As String = CopyLogFile()

            ' When no older log files were moved, no zip is made and Start stops.
            If String.IsNullOrWhiteSpace(copyLogPath) OrElse Directory.GetFiles(copyLogPath).Length = 0 Then Return False

            ' Zips the LogBack folder recursively with an empty filter. LogBack is then deleted,
            ' so the next run starts empty.
            zip.CreateZip(zipName, copyLogPath, True, "")
            Directory.Delete(copyLogPath, True)

        Catch ex As Exception
            isbel = False
            ' A partly written zip is removed so it is not uploaded later.
            If File.Exists(zipName) Then File.Delete(zipName)
            Utils.Log.Err("ZipLogFile:" & ex.ToString)
        End Try
        Return isbel
    End Function
    Private Function UploadLog(ossClent As OssClient) As Boolean
        Dim isbel As Boolean = True
        Try
            Dim loginName = NewMem.LoginHelper.GetLocalUserName()

            ' Every zip in the folder is sent, including ones left over from earlier failed runs.
            Dim fileNames = Directory.GetFiles(logZipPath, "*.zip")
            For Each item In fileNames
                If Not item.Contains("log") Then Continue For
                ' Each zip is stored under the day in its own name (log<yyyyMMdd>.zip).
                Dim zipDay = Path.GetFileNameWithoutExtension(item).Replace("log", "")
                Dim username As String
                If String.IsNullOrWhiteSpace(loginName) Then
                    ' With no login name, a random GUID file name under the day folder means
                    ' uploads never replace each other.
                    username = zipDay & "/" & Guid.NewGuid().ToString() & ".zip"
                Else
                    ' With a login name, the key is "<login>/<yyyyMMdd>.zip", so a second zip from
                    ' the same day replaces the first.
                    username = loginName & "/" & zipDay & ".zip"
                End If
                Dim sig = PutObject(ossClent, item, username)
                ' A failed zip stays on disk for the next run, and the false result keeps the
                ' stored date unchanged.
                If sig Then File.Delete(item) Else isbel = False
                System.Threading.Thread.Sleep(2000)
            Next
        Catch ex As Exception
            isbel = False
            Utils.Log.Err("上传日志文件失败:" & ex.ToString)
        End Try
        Return isbel
    End Function

    Private Function PutObject(client As OssClient, filePath As String, key As String) As Boolean
        Dim isbel = True
        Try
            ' A missing client counts as a failed upload.
            If client Is Nothing Then Return False
            client.PutObject(bucketName, key, filePath)
        Catch ex As Exception
            isbel = False
            Utils.Log.Err("PutObject:" & ex.ToString)
        End Try
        Return isbel
    End Function

    ''' <summary>
    ''' Moves only log files last written before today into LogBack, so today's files stay in the
    ''' log folder.
    ''' </summary>
    Private Function CopyLogFile() As String
        Dim logBakPath As String = Path.Combine(logZipPath, "LogBack")
        If Not Directory.Exists(logBakPath) Then Directory.CreateDirectory(logBakPath)
        Dim paths = Directory.GetFiles(logPath)
        For Each sourcePath In paths
            Dim fileName As String = Path.GetFileName(sourcePath) '获取文件名
            Dim targetFilePath As String = Path.Combine(logBakPath, fileName) '目标文件的完整路径
            Dim fe = New FileInfo(sourcePath)
            If fe Is Nothing Then Continue For
            Try
                ' 只复制最后编写时间早于今天的文件
                If Date.Compare(fe.LastWriteTime.Date, Date.Now.Date) < 0 Then
                    ' File.Copy does not overwrite. If the target already exists, the exception is
                    ' logged and the source is kept.
                    File.Copy(sourcePath, targetFilePath)
                    File.Delete(sourcePath)
                End If

            Catch ex As Exception
                ' 处理异常 
                Utils.Log.Err($"无法复制文件: {sourcePath}，原因: {ex.Message}")
            End Try

        Next
        ' The path is returned even when nothing was copied. The caller checks whether the folder
        ' has any files.
        Return logBakPath
    End Function

    Private Function GetLogKey(ByRef errMsg As String) As String
        Try
            Dim wct = New WebConfigText
            Dim re1 = ""
            ' errMsg is passed through to GetUrlText, so the caller gets its error text. On
            ' failure an empty string is returned.
            Dim istrue = wct.GetUrlText("https://www.reports.example/WebService/app.aspx?action=userLogFileOssSecret", re1, errMsg)

            If Not istrue Then
                Return ""
            End If
            Return re1
        Catch ex As Exception
            Utils.Log.Err($"获取Oss Key失败: 原因: {ex}")
            Return String.Empty
        End Try
    End Function

End Class
