' Keeps three shared maps from a workbook's full local path to its cloud-side data: plain cloud
' files map to an object name, while shared-edit and shared-range files map to a JObject holding
' fileName, filePwd and optionally rangePermissions. The Excel open and before-save events call in
' here, and map membership decides the caption, the permission check, local backup, conflict
' detection against the server's LastModified and the upload. When the server copy is newer, a
' conflict form is given delegates from this class, and these later upload either the whole
' workbook or only its writable ranges and then save the local file with events off. Alongside sit
' helpers for throttled local backups and their cleanup, the friend tree view, recursive file
' listing, a periodic auto-upload timer and size formatting.
Imports Microsoft.Office.Interop
Imports System.IO
Imports System.Threading
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports VelnoMex.Constant
Imports VelnoMex.Utils
Imports VelnoMex.Component

Public Class TeamworkCommon
    ''' <summary>
    ''' Keyed by Workbook.FullName, so every lookup below must use the exact same full path; the
    ''' value is the object name passed to OSSControl.UpdataObject.
    ''' </summary>
    Private Shared mCloudFileList As New Dictionary(Of String, String)
    ''' <summary>
    ''' Each value's "fileName" is expected to contain a "/", because the text before the first one
    ''' is shown as the source in the window caption.
    ''' </summary>
    Private Shared mSharedEditFileList As New Dictionary(Of String, JObject)
    ''' <summary>
    ''' Consulted before the shared-edit map when a file opens, but after it when saving, so a path
    ''' present in both gets the range caption yet is saved as a shared-edit file.
    ''' </summary>
    Private Shared sharedRangeFileList As New Dictionary(Of String, Newtonsoft.Json.Linq.JObject)
    ''' <summary>
    ''' The first SaveToBackUp call queues CleanBackUp and sets this flag, so later calls skip the
    ''' cleanup.
    ''' </summary>
    Public Shared CleanFlag As Boolean = False
    ''' <summary>
    ''' Callback shapes handed to SharedEditConflictForm2: osswb is the downloaded server copy, wb
    ''' is the user's workbook and ossfullName is the object name.
    ''' </summary>
    Public Delegate Sub DTwoWbEqual(ByVal osswb As Excel.Workbook, ByVal wb As Excel.Workbook, ByVal ossfullName As String)
    Public Delegate Sub DSetTwoWbPosition(ByVal osswb As Excel.Workbook, ByVal wb As Excel.Workbook)
    ''' <summary>
    ''' thisLatWrite is the time the not-equal handlers compare against the server's LastModified
    ''' before uploading.
    ''' </summary>
    Public Delegate Sub DTwoWbNotEqual(ByVal osswb As Excel.Workbook, ByVal wb As Excel.Workbook, ByVal ossfullName As String, ByVal thisLatWrite As DateTime)
    ''' <summary>
    ''' Returns the field itself, so callers see and can change the live dictionary.
    ''' </summary>
    Public Shared ReadOnly Property SharedEditFileList As Dictionary(Of String, JObject)
        Get
            Return mSharedEditFileList
        End Get
    End Property


    ''' <summary>
    ''' Add-or-replace, so a second call for the same path just points it at the new object name; a
    ''' Nothing key throws and is only logged.
    ''' </summary>
    Public Shared Sub CloudFileListAdd(ByVal localfileName As String, ByVal ossfileName As String)
        Try
            If Not mCloudFileList.ContainsKey(localfileName) Then
                mCloudFileList.Add(localfileName, ossfileName)
            Else
                mCloudFileList(localfileName) = ossfileName
            End If
        Catch ex As Exception
            Log.Err(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The stored JObject is replaced whole rather than merged, so a later call drops any fields
    ''' the earlier object had.
    ''' </summary>
    Public Shared Sub SharedEditFileListAdd(ByVal localfileName As String, ByVal obj As JObject)
        Try
            If Not mSharedEditFileList.ContainsKey(localfileName) Then
                mSharedEditFileList.Add(localfileName, obj)
            Else
                mSharedEditFileList(localfileName) = obj
            End If
        Catch ex As Exception
            Log.Err(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Removing a path that is not present is a no-op.
    ''' </summary>
    Public Shared Sub SharedEditFileListDel(ByVal localfileName As String)
        Try
            If Not mSharedEditFileList.ContainsKey(localfileName) Then Return
            mSharedEditFileList.Remove(localfileName)
        Catch ex As Exception
            Log.Err(ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Same add-or-replace rule as the other two maps.
    ''' </summary>
    Public Shared Sub SharedRangeFileListAdd(ByVal localfileName As String, ByVal obj As JObject)
        Try
            If Not sharedRangeFileList.ContainsKey(localfileName) Then
                sharedRangeFileList.Add(localfileName, obj)
            Else
                sharedRangeFileList(localfileName) = obj
            End If
        Catch ex As Exception
            Log.Err(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Precedence is range map, then shared-edit map, then cloud map, and a workbook in none of
    ''' them keeps its caption. For fileName "u1/book.xlsx" the source part is "u1". A fileName
    ''' without "/" makes Substring throw, which is logged and leaves the caption unchanged.
    ''' </summary>
    Public Shared Sub TeamworkFileOpenEvent(ByVal wb As Excel.Workbook)
        Try
            If sharedRangeFileList.ContainsKey(wb.FullName) Then
                Dim tstr As String = CType(sharedRangeFileList(wb.FullName)("fileName"), String)
                wb.Windows.Item(1).Caption = "[协同编辑文件,部分权限:来自" & tstr.Substring(0, tstr.IndexOf("/")) & "]" & wb.Name
                ' Returning here keeps the shared-edit branch from overwriting the range caption.
                Return
            End If
            If mSharedEditFileList.ContainsKey(wb.FullName) Then
                Dim tstr As String = CType(mSharedEditFileList(wb.FullName)("fileName"), String)
                wb.Windows.Item(1).Caption = "[协同编辑文件:来自" & tstr.Substring(0, tstr.IndexOf("/")) & "]" & wb.Name
            ElseIf mCloudFileList.ContainsKey(wb.FullName) Then
                wb.Windows.Item(1).Caption = "[云端]" & wb.Name
            End If
        Catch ex As Exception
            Log.Err(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Uploads a copy under a fixed temporary name in LocalDirectory. Any open workbook with that
    ''' path is closed first, because Excel holds it open and the delete and SaveCopyAs would fail.
    ''' Wb must be in the cloud map, otherwise the lookup throws and is only logged.
    ''' </summary>
    Private Shared Sub CloudFileBeforeSave(ByVal Wb As Excel.Workbook)
        Dim bakwbFullName As String = IO.Path.Combine(OSSControl.LocalDirectory, "云端文件" & Wb.Name & "临时文件.xlsx")
        Try
            For Each wbs As Excel.Workbook In GLB.xlApp.Workbooks
                If wbs.FullName = bakwbFullName Then
                    wbs.Close()
                End If
            Next
            ' File.Delete does not throw when the file is absent, so the first save needs no
            ' existence check.
            File.Delete(bakwbFullName)
            Wb.SaveCopyAs(bakwbFullName)
            OSSControl.UpdataObject(mCloudFileList(Wb.FullName), bakwbFullName)
            Waiter.ShowMsg("保存完成", "", False, 0, False, False)
        Catch ex As Exception
            Log.Err(ex.Message)
        End Try
        ' Runs after the catch as well, so the wait form closes even when the upload fails.
        Waiter.CloseForm()
    End Sub

    ''' <summary>
    ''' Routes by map in a fixed order: shared-edit, then shared-range, then plain cloud. Setting
    ''' Cancel stops Excel's own save, and the callbacks or UpadteRange then save the local file
    ''' themselves with events off.
    ''' </summary>
    Public Shared Sub TeamworkFileBeforeSaveEvent(ByVal Wb As Excel.Workbook, ByVal SaveAsUI As Boolean, ByRef Cancel As Boolean)
        ' These application settings are captured here and put back in Finally, because the
        ' branches below and their helpers switch off events, alerts, screen updating and
        ' visibility.
        Dim tisS As Boolean = GLB.xlApp.ScreenUpdating
        Dim tvisible As Boolean = GLB.xlApp.Visible
        Dim tDisplayAlerts As Boolean = GLB.xlApp.DisplayAlerts
        Dim tEnableEvents As Boolean = GLB.xlApp.EnableEvents
        Try
            If mSharedEditFileList.ContainsKey(Wb.FullName) Then
                If mSharedEditFileList(Wb.FullName).Property("rangePermissions") IsNot Nothing Then
                    ' Only the first rangePermissions entry is checked, and a second element of 0
                    ' counts as read-only, so the save is cancelled before any backup or upload.
                    If CType(mSharedEditFileList(Wb.FullName)("rangePermissions")(0)(1), Integer) = 0 Then
                        MsgBox("只有读取的权限，没有进行修改的权限!", MsgBoxStyle.Information, "没有修改权限")
                        Cancel = True
                        Return
                    End If
                End If
                ' The backup is taken before the conflict check, so the local state is kept even
                ' when the save is cancelled below.
                SaveToBackUp(Wb)
                '协同编辑打开的文档时，对比OSS文件版本和本地文件版本，如果OSS文件比文件打开时新，说明已经被其他的人修改，需要转到对比文档
                Dim backFullName As String = IO.Path.Combine(OSSControl.LocalDirectory, "协同编辑文件" & Wb.Name + "他们的版本" + ".xlsx")

                ' The previous "their version" copy may still be open from an earlier conflict and
                ' must be closed before it can be deleted and downloaded again.
                For Each wbs As Excel.Workbook In GLB.xlApp.Workbooks
                    If wbs.FullName = backFullName Then
                        wbs.Close()
                    End If
                Next
                File.Delete(backFullName)
                Dim ossfileName As String = CType(mSharedEditFileList(Wb.FullName)("fileName"), String)
                ' The access token is refreshed before the metadata and download calls that use
                ' ossfileName.
                OSSControl.GetSharedFileRangeAccessToken(ossfileName)
                Dim lastWriteTime As DateTime = New FileInfo(Wb.FullName).LastWriteTimeUtc
                Dim GMTTime As DateTime = OSSControl.GetObjectMeta(ossfileName).LastModified
                ' Allows 30 seconds of slack: with a local write time of 10:00:00, a server time
                ' of 10:00:20 uploads normally, while 10:00:31 is treated as someone else's newer
                ' save.
                If lastWriteTime.AddMilliseconds(30000) < GMTTime Then
                    ' Stops Excel writing the local file; the delegate the form calls does the
                    ' saving instead.
                    Cancel = True
                    OSSControl.GetSharedFile(ossfileName, backFullName)
                    ' The fifth positional argument of Workbooks.Open is the password, taken from
                    ' the stored filePwd.
                    Dim backWb As Excel.Workbook = GLB.xlApp.Workbooks.Open(backFullName, , , , mSharedEditFileList(Wb.FullName)("filePwd").ToString)
                    Dim dequ = New DTwoWbEqual(AddressOf TwoWbEqualSub)
                    Dim dsettwowbp = New DSetTwoWbPosition(AddressOf SetTwoWbPositionSub)
                    Dim dnequ = New DTwoWbNotEqual(AddressOf TwoWbNotEqualSub)
                    Dim conform = New SharedEditConflictForm2(ossfileName, GMTTime, backWb, Wb, dequ, dnequ, dsettwowbp)
                    Try
                        ' Show is non-modal, so this method returns at once and Finally restores
                        ' the application settings while the form is still open.
                        conform.Show()
                    Catch ex As Exception

                    End Try

                Else
                    ' No conflict: a uniquely named temporary copy is uploaded and deleted, and
                    ' because Cancel stays False Excel then saves the local file itself.
                    Dim bakRefstr As String = FileHelper.GenNearlyFullFileName(IO.Path.Combine(OSSControl.TempDirectory, Wb.Name))
                    Wb.SaveCopyAs(bakRefstr)
                    OSSControl.UpdataObject(ossfileName, bakRefstr)
                    File.Delete(bakRefstr)
                    CommHelper.MSGTT("修改已更新", vbOKOnly, "calvevo")
                End If
                Return
            End If
            If sharedRangeFileList.ContainsKey(Wb.FullName) Then
                Dim sharedRangeFileInfo As Newtonsoft.Json.Linq.JObject = sharedRangeFileList(Wb.FullName)
                Dim ossfileName As String = CType(sharedRangeFileInfo("fileName"), String)
                Dim fileName As String = ossfileName.Split("/"c).Last
                Dim filePassword As String = sharedRangeFileInfo("filePwd")
                Dim rangePermissions As Newtonsoft.Json.Linq.JArray = sharedRangeFileInfo("rangePermissions")
                ' Maps sheet names to the writable ranges taken from rangePermissions; an empty
                ' result returns with Cancel still False, so Excel saves locally and nothing is
                ' uploaded.
                Dim shWrRng As Dictionary(Of String, Excel.Range) = CloudFilePane.GetSheetRangeWriteDic(Wb, rangePermissions)
                If shWrRng.Count = 0 Then Return
                ' From here on Excel never saves the file itself; UpadteRange or a conflict
                ' callback does it with events off.
                Cancel = True
                Dim latWrite As DateTime = New FileInfo(Wb.FullName).LastWriteTimeUtc
                Dim ossLat As DateTime = OSSControl.GetObjectMeta(ossfileName).LastModified
                If (latWrite.AddMilliseconds(30000) < ossLat) Then
                    Cancel = True
                    Dim bakFullName As String = FileHelper.GenNearlyFullFileName(IO.Path.Combine(OSSControl.TempDirectory, Wb.Name))
                    ' The server copy is opened on the same sheet index with its own caption, and
                    ' positioning is done right here, which is why the positioning delegate below
                    ' is empty.
                    Dim backWb As Excel.Workbook = CloudFilePane.OpenRangePermissionsFile(sharedRangeFileInfo, bakFullName)
                    backWb.Activate()
                    backWb.Worksheets(Wb.ActiveSheet.index).activate()
                    backWb.Application.ActiveWindow.Caption = "[协同编辑文件,在您之前提交的有冲突的文件:来自" & ossfileName.Substring(0, ossfileName.IndexOf("/")) & "]" & backWb.Name
                    Wb.Activate()
                    Wb.Windows.SyncScrollingSideBySide = True
                    ' CompareSideBySideWith finds the other window by caption, so the caption set
                    ' above must be in place first.
                    Wb.Application.Windows.CompareSideBySideWith(backWb.Windows.Item(1).Caption)
                    Dim dequ = New DTwoWbEqual(AddressOf SharedRangeTwoWbEqualSub)
                    Dim dsettwowbp = New DSetTwoWbPosition(Sub()

                                                           End Sub)
                    Dim dnequ = New DTwoWbNotEqual(AddressOf SharedRangeTwoWbNotEqualSub)
                    Dim conform = New SharedEditConflictForm2(ossfileName, ossLat, backWb, Wb, dequ, dnequ, dsettwowbp)
                    Try
                        conform.Show()
                    Catch ex As Exception

                    End Try
                Else
                    ' Merges only the writable ranges into a fresh server copy, uploads it and
                    ' saves the local file.
                    UpadteRange(Wb, ossfileName, filePassword, shWrRng)
                    CommHelper.MSGTT("修改已更新", vbOKOnly, "calvevo")
                End If
                Return
            End If
            ' Plain cloud files are backed up and uploaded, and Excel then saves the local file as
            ' usual.
            If mCloudFileList.ContainsKey(Wb.FullName) Then
                SaveToBackUp(Wb)
                CloudFileBeforeSave(Wb)
            End If
        Catch ex As Exception
            Log.Err(ex.Message)
            ' Errors are logged and shown, and Finally still runs.
            MsgBox(ex.Message, MsgBoxStyle.Information)
        Finally
            Waiter.CloseForm()
            GLB.xlApp.DisplayAlerts = tDisplayAlerts
            GLB.xlApp.EnableEvents = tEnableEvents
            GLB.xlApp.ScreenUpdating = tisS
            ' Visibility is restored only outside WPS.
            If Not GLB.isWPS Then
                GLB.xlApp.Visible = tvisible
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Discards the server copy and overwrites the server object with the user's whole workbook,
    ''' then saves the local file.
    ''' </summary>
    Public Shared Sub TwoWbEqualSub(ByVal osswb As Excel.Workbook, ByVal wb As Excel.Workbook, ByVal ossfullName As String)
        Dim ossfileFullName As String = osswb.FullName
        GLB.xlApp.DisplayAlerts = False
        osswb.Close()
        File.Delete(ossfileFullName)
        Dim bakRefstr As String = FileHelper.GenNearlyFullFileName(IO.Path.Combine(OSSControl.TempDirectory, wb.Name))
        wb.SaveCopyAs(bakRefstr)
        OSSControl.UpdataObject(ossfullName, bakRefstr)
        File.Delete(bakRefstr)
        CommHelper.MSGTT("修改已更新", vbOKOnly, "calvevo")
        ' Events are off during wb.Save so this save does not fire TeamworkFileBeforeSaveEvent
        ' again and repeat the conflict check.
        GLB.xlApp.EnableEvents = False
        wb.Save()
        GLB.xlApp.EnableEvents = True
    End Sub
    ''' <summary>
    ''' Reads the range entry by wb.FullName, so wb must still be in sharedRangeFileList; only the
    ''' writable ranges reach the server.
    ''' </summary>
    Public Shared Sub SharedRangeTwoWbEqualSub(ByVal osswb As Excel.Workbook, ByVal wb As Excel.Workbook, ByVal ossfullName As String)
        Dim ossfileFullName As String = osswb.FullName
        GLB.xlApp.DisplayAlerts = False
        osswb.Close()
        File.Delete(ossfileFullName)
        Dim sharedRangeFileInfo As Newtonsoft.Json.Linq.JObject = sharedRangeFileList(wb.FullName)
        Dim filePassword As String = sharedRangeFileInfo("filePwd")
        Dim rangePermissions As Newtonsoft.Json.Linq.JArray = sharedRangeFileInfo("rangePermissions")
        Dim shWrRng As Dictionary(Of String, Excel.Range) = CloudFilePane.GetSheetRangeWriteDic(wb, rangePermissions)
        UpadteRange(wb, ossfullName, filePassword, shWrRng)
        CommHelper.MSGTT("修改已更新", vbOKOnly, "calvevo")
    End Sub

    ''' <summary>
    ''' Downloads the current server object and pastes each area of the writable ranges to the same
    ''' address on the sheet with the same name, so other people's edits outside those ranges
    ''' survive. For example, shWrRng("Sheet1") = A1:B2,D5 copies two areas, to Sheet1!A1:B2 and
    ''' Sheet1!D5. The server copy is then saved and uploaded, and finally the local workbook is
    ''' saved with events off.
    ''' </summary>
    Private Shared Sub UpadteRange(ByVal wb As Excel.Workbook, ByVal ossfullName As String, ByVal filePwd As String, ByRef shWrRng As Dictionary(Of String, Excel.Range))
        OSSControl.GetSharedFileRangeAccessToken(ossfullName)
        Dim bakDirectory As String = OSSControl.TempDirectory()
        Dim bakFullName As String = FileHelper.GenNearlyFullFileName(IO.Path.Combine(bakDirectory, wb.Name))
        OSSControl.GetObject(ossfullName, bakFullName)
        GLB.xlApp.ScreenUpdating = False
        Dim backWbb As Excel.Workbook = Nothing
        Try
            backWbb = GLB.xlApp.Workbooks.Open(bakFullName, , , , filePwd)
            GLB.xlApp.Visible = False
            ' The keys are sheet names; if the server copy has no sheet with that name, the error
            ' reaches the caller after Finally has cleaned up.
            For Each subName As String In shWrRng.Keys
                For Each ra As Excel.Range In shWrRng(subName).Areas
                    ra.Copy(backWbb.Worksheets(subName).Range(ra.Address))
                Next
            Next
            GLB.xlApp.EnableEvents = False
            GLB.xlApp.DisplayAlerts = False
            backWbb.Save()
            backWbb.Close()
            ' Cleared so Finally does not close the already closed workbook a second time.
            backWbb = Nothing
            OSSControl.UpdataObject(ossfullName, bakFullName)
            ' Events are still off from above, so this local save does not re-enter the
            ' before-save handler.
            wb.Save()
        Finally
            ' A failed step still closes the server copy, deletes it and shows Excel again.
            If backWbb IsNot Nothing Then backWbb.Close(False)
            File.Delete(bakFullName)
            ' These are set to fixed values rather than the earlier ones;
            ' TeamworkFileBeforeSaveEvent's Finally restores the captured settings when it is the
            ' caller.
            GLB.xlApp.EnableEvents = True
            GLB.xlApp.Visible = True
            GLB.xlApp.ScreenUpdating = True
        End Try
    End Sub

    ''' <summary>
    ''' Puts the server copy on the same sheet index as the user's active sheet and appends a suffix
    ''' to the user's caption, so the two windows have different captions and CompareSideBySideWith
    ''' can find the server window.
    ''' </summary>
    Public Shared Sub SetTwoWbPositionSub(ByVal osswb As Excel.Workbook, ByVal wb As Excel.Workbook)
        osswb.Worksheets(wb.ActiveSheet.index).activate()
        wb.Activate()
        wb.Windows.Item(1).Caption &= "我的版本"
        wb.Windows.SyncScrollingSideBySide = True
        wb.Application.Windows.CompareSideBySideWith(osswb.Windows.Item(1).Caption)
    End Sub

    Public Shared Sub TwoWbNotEqualSub(ByVal osswb As Excel.Workbook, ByVal wb As Excel.Workbook, ByVal ossfullName As String, ByVal lastWriteTime As DateTime)

        ' The server copy is closed and deleted first, so the retried check below can download a
        ' fresh one to the same path.
        Dim ossfileFullName As String = osswb.FullName
        GLB.xlApp.DisplayAlerts = False
        osswb.Close()
        File.Delete(ossfileFullName)
        OSSControl.GetSharedFileRangeAccessToken(ossfullName)
        Dim GMTTime As DateTime = OSSControl.GetObjectMeta(ossfullName).LastModified
        ' The server is checked again after the form. If it is still newer than the time passed
        ' in, the whole save check runs again and may show the form again. If it does not cancel,
        ' no Excel save follows, so the local file is saved here.
        If lastWriteTime < GMTTime Then
            Dim rerunCancel As Boolean = False
            TeamworkFileBeforeSaveEvent(wb, False, rerunCancel)
            If Not rerunCancel Then
                GLB.xlApp.EnableEvents = False
                wb.Save()
                GLB.xlApp.EnableEvents = True
            End If
        Else
            ' The server has not changed since the time given, so the whole local workbook is
            ' uploaded and then saved locally with events off.
            Dim bakRefstr As String = FileHelper.GenNearlyFullFileName(IO.Path.Combine(OSSControl.TempDirectory, wb.Name))
            wb.SaveCopyAs(bakRefstr)
            OSSControl.UpdataObject(ossfullName, bakRefstr)
            File.Delete(bakRefstr)
            CommHelper.MSGTT("修改已更新", vbOKOnly, "calvevo")
            GLB.xlApp.EnableEvents = False
            wb.Save()
            GLB.xlApp.EnableEvents = True
        End If
    End Sub

    ''' <summary>
    ''' Range counterpart of TwoWbNotEqualSub: if the server is newer the whole save check runs
    ''' again, otherwise only the writable ranges are merged and uploaded.
    ''' </summary>
    Public Shared Sub SharedRangeTwoWbNotEqualSub(ByVal osswb As Excel.Workbook, ByVal wb As Excel.Workbook, ByVal ossfullName As String, ByVal lastWriteTime As DateTime)

        Dim ossfileFullName As String = osswb.FullName
        GLB.xlApp.DisplayAlerts = False
        osswb.Close()
        File.Delete(ossfileFullName)
        OSSControl.GetSharedFileRangeAccessToken(ossfullName)
        Dim GMTTime As DateTime = OSSControl.GetObjectMeta(ossfullName).LastModified
        If lastWriteTime < GMTTime Then
            ' The literal False is passed ByRef through a temporary, so any Cancel set by the
            ' rerun is not seen here.
            TeamworkFileBeforeSaveEvent(wb, False, False)
        Else
            Dim sharedRangeFileInfo As Newtonsoft.Json.Linq.JObject = sharedRangeFileList(wb.FullName)
            Dim filePassword As String = sharedRangeFileInfo("filePwd")
            Dim rangePermissions As Newtonsoft.Json.Linq.JArray = sharedRangeFileInfo("rangePermissions")
            Dim shWrRng As Dictionary(Of String, Excel.Range) = CloudFilePane.GetSheetRangeWriteDic(wb, rangePermissions)
            UpadteRange(wb, ossfullName, filePassword, shWrRng)
        End If
    End Sub
    ''' <summary>
    ''' Groups share records by fileName, and each record becomes {fileName, toUser, addTime,
    ''' permission}. Records are appended to existing keys, so calling this twice with the same JSON
    ''' duplicates them. A record missing a field throws and is logged, keeping the records added
    ''' before it.
    ''' </summary>
    Public Shared Sub SetSharedEditFileDic(ByVal filelist As String, ByRef filedic As Dictionary(Of String, List(Of String())))
        Try
            Dim fjarr As New JArray
            ' Input that is not a JSON array fails here and is only logged.
            fjarr = JsonConvert.DeserializeObject(filelist)
            For i As Integer = 0 To fjarr.Count - 1
                Dim fobj As JObject = fjarr(i)
                If Not filedic.ContainsKey(fobj("fileName").ToString) Then
                    filedic.Add(fobj("fileName").ToString, New List(Of String()))
                End If
                Dim ffieldlist As String() = {fobj("fileName").ToString, fobj("toUser").ToString, fobj("addTime").ToString, fobj("permission").ToString}
                filedic(fobj("fileName").ToString).Add(ffieldlist)
            Next
        Catch ex As Exception
            Log.Err(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Breadth-first walk using a queue. Every file's path is added relative to prefix with forward
    ''' slashes: with prefix "C:\d", the file "C:\d\a\b.xlsx" becomes "a/b.xlsx", since
    ''' prefix.Length + 1 also drops the separator. count is incremented, not reset, once per file,
    ''' and On Error Resume Next lets the walk go on past a failing statement.
    ''' </summary>
    Public Shared Sub CountFiles(ByVal path As String, ByVal prefix As String, ByRef count As Integer, ByRef fjarr As JArray)
        On Error Resume Next
        '创建FileSystemInfo类对象
        Dim FatherFolder As DirectoryInfo = New DirectoryInfo(path)
        Dim fileQueue As Queue(Of DirectoryInfo) = New Queue(Of DirectoryInfo)
        fileQueue.Enqueue(FatherFolder)
        Dim sdir As DirectoryInfo
        While fileQueue.Count > 0
            sdir = fileQueue.Dequeue()
            '获取文件夹所有文件
            For Each file As DirectoryInfo In sdir.GetDirectories
                fileQueue.Enqueue(file)
            Next
            For Each file As FileInfo In sdir.GetFiles
                fjarr.Add(file.FullName.Remove(0, prefix.Length + 1).Replace("\", "/"))
                count += 1
            Next
        End While
    End Sub

    ''' <summary>
    ''' Rebuilds the tree with groups as top nodes (key and text are the group name, image 26) and
    ''' friends as children (key friendName, image 25, Tag holding the note name). An empty server
    ''' list creates a default group on the server and shows only that group. Any error is swallowed
    ''' and the list built so far is returned.
    ''' </summary>
    Public Shared Function InitFriendsTreeView(ByRef TreeView_ As TreeView, ByRef imageList1 As ImageList) As List(Of String())
        Dim friendList As New List(Of String())
        Try
            TreeView_.Nodes.Clear()
            TreeView_.ImageList = imageList1
            Dim fList As String = ServerHelp.GetFriends(Nothing)
            Dim jarr As JArray = JsonConvert.DeserializeObject(fList)
            If jarr.Count = 0 Then
                Dim groupstr As String = "我的好友"
                Dim fobj As New JObject From {
                    {"userName", ServerHelp.GetuserName()},
                    {"friendName", ""},
                    {"friendGroup", groupstr},
                    {"relationship", 0}
                }
                ServerHelp.AddGroup(fobj)
                TreeView_.Nodes.Add(groupstr, groupstr, 26, 26)
                Return friendList
            End If

            For i As Integer = 0 To jarr.Count - 1
                Dim fobj As JObject = jarr(i)
                Dim friendstr As String = CType(fobj("friendName"), String)
                Dim groupstr As String = CType(fobj("friendGroup"), String)
                Dim fnoteName As String = CType(fobj("friendNoteName"), String)
                Dim relationship As Integer = CType(fobj("relationship"), Integer)
                Dim addTime As String = CType(fobj("addTime"), String)

                Dim DisplayName As String = ""
                ' With note "Li" and name "u1" the display text is "Li(u1)"; with a blank note it
                ' is just "u1".
                If fnoteName Is Nothing OrElse fnoteName.Trim() = "" Then
                    DisplayName = friendstr
                Else
                    DisplayName = fnoteName + "(" + friendstr + ")"
                End If

                ' Every row is returned, including rows with an empty friendName that only create
                ' a group node.
                friendList.Add({friendstr, fnoteName, DisplayName})
                ' Both branches add the friend the same way; the only difference is that the group
                ' node is created first when it is missing.
                If Not TreeView_.Nodes.ContainsKey(groupstr) Then
                    TreeView_.Nodes.Add(groupstr, groupstr, 26, 26)
                    If friendstr = "" Then
                        Continue For
                    End If
                    TreeView_.Nodes.Item(groupstr).Nodes.Add(friendstr, DisplayName, 25, 25).Tag = fnoteName
                Else
                    If friendstr = "" Then
                        Continue For
                    End If
                    TreeView_.Nodes.Item(groupstr).Nodes.Add(friendstr, DisplayName, 25, 25).Tag = fnoteName
                End If
            Next
        Catch ex As Exception
        End Try
        Return friendList
    End Function


    ''' <summary>
    ''' Keeps at most one backup per workbook path every ten minutes, in a per-user BackUp folder;
    ''' errors are ignored by On Error Resume Next.
    ''' </summary>
    Public Shared Sub SaveToBackUp(ByVal Wb As Excel.Workbook)
        On Error Resume Next
        If CleanFlag = False Then
            ThreadPool.QueueUserWorkItem(AddressOf CleanBackUp)
            CleanFlag = True
        End If
        Dim backDirectory As String = IO.Path.Combine(OSSControl.LocalDirectory, ServerHelp.GetuserName & "BackUp")
        If Not Directory.Exists(backDirectory) Then
            Directory.CreateDirectory(backDirectory)
        End If
        ' The encryption here only derives a prefix that stays the same for the same full path, so
        ' repeated saves of one workbook hit the same backup file name while equal names in
        ' different folders differ.
        Dim baki As New Simple3Des("qazwsx")
        Dim u As String = ""
        u = baki.EncryptData(Wb.FullName).Substring(0, 10)
        ' Characters not allowed in file names are stripped, so the prefix can end up shorter than
        ' ten characters.
        u = u.Replace("/", "").Replace("\", "").Replace(":", "").Replace("*", "").Replace("?", "").Replace("""", "").Replace("<", "").Replace(">", "").Replace("|", "").Trim
        Dim backbookName As String = u & Wb.Name
        Dim backbookfullName As String = IO.Path.Combine(backDirectory, backbookName)
        If File.Exists(backbookfullName) Then
            Dim fi As New IO.FileInfo(backbookfullName)
            ' For a backup last written at 09:55, a save at 10:03 is skipped, while one at 10:06
            ' renames the old copy and writes a new one.
            If Date.Now < fi.LastWriteTime.AddMinutes(10) Then
                Return
            Else
                ' The old backup is moved to a free numbered name from ReNameWb, so the fixed name
                ' is free again for the fresh copy.
                Rename(backbookfullName, ReNameWb(backbookfullName))
                Wb.SaveCopyAs(backbookfullName)
            End If
        Else
            Wb.SaveCopyAs(backbookfullName)
        End If

    End Sub

    ''' <summary>
    ''' For "x.xlsx" it tries "x1.xlsx", then "x2.xlsx" and so on; the number is always added to the
    ''' original base name. A path that does not exist is returned unchanged.
    ''' </summary>
    Public Shared Function ReNameWb(ByVal oldFullName As String) As String
        On Error Resume Next
        Dim i As Integer = 1
        Dim newFullName As String = oldFullName
        While (File.Exists(newFullName))
            Dim newName As String = Path.GetFileNameWithoutExtension(oldFullName) & i.ToString
            newFullName = IO.Path.Combine(Path.GetDirectoryName(oldFullName), newName & Path.GetExtension(oldFullName))
            i += 1
        End While
        Return newFullName
    End Function

    ''' <summary>
    ''' Deletes backup files whose last write is more than seven days old; SaveToBackUp runs it on a
    ''' thread-pool thread.
    ''' </summary>
    Public Shared Function CleanBackUp() As Boolean
        On Error Resume Next
        Dim DieTime As Double = 7
        Dim backDirectory As String = IO.Path.Combine(OSSControl.LocalDirectory, ServerHelp.GetuserName & "BackUp")
        Dim d As DirectoryInfo = New DirectoryInfo(backDirectory)
        For Each fi As FileInfo In d.GetFiles
            If Date.Now > fi.LastWriteTime.AddDays(DieTime) Then
                fi.Delete()
            End If
        Next
    End Function

    Public Shared Sub CloseCloudFiles()
        For Each wb As Excel.Workbook In GLB.xlApp.Workbooks


            ' Every open workbook found in any of the three maps is closed without prompts, so
            ' unsaved changes there are discarded.
            If mCloudFileList.ContainsKey(wb.FullName) = True Or mSharedEditFileList.ContainsKey(wb.FullName) = True Or sharedRangeFileList.ContainsKey(wb.FullName) = True Then
                GLB.xlApp.DisplayAlerts = False
                wb.Close()
            End If
        Next
    End Sub

    ''' <summary>
    ''' The workbook the delayed timer activates; a later ActiveWb call replaces it before the timer
    ''' fires.
    ''' </summary>
    Private Shared mCurWb As Excel.Workbook = Nothing
    Shared timerReActive As Timers.Timer
    ''' <summary>
    ''' Defers activation by a one-shot 200 ms timer, so the workbook is activated after the current
    ''' Excel event has finished. System.Timers.Timer raises Elapsed on a thread-pool thread.
    ''' </summary>
    Public Shared Sub ActiveWb(ByVal wb As Excel.Workbook)
        Try
            mCurWb = wb
            timerReActive = New System.Timers.Timer With
            {.AutoReset = False,
                .Enabled = True,
                .Interval = 200
            }
            AddHandler timerReActive.Elapsed, AddressOf ActiveWbEvent
        Catch ex As Exception
            Log.Err("ActiveWb" & ex.ToString)
        End Try
    End Sub


    Public Shared Sub ActiveWbEvent()
        If mCurWb IsNot Nothing Then mCurWb.Activate()

        ' The timer is disposed after its single run; the next ActiveWb call creates a new one.
        timerReActive.Enabled = False
        timerReActive.Dispose()

    End Sub


    ''' <summary>
    ''' WithEvents lets the Handles clause on TimerAutoSave_Tick attach to whichever timer instance
    ''' is assigned here.
    ''' </summary>
    Private Shared WithEvents timerAutoSave As System.Timers.Timer = Nothing
    ''' <summary>
    ''' The interval comes from the config in milliseconds; an existing timer is reused and only its
    ''' interval is reset.
    ''' </summary>
    Public Shared Sub StartAutoSaveTimer()
        If timerAutoSave Is Nothing Then
            timerAutoSave = New System.Timers.Timer()
        End If
        With timerAutoSave
            .Interval = CloundFileMag.TeamworkConfig.UpdateTimeIntervel
            .Enabled = True
        End With
    End Sub

    Private Shared Sub TimerAutoSave_Tick() Handles timerAutoSave.Elapsed
        On Error Resume Next
        ' An interval below 1000 ms turns auto-save off until StartAutoSaveTimer is called again.
        If timerAutoSave.Interval < 1000 Then
            timerAutoSave.Enabled = False
            Return
        End If
        ' Stopping during the refresh keeps a slow upload from overlapping the next tick, and the
        ' interval is re-read so config changes apply from the next cycle.
        timerAutoSave.Stop()
        RefreshUpdate(True)
        timerAutoSave.Interval = CloundFileMag.TeamworkConfig.UpdateTimeIntervel
        timerAutoSave.Start()

    End Sub


    ''' <summary>
    ''' Pushes the local directory to the cloud; any result not starting with "OK" ends the run,
    ''' showing the message unless HideMsg is set. On success it refreshes the listing and uploads
    ''' every open cloud workbook that exists on disk.
    ''' </summary>
    Public Shared Sub RefreshUpdate(Optional ByVal HideMsg As Boolean = False)
        On Error Resume Next '如果发生异常，还是要回复锁定
        If CloundFileMag.TeamworkConfig.UpdateShowWaitForm = True Then
            Waiter.ShowMsg("文件自动保存中...", "", False, 0, False, False)
        End If
        Dim ret As String = OSSControl.LocalDirectoryUpdateToCloud()
        If ret.StartsWith("OK") = False Then
            If HideMsg = False Then
                CommHelper.MSGTT(ret, MsgBoxStyle.OkOnly, "calvevo")
            End If
            Waiter.CloseForm()
            Return
        End If
        OSSControl.RefreshDirectory(Nothing)
        CloundFileMag.SaveStateBar()
        Dim wblist As Excel.Workbooks = GLB.xlApp.Workbooks
        For Each wb As Excel.Workbook In wblist
            ' Skips workbooks whose FullName is not a file on disk, such as ones never saved.
            If Not File.Exists(wb.FullName) Then Continue For
            If mCloudFileList.ContainsKey(wb.FullName) Then
                SaveToBackUp(wb)
                CloudFileBeforeSave(wb)
            End If
        Next
        Waiter.CloseForm()
        CloundFileMag.RecoverStateBar()
    End Sub

    ''' <summary>
    ''' Thresholds are inclusive at the top: 1536 gives "1.50KB", and 1048576 gives "1024.00KB"
    ''' rather than megabytes; "f2" uses the current culture's decimal separator.
    ''' </summary>
    Public Shared Function ToFriendlyLength(ByVal lengthOfDocument As Long) As String
        Try
            If lengthOfDocument < 1024 Then
                Return String.Format((lengthOfDocument).ToString("f2") + "B")
            ElseIf lengthOfDocument >= 1024 AndAlso lengthOfDocument <= Math.Pow(1024, 2) Then
                Return String.Format((lengthOfDocument / 1024).ToString("f2") + "KB")
            ElseIf lengthOfDocument > Math.Pow(1024, 2) AndAlso lengthOfDocument <= Math.Pow(1024, 3) Then
                Return String.Format((lengthOfDocument / 1024 / 1024).ToString("f2") + "M")
            Else
                Return String.Format((lengthOfDocument / 1024 / 1024 / 1024).ToString("f2") + "GB")
            End If
        Catch ex As Exception
            Log.Err(ex.Message)
        Finally
        End Try
        ' Reached only when formatting throws.
        Return "0B"
    End Function
End Class
