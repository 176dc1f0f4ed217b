' Moves application logs older than today into a zip and uploads every pending log zip to an
' Aliyun OSS bucket on a background thread, at most once every seven days. DoLogUpOSS drives the
' sequence: it checks the stored last-upload date, fetches a comma-separated credential list
' through SetUploadAuthorization, and fills the instance fields. It then calls ZipLogFiles, which
' goes through CopyLogToTemp, and UploadZipLogs, which calls UploadLogTOAliyunOSS for each file.
' The date is saved only when zipping and every upload succeed.
Imports Aliyun.OSS
Imports VelnoMex.Constant
Imports VelnoMex.Utils
Imports ICSharpCode.SharpZipLib.Zip
Imports NewMem
Imports System.IO
Imports System.Threading

Public Class UploadLogMag

    ''' <summary>
    ''' These fields are filled by DoLogUpOSS from the fetched configuration and read later by the
    ''' upload calls. They stay empty until a run gets that far.
    ''' </summary>
    Dim upAccessKeyId As String = ""
    Dim upAccessKeySecret As String = String.Empty
    Dim upEndPoint As String = String.Empty


    Dim upBucketName As String = ""

    ReadOnly appLogPath As String = Path.Combine(GLB.AppPath, ObfStr.App_Logs)
    ReadOnly uploadCat As String = Path.Combine(GLB.AppPath, ObfStr.App_Uploads)


    '<summary>
    '上传日志文件
    '</summary>
    Public Sub UploadToOSS()
        Try
            ' The whole upload runs off the caller's thread, so this returns at once and failures
            ' appear only in the log.
            Dim uploadDay As New Thread(AddressOf DoLogUpOSS)
            uploadDay.Start()
        Catch ex As Exception
            Log.Err(ObfStr.Poss_Exception & ex.ToString)
        End Try
    End Sub
    '<summary>
    '执行上传
    '</summary>
    Private Sub DoLogUpOSS()
        Try
            Dim loguploadTim = AppSettingHelper.GetValue(ObfStr.uploadLog, ObfStr.LastUploadTime, "")
            If String.IsNullOrEmpty(loguploadTim) Then
                ' On the first run today's date is stored, so the seven-day check below exits and
                ' the first upload waits a week.
                loguploadTim = DateTime.Now.Date.ToString
                AppSettingHelper.SetValue(ObfStr.uploadLog, ObfStr.LastUploadTime, loguploadTim)
            End If

            Dim upDT As DateTime = Date.MinValue
            If Not DateTime.TryParse(loguploadTim, upDT) Then Exit Sub
            ' Days counts whole days: a stored date six days back gives 6 and exits, while seven
            ' or more continues. An unparsable stored value makes every run exit at the TryParse
            ' above.
            If (DateTime.Now - upDT).Days < 7 Then Exit Sub

            Dim oss_config As String = ""

            ' The response must hold at least four comma-separated fields, in the order key id,
            ' bucket, secret, endpoint. An empty response splits into a single element and stops
            ' here.
            Dim oss_arr = SetUploadAuthorization(oss_config).ToString.Split(",")
            If oss_arr.Length < 4 Then Exit Sub
            upAccessKeyId = oss_arr(0)
            If String.IsNullOrEmpty(upAccessKeyId) Then Exit Sub
            upBucketName = oss_arr(1)
            If String.IsNullOrEmpty(upBucketName) Then Exit Sub

            upAccessKeySecret = oss_arr(2)
            If String.IsNullOrEmpty(upAccessKeySecret) Then Exit Sub

            upEndPoint = oss_arr(3)
            If String.IsNullOrEmpty(upEndPoint) Then Exit Sub

            Dim client As New OssClient(upAccessKeyId, upAccessKeySecret, upEndPoint)

            ' When no old logs were moved, zipping returns False. Zips left over from failed
            ' uploads then wait for a later run that does find logs.
            If Not ZipLogFiles() Then Exit Sub
            If Not UploadZipLogs(client) Then Exit Sub

            '上传成功后再写入 日期，保证一定成功
            AppSettingHelper.SetValue(ObfStr.uploadLog, ObfStr.LastUploadTime, DateTime.Now.Date.ToString)

        Catch ex As Exception
            Log.Err(ObfStr.Be_Prohibited & ex.ToString)
        End Try
    End Sub

    '<summary>
    '创建压缩文件
    '</summary>

    Private Function ZipLogFiles() As Boolean
        Dim isok As Boolean = True
        Dim fz As New FastZip
        Dim zipfilepath As String = Path.Combine(uploadCat, ObfStr.Logs_Package_Name & DateTime.Now.ToString(ObfStr.yyyyMMdd) & ObfStr.ZslibExt)
        Try
            If Not Directory.Exists(uploadCat) Then Directory.CreateDirectory(uploadCat)
            Dim simlogpath As String = CopyLogToTemp()
            Dim isExsitsLogs = Directory.GetFiles(simlogpath, "*", SearchOption.AllDirectories).Length > 0
            If String.IsNullOrWhiteSpace(simlogpath) OrElse Not isExsitsLogs Then Return False
            fz.CreateZip(zipfilepath, simlogpath, True, ObfStr.sify)
            ' The temp folder is removed only after a successful zip. If zipping fails, the moved
            ' logs stay there, and because CopyLogToTemp reuses the same folder they are zipped on
            ' the next run.
            Directory.Delete(simlogpath, True)
        Catch ex As Exception
            isok = False
            If File.Exists(zipfilepath) Then
                File.Delete(zipfilepath)
            End If
            Log.Err(ObfStr.Zip_Package_Failed & ex.ToString)
        End Try
        Return isok
    End Function

    '<summary>
    '上传压缩文件
    '</summary>
    Private Function UploadZipLogs(client As OssClient) As Boolean
        Dim isok As Boolean = True
        Try
            Dim userName = LoginHelper.GetLocalUserName()

            Dim findCat = Directory.GetFiles(uploadCat, ObfStr.All_Zips)
            For Each fileitem In findCat
                If Not fileitem.Contains(ObfStr.Logs_Package_Name) Then Continue For
                ' Each zip is stored under the day taken from its own file name.
                Dim zipDay = Path.GetFileName(fileitem).Replace(ObfStr.Logs_Package_Name, "").Replace(ObfStr.ZslibExt, "")
                Dim loginName As String
                If String.IsNullOrWhiteSpace(userName) Then
                    ' When there is no user name, a fresh GUID keeps the object name unique.
                    loginName = zipDay & ObfStr.Sline_s & Guid.NewGuid.ToString & ObfStr.ZslibExt
                Else
                    loginName = userName & ObfStr.Sline_s & zipDay & ObfStr.ZslibExt
                End If
                Dim uploadok = UploadLogTOAliyunOSS(client, fileitem, loginName)
                ' A failed file stays on disk for the next run and marks the whole pass as failed,
                ' so the upload date is not saved.
                If uploadok Then File.Delete(fileitem) Else isok = False
                Thread.Sleep(2000)
            Next

        Catch ex As Exception
            isok = False
            Log.Err(ObfStr.Failed_Upload & ex.ToString)
        End Try
        Return isok

    End Function

    Private Function UploadLogTOAliyunOSS(client As OssClient, filepath As String, oBName As String) As Boolean
        Dim isOk As Boolean = True
        Try
            If client Is Nothing Then Return False
            ' This relies on upBucketName having been set by DoLogUpOSS before the call.
            client.PutObject(upBucketName, oBName, filepath)
        Catch ex As Exception
            isOk = False
            Log.Err(ObfStr.Failed_Upload & ex.ToString)
        End Try
        Return isOk

    End Function
    Private Function CopyLogToTemp() As String
        Dim simlogpath As String = Path.Combine(uploadCat, ObfStr.TempDir)
        If Not Directory.Exists(simlogpath) Then Directory.CreateDirectory(simlogpath)
        ' Only top-level files are taken. A missing log folder throws up to ZipLogFiles, which
        ' then returns False.
        Dim files = Directory.GetFiles(appLogPath)
        For Each srcPath In files
            Dim fileName As String = Path.GetFileName(srcPath)
            Dim destPath As String = Path.Combine(simlogpath, fileName)
            Dim simfile As New FileInfo(srcPath)
            If simfile Is Nothing Then Continue For
            Try
                ' Only files last written before today are moved, so today's log stays in place.
                ' File.Copy does not overwrite: a name already in the temp folder throws, the
                ' error is logged, and the source file is kept.
                If DateTime.Compare(simfile.LastWriteTime.Date, DateTime.Now.Date) < 0 Then
                    File.Copy(srcPath, destPath)
                    File.Delete(srcPath)
                End If
            Catch ex As Exception
                Log.Err($"拷贝日志出错，源文件2 ={srcPath}，错误： {ex.Message}")
            End Try

        Next
        Return simlogpath
    End Function

    Private Function SetUploadAuthorization(ByRef retinfo As String) As String
        Dim resp As String = ""
        Try
            Dim urlOp As New WebConfigText
            Dim retContent As String = ""
            ' When GetUrlText returns False, this yields an empty string, which DoLogUpOSS treats
            ' as missing configuration.
            Dim ishas = urlOp.GetUrlText(ObfStr.OSS_config_url, retContent, retinfo)
            If Not ishas Then Return ""
            resp = retContent

        Catch ex As Exception
            Log.Err(String.Format(ObfStr.Get_Files_Failed_ErrorInfo, ex))
            resp = String.Empty
        End Try
        Return resp
    End Function


End Class
