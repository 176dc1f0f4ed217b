' Records usage data for the add-in into a MsgDataList held in memory and mirrored to a per-day
' JSON file under the UserMsg folder: environment snapshots, function-library actions, and
' per-button or per-form action timings. Init loads today's highest-indexed file on a background
' thread and then records the environment. Every add or update passes through CheckCount, which
' loads the file lazily and switches to a new numbered file once 100 entries are reached. Each
' change is written out by SaveMsg on its own thread, with m_lock serialising list edits and file
' writes. UploadMsg posts earlier days' files and deletes those the server answers "ok" to.
Imports VelnoMex.Component
Imports System.IO
Imports System.Text.RegularExpressions
Imports VelnoMex.Constant
Imports VelnoMex.Utils
Imports Newtonsoft.Json

Public Class UserOperateMag
    ''' <summary>
    ''' Guards MsgDataLst, MsgFilePath and the file writes; SyncLock is re-entrant on one thread, so
    ''' CheckCount taking it inside UpdateFunAct's lock does not block.
    ''' </summary>
    Private Shared readonly m_lock = new Object()
    Public Shared ReadOnly Property TotalCount As Integer
        Get
            ' Counts entries across all three lists; CheckCount compares this with 100 to decide
            ' when to start a new file.
            Return MsgDataLst.EnvLst.Count + MsgDataLst.FunBackLst.Count + MsgDataLst.FunActLst.Count
        End Get
    End Property

    Public Shared MsgDataLst As New MsgDataList
    ''' <summary>
    ''' Stays empty until LoadMsgFile runs; Init and CheckCount test for the empty value to know
    ''' that no file has been chosen yet.
    ''' </summary>
    Private Shared MsgFilePath As String = ""

    Private Shared ReadOnly MsgDirPath As String = Path.Combine(GLB.AppPath, "UserMsg")

    Private Shared ReadOnly UploadMsgDomain As String = "https://msg.example/upload-add-json/"


    Private Shared Sub LoadMsgFile()
        Try
            If Not Directory.Exists(MsgDirPath) Then Directory.CreateDirectory(MsgDirPath)
            DeleteOldFiles(MsgDirPath)
            Dim filesLst = Directory.GetFiles(MsgDirPath)
            ' Today's files are found by the yyyyMMdd stamp in their name, and the one with the
            ' highest three-digit index from GetFileIndex is resumed, so entries keep going to the
            ' latest rollover file.
            Dim todayLst = filesLst.Where(Function(f) f.Contains(DateTime.Now.ToString("yyyyMMdd"))).ToArray()
            If todayLst.Length > 0 Then
                MsgFilePath = (From f As String In todayLst Select f Order By GetFileIndex(f) Descending).FirstOrDefault()
            Else
                ' With no file for today the unindexed name is used; that file only appears on
                ' disk after the first SaveMsg.
                MsgFilePath = Path.Combine(MsgDirPath, "UserMsg" & DateTime.Now.ToString("yyyyMMdd") & ".json")
            End If

            If File.Exists(MsgFilePath) Then
                Dim json As String = File.ReadAllText(MsgFilePath)
                ' This replaces the whole list. With no file for today, or a blank one, the empty
                ' list from startup is kept.
                Dim loaded = JsonConvert.DeserializeObject(Of MsgDataList)(json)
                If loaded IsNot Nothing Then MsgDataLst = loaded
            End If
        Catch ex As Exception
            Log.Err("LoadEnvInfo 异常：" & ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Returns at once, because loading and the environment entry happen on a new thread; callers
    ''' cannot assume MsgDataLst is populated when Init returns.
    ''' </summary>
    Public Shared Sub Init()
        Dim t As New Threading.Thread(Sub()
                                          SyncLock m_lock
                                              If MsgFilePath = "" Then LoadMsgFile()
                                          End SyncLock
                                          AddEnvironmentMsg()
                                      End Sub)
        t.Start()
    End Sub
    Public Shared Sub AddEnvironmentMsg()
        Try
            CheckCount()
            Dim isWPS = GLB.isWPS
            Dim formsSoftWare = If(isWPS, "WPS", "Excel")
            Dim lastApp = MsgDataLst.EnvLst.LastOrDefault()?.FormsSoftware
            ' A new environment entry is recorded only when the host differs from the last one
            ' recorded, so repeated starts under the same host add nothing.
            If formsSoftWare = lastApp Then Return
            Dim model = New EnvModel With {
                .KeyId = Guid.NewGuid().ToString(),
                .MachineName = Environment.MachineName,
                .OsLan = System.Threading.Thread.CurrentThread.CurrentCulture.Name,
                .Os = GLB.xlApp.OperatingSystem,
                .OsBits = If(Environment.Is64BitOperatingSystem, "64", "32")
                }
            Dim formBt = "64"
            Dim lcid = 0
            ' FormBits stays "64" when reading Hinstance throws and becomes "32" when the read
            ' succeeds; lcid only receives the value of that probe.
            Try
                lcid = GLB.xlApp.Hinstance
                formBt = "32"
            Catch ex As Exception

            End Try
            model.FormBits = formBt
            ' The install language ID is turned into a CultureInfo so that FormsLan holds its
            ' display name rather than the number.
            Dim currentCi = New System.Globalization.CultureInfo(GLB.xlApp.LanguageSettings.LanguageID(Microsoft.Office.Core.MsoAppLanguageID.msoLanguageIDInstall))
            model.FormsLan = currentCi.DisplayName
            model.FormsSoftware = formsSoftWare
            model.UserName = NewMem.LoginHelper.GetLocalUserName
            model.VipInfo =  If(NewMem.VipRegHelper.g_isReg, ".Net", "Normal")
            model.ToolBoxVersion = "1.2.0.0"
            model.FormsLanchTime = DateTime.Now
            model.AddTime = Now
            ' Only the append and save run under the lock, so the host queries above are made
            ' without holding m_lock.
            SyncLock m_lock
                MsgDataLst.EnvLst.Add(model)
                SaveMsg()
            End SyncLock
        Catch ex As Exception
            Log.Err("保存环境信息异常：" & ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Stamps the click time, user name and a fresh KeyId on the caller's model before storing it,
    ''' replacing any values the caller set for those.
    ''' </summary>
    Public Shared Sub AddFunBackup(model As FunBackModel)
        Try
            model.ClickTime = DateTime.Now
            model.UserName = NewMem.LoginHelper.GetLocalUserName()
            model.KeyId = Guid.NewGuid().ToString()
            SyncLock m_lock
                CheckCount()
                MsgDataLst.FunBackLst.Add(model)
                SaveMsg()
            End SyncLock
        Catch ex As Exception
            Log.Err("保存函数库操作信息异常：" & ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the stored model itself so the caller can later pass it to SetFormAct or the SetAct
    ''' methods, which find it by KeyId and update that same object; a blank form name or a failure
    ''' gives Nothing.
    ''' </summary>
    Public Shared Function AddNewFormAct(frmName As String, tabName As String, openTime As DateTime) As FunActModel
        If String.IsNullOrWhiteSpace(frmName) Then Return Nothing
        Try
            Dim m As New FunActModel()
            m.FormName = frmName
            m.TabText = tabName
            m.OpenTime = openTime
            UpdateFunAct(m)
            Return m
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
    Public Shared Function AddNewAct(btnId As String, openTime As DateTime) As FunActModel
        If String.IsNullOrWhiteSpace(btnId) Then Return Nothing
        Try
            Dim m As New FunActModel()
            m.BtnId = btnId
            m.OpenTime = openTime
            UpdateFunAct(m)
            Return m
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Overwrites the form name and tab text, sets ConfirmTime from the argument, then saves
    ''' through UpdateFunAct, which also adds a model not yet in the list.
    ''' </summary>
    Public Shared Sub SetFormAct(model As FunActModel, frmName As String, tabName As String, confirmTime As DateTime)

        If model Is Nothing Then Return
        Try
            model.FormName = frmName
            model.TabText = tabName
            model.ConfirmTime = confirmTime
            UpdateFunAct(model)
        Catch ex As Exception
            Log.Err("更新函数操作时：" & ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Each SetAct helper passes one property name with the current time, or the remark, to
    ''' UpdateFunAct, which sets it and saves.
    ''' </summary>
    Public Shared Sub SetActConfirmTime(model As FunActModel)
        If model Is Nothing Then Return
        UpdateFunAct(model, "ConfirmTime", DateTime.Now)
    End Sub
    Public Shared Sub SetActCompleteTime(model As FunActModel)
        If model Is Nothing Then Return
        UpdateFunAct(model, "CompleteTime", DateTime.Now)
    End Sub
    Public Shared Sub SetActCloseTime(model As FunActModel)
        If model Is Nothing Then Return
        UpdateFunAct(model, "CloseTime", DateTime.Now)
    End Sub
    Public Shared Sub SetActRemark(model As FunActModel, Optional remark As String = "")
        If model Is Nothing Then Return
        UpdateFunAct(model, "Remark", remark)
    End Sub
    Public Shared Sub UpdateFunAct(model As FunActModel, Optional filed As String = Nothing, Optional filedValue As Object = Nothing)
        Try
            SyncLock m_lock
                CheckCount()
                ' A model counts as stored when some entry shares its KeyId; otherwise it gets a
                ' new KeyId and user name and is appended. Because the list holds that same
                ' object, later changes to it go into later saves.
                Dim any = MsgDataLst.FunActLst.Exists(Function(f) f.KeyId = model.KeyId)
                If Not any Then
                    model.KeyId = Guid.NewGuid().ToString()
                    model.UserName = NewMem.LoginHelper.GetLocalUserName()
                    MsgDataLst.FunActLst.Add(model)
                End If
                ' filed names the property to set; when it is Nothing, only the add-and-save part
                ' runs.
                If filed IsNot Nothing Then model.SetPropertyValue(filed, filedValue)
                SaveMsg()
            End SyncLock
        Catch ex As Exception
            Log.Err("保存用户操作信息失败：" & ex.ToString)
        End Try
    End Sub


    Private Shared Sub SaveMsg()
        ' The list and path are captured before the thread starts, so a rollover in CheckCount
        ' before the write still sends this list to its own file.
        Dim lst = MsgDataLst
        Dim filePath = MsgFilePath
        Dim t = New Threading.Thread(Sub()
                                         Try
                                             Dim settings As New JsonSerializerSettings()
                                             ' Dates are written in this fixed format whatever the
                                             ' machine culture.
                                             settings.DateFormatString = "yyyy-MM-dd HH:mm:ss"
                                             ' Serialising under the lock keeps the list from
                                             ' changing during the write and keeps two save
                                             ' threads from writing the file at once.
                                             SyncLock m_lock
                                                 Dim json As String = JsonConvert.SerializeObject(lst, settings)
                                                 File.WriteAllText(filePath, json)
                                             End SyncLock
                                         Catch ex As Exception
                                             Console.WriteLine(String.Format("保存消息文件异常：{0}", ex.Message))
                                         End Try
                                     End Sub)
        t.Start()
    End Sub
    Private Shared Sub UploadMsg()
        Dim t = New Threading.Thread(Sub()
                                         Try
                                             Dim rnd As New Random()
                                             ' Waits a random 0 to 10 steps of 30 seconds, so 0 to
                                             ' 300 seconds, before scanning the folder.
                                             Threading.Thread.Sleep(rnd.Next(0, 11) * 30 * 1000)
                                             If Not Directory.Exists(MsgDirPath) Then Return
                                             Dim result As String = ""
                                             Dim fileLst = Directory.GetFiles(MsgDirPath)
                                             For Each f In fileLst
                                                 ' Files carrying today's stamp are skipped, since
                                                 ' entries may still be written to them; empty files
                                                 ' are skipped as well.
                                                 If Not f.Contains(Now.ToString("yyyyMMdd")) Then
                                                     Dim fileInfo As New FileInfo(f)
                                                     Dim fileLen = fileInfo.Length
                                                     fileInfo = Nothing
                                                     If Not fileLen > 0 Then Continue For
                                                     Try
                                                         result = HttpUploadFile.HttpUploadFile(UploadMsgDomain, f)
                                                     Catch ex As Exception
                                                         result = "error"
                                                     End Try
                                                     ' A file is deleted only when the reply is "ok" in
                                                     ' any letter case; otherwise it stays for a later
                                                     ' pass or until DeleteOldFiles removes it.
                                                     If result.ToLower() = "ok" Then File.Delete(f)
                                                 End If
                                                 ' The two-second pause follows every file in the
                                                 ' folder, including skipped ones.
                                                 Threading.Thread.Sleep(2000)
                                             Next
                                         Catch ex As Exception
                                             Console.WriteLine(String.Format("上传消息文件异常：{0}", ex.Message))
                                         End Try
                                     End Sub)
        t.Start()
    End Sub
    Private Shared Sub CheckCount()
        Try
            SyncLock m_lock
                If MsgFilePath = "" Then LoadMsgFile()
            End SyncLock
            ' Below 100 entries nothing changes; at 100 or more, the list in memory is replaced
            ' and later entries go to a new file.
            If TotalCount < 100 Then Return
            ' The three characters before ".json" are read as the current index: for a name ending
            ' "005.json" itu is 5, so the next file ends "006.json"; if they do not parse, itu
            ' stays 0 and the suffix is "001".
            Dim b = MsgFilePath.Substring(MsgFilePath.Length - 8, 3)
            Dim itu = 0
            Integer.TryParse(b, itu)
            MsgFilePath = Path.Combine(MsgDirPath, "UserMsg" & DateTime.Now.ToString("yyyyMMdd") & (itu + 1).ToString("000") & ".json")
            ' The old list is replaced rather than cleared, so a SaveMsg thread that captured it
            ' still writes the whole old list to the old file.
            MsgDataLst = New MsgDataList()
        Catch ex As Exception
            Log.Err("新建文件失败：" & ex.ToString)
        End Try
    End Sub

    Private Shared Function GetFileIndex(str As String) As Integer
        ' Matches the last run of three digits in the path, the one with no further three-digit
        ' run after it; a name ending "012.json" gives 12, and a path with no such run gives 0.
        Dim rgx As New Regex("\d{3}(?!.*\d{3})")
        Dim mc = rgx.Match(str)
        If mc.Success Then
            Dim i = 0
            If Integer.TryParse(mc.Groups(0).Value, i) Then
                Return i
            End If
        End If
        Return 0
    End Function
    Private Shared Sub DeleteOldFiles(dirPath As String)
        Try
            If Not Directory.Exists(dirPath) Then Return
            Dim now = DateTime.Now
            Dim fileLst = Directory.GetFiles(dirPath)

            For Each f In fileLst
                Try
                    Dim fileInfo = New FileInfo(f)
                    ' Age is measured from creation time, so any file in the folder older than
                    ' seven days is removed, whether or not it was uploaded.
                    If (now - fileInfo.CreationTime).TotalDays > 7 Then fileInfo.Delete()
                Catch ex As Exception
                    Log.Err("删除文件 " & f & " 异常：" & ex.Message)
                End Try
            Next

        Catch ex As Exception
            Log.Err("清理消息文件时异常：" & ex.Message)
        End Try
    End Sub

End Class

Namespace Global.ShellUtils
    Friend Module CmdRunner
        ''' <summary>
        ''' Runs cmdText through cmd.exe /c without a window and returns its standard output, or an
        ''' empty string if the process did not start or an exception was thrown.
        ''' </summary>
        Function RunCmd(cmdText As String, timeoutMs As Integer) As String
            Dim strOutPut As String = ""

            Dim myPro As New Process

            Dim psi As New ProcessStartInfo()
            psi.FileName = "cmd.exe"
            psi.Arguments = "/c " & cmdText
            psi.UseShellExecute = False
            psi.RedirectStandardInput = False
            psi.RedirectStandardOutput = True
            psi.CreateNoWindow = True
            myPro.StartInfo = psi

            Try
                If myPro.Start Then
                    ' A timeout of 0 waits without limit. Otherwise a process still running after
                    ' the timeout is ended.
                    Dim readTask = myPro.StandardOutput.ReadToEndAsync()
                    If timeoutMs = 0 Then
                        myPro.WaitForExit()
                    ElseIf Not myPro.WaitForExit(timeoutMs) Then
                        myPro.Kill()
                    End If
                    ' Output is kept only if the read completes within the same timeout; after a
                    ' kill this can still return what was written before the process ended.
                    If readTask.Wait(If(timeoutMs = 0, Threading.Timeout.Infinite, timeoutMs)) Then strOutPut = readTask.Result
                End If
            Catch ex As Exception

            Finally
                ' Close releases the process resources on every path, including when Start threw.
                myPro.Close()
            End Try

            Return strOutPut
        End Function
    End Module
End Namespace
