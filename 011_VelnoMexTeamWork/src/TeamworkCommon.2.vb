' Tracks workbooks that came from cloud storage in three shared dictionaries, each keyed by the
' workbook's local full path: plain cloud files, shared-edit files, and shared files with
' per-range permissions. The open and before-save handlers look a workbook up in these
' dictionaries, so the Add methods must run before the workbook is opened or saved. On save, the
' local file's write time is compared with the remote object's last-modified time. The changes are
' then either uploaded, or a conflict form is shown whose callbacks later close the downloaded
' copy and upload the whole workbook or only the writable ranges. Size formatting, share-list
' parsing and the friends tree are standalone helpers.
Imports VelnoMex.Constant
Imports System.IO
Imports System.Web
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Tools
Imports Microsoft.Win32
Imports System.Net.Mail
Imports VelnoMex.Utils
Imports VelnoMex.Utils.FileHelper
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports VelnoMex.Component

Partial Public Class TeamworkCommon

    ''' <summary>
    ''' Returns the dictionary instance itself, so callers read and change the same entries that the
    ''' save handler uses.
    ''' </summary>
    Public Shared ReadOnly Property SharedEditFileList As Dictionary(Of String, JObject)
        Get
            Return mSharedEditFileList
        End Get
    End Property
    ''' <summary>
    ''' Holds range-permission shares keyed by local full path. Each JObject is read for "fileName"
    ''' (the remote object name), "filePwd" and "rangePermissions".
    ''' </summary>
    Private Shared sharedRangeFileList As New Dictionary(Of String, JObject)

    ''' <summary>
    ''' Inserts or replaces the remote name for a local path. The key has to equal Workbook.FullName
    ''' exactly, because the open, save and close handlers look it up that way. A Nothing key raises
    ''' inside the Try and is only logged.
    ''' </summary>
    Public Shared Sub CloudFileListAdd(ByVal localfileName As String, ByVal ossfileName As String)
        Try
            If mCloudFileList.ContainsKey(localfileName) = False Then
                mCloudFileList.Add(localfileName, ossfileName)
            Else
                mCloudFileList(localfileName) = ossfileName

            End If
        Catch ex As Exception
            Log.Err(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same insert-or-replace rule, storing the whole share record whose "fileName",
    ''' "filePwd" and "rangePermissions" the save handler reads later.
    ''' </summary>
    Public Shared Sub SharedEditFileListAdd(ByVal localfileName As String, ByVal obj As JObject)
        Try
            If mSharedEditFileList.ContainsKey(localfileName) = False Then
                mSharedEditFileList.Add(localfileName, obj)
            Else
                mSharedEditFileList(localfileName) = obj
            End If
        Catch ex As Exception
            Log.Err(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Removing a path that is not present does nothing.
    ''' </summary>
    Public Shared Sub SharedEditFileListDel(ByVal localfileName As String)
        Try
            If mSharedEditFileList.ContainsKey(localfileName) = False Then
            Else
                mSharedEditFileList.Remove(localfileName)
            End If
        Catch ex As Exception
            Log.Err(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Inserts or replaces a range-permission share. The open handler tests this dictionary before
    ''' the shared-edit one, but the save handler tests it after. A path present in both is
    ''' therefore labeled as range-permission on open but saved through the shared-edit branch.
    ''' </summary>
    Public Shared Sub SharedRangeFileListAdd(ByVal localfileName As String, ByVal obj As JObject)
        Try
            If sharedRangeFileList.ContainsKey(localfileName) = False Then
                sharedRangeFileList.Add(localfileName, obj)
            Else
                sharedRangeFileList(localfileName) = obj
            End If
        Catch ex As Exception
            Log.Err(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Labels the window caption by the first dictionary that holds the path, checked in the order
    ''' range, shared-edit, cloud. An untracked workbook keeps its caption.
    ''' </summary>
    Public Shared Sub TeamworkFileOpenEvent(ByVal wb As Excel.Workbook)
        Try
            If sharedRangeFileList.ContainsKey(wb.FullName) Then
                Dim ossFileName As String = sharedRangeFileList(wb.FullName)("fileName")
                ' The source shown is the remote name up to its first slash, e.g.
                ' "owner/report.xlsx" gives "owner". A name with no slash makes IndexOf return -1
                ' and Substring throw; the error is only logged and the caption is unchanged.
                wb.Windows(1).Caption = "[协同编辑文件,部分权限:来自" & ossFileName.Substring(0, ossFileName.IndexOf("/")) & "]" & wb.Name
            ElseIf mSharedEditFileList.ContainsKey(wb.FullName) Then
                Dim ossFileName As String = mSharedEditFileList(wb.FullName)("fileName")
                wb.Windows(1).Caption = "[协同编辑文件:来自" & ossFileName.Substring(0, ossFileName.IndexOf("/")) & "]" & wb.Name
            ElseIf mCloudFileList.ContainsKey(wb.FullName) Then
                wb.Windows(1).Caption = "[云端]" & wb.Name
            End If
        Catch ex As Exception
            Log.Err(ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Activation is deferred: each call stores the workbook and replaces any pending 200 ms timer,
    ''' so after several quick calls only the last workbook is activated.
    ''' </summary>
    Public Shared Sub ActiveWb(ByVal wb As Excel.Workbook)
        Try
            mCurWb = wb
            If timerReActive IsNot Nothing Then
                timerReActive.Enabled = False
                timerReActive.Dispose()
            End If
            ' AutoReset stays at its default, so ActiveWbEvent disables and disposes the timer
            ' itself after the first tick.
            timerReActive = New System.Timers.Timer With {.Enabled = True, .Interval = 200}
            ' Relaxed delegate conversion lets the parameterless ActiveWbEvent handle Elapsed. It
            ' runs on a thread-pool thread, not on the caller's thread.
            AddHandler timerReActive.Elapsed, AddressOf ActiveWbEvent
        Catch ex As Exception
            Log.Err("ActiveWb" & ex.ToString)
        End Try
    End Sub
    Public Shared Sub ActiveWbEvent()
        If mCurWb Is Nothing = False Then mCurWb.Activate()
        timerReActive.Enabled = False
        timerReActive.Dispose()
    End Sub

    ''' <summary>
    ''' Creates the timer once. Every call re-reads the interval (in milliseconds) from the teamwork
    ''' config and enables the timer; no Elapsed handler is attached here.
    ''' </summary>
    Public Shared Sub StartAutoSaveTimer()
        If timerAutoSave Is Nothing Then timerAutoSave = New System.Timers.Timer
        With timerAutoSave
            .Interval = CloundFileMag.TeamworkConfig.UpdateTimeIntervel
            .Enabled = True
        End With
    End Sub

    ''' <summary>
    ''' Picks the unit by range, always with two decimals: 512 gives "512.00B", 1536 gives 1536/1024
    ''' = "1.50KB", and exactly 1048576 (1024^2) still falls in the KB branch as "1024.00KB".
    ''' Megabytes use the suffix "M", and "0B" is returned only after an exception.
    ''' </summary>
    Public Shared Function ToFriendlyLength(ByVal lengthOfDocument As Long) As String
        Try
            If lengthOfDocument < 1024 Then
                Return String.Format(lengthOfDocument.ToString("f2") & "B")
            ElseIf lengthOfDocument >= 1024 And lengthOfDocument <= (1024 ^ 2) Then
                Return String.Format((lengthOfDocument / (1024)).ToString("f2") & "KB")
            ElseIf lengthOfDocument > 1024 ^ 2 And lengthOfDocument <= (1024 ^ 3) Then
                Return String.Format((lengthOfDocument / (1024) / (1024)).ToString("f2") & "M")
            Else
                Return String.Format((lengthOfDocument / (1024) / (1024) / (1024)).ToString("f2") & "GB")
            End If
        Catch ex As Exception
            Log.Err(ex.Message)
        Finally
        End Try
        Return ("0B")
    End Function

    ''' <summary>
    ''' Uploads a snapshot of a plain cloud file. The workbook's path must be in mCloudFileList,
    ''' which the caller checks first.
    ''' </summary>
    Private Shared Sub CloudFileBeforeSave(ByVal Wb As Excel.Workbook)
        Dim FileName As String = System.IO.Path.Combine(OSSControl.LocalDirectory, "云端文件" & Wb.Name & "临时文件.xlsx")

        Try
            ' A copy left open from an earlier save would lock the temp path, so it is closed
            ' before the file is deleted and rewritten.
            For Each wbx As Excel.Workbook In GLB.xlApp.Workbooks
                If wbx.FullName = FileName Then
                    wbx.Close()
                End If
            Next

            IO.File.Delete(FileName)
            ' SaveCopyAs writes the snapshot without changing the workbook's own path or saved
            ' state.
            Wb.SaveCopyAs(FileName)

            Dim ossfileName As String = mCloudFileList(Wb.FullName)
            OSSControl.UpdataObject(ossfileName, FileName)
            Waiter.ShowMsg("保存完成", "", False, 0L, False, False)

        Catch ex As Exception
            Log.Err(ex.Message)
        End Try
        ' This runs even when the upload failed, because it sits outside the Try.
        Waiter.CloseForm()
    End Sub

    ''' <summary>
    ''' The outcome is reported through Cancel. Leaving it False lets Excel save the local file
    ''' afterwards; True means the local save is skipped or done by this code itself.
    ''' </summary>
    Public Shared Sub TeamworkFileBeforeSaveEvent(ByVal Wb As Excel.Workbook, ByVal SaveAsUI As Boolean, ByRef Cancel As Boolean)
        ' The application flags are captured so the Finally block can restore them, including
        ' after the Exit Sub paths inside the Try.
        Dim screenbool As Boolean = GLB.xlApp.ScreenUpdating
        Dim HSbool As Boolean = GLB.xlApp.Visible
        Dim dps As Boolean = GLB.xlApp.DisplayAlerts
        Dim EnableEvents As Boolean = GLB.xlApp.EnableEvents
        Try

            If mSharedEditFileList.ContainsKey(Wb.FullName) Then
                If mSharedEditFileList(Wb.FullName).Property("rangePermissions") Is Nothing = False Then
                    ' A first permission entry whose second item is 0 is treated as read-only, so
                    ' the save is cancelled after the message.
                    If mSharedEditFileList(Wb.FullName)("rangePermissions")(0)(1) = 0 Then
                        MsgBox("只有读取的权限，没有进行修改的权限!", MsgBoxStyle.Information, "没有修改权限")
                        Cancel = True
                        Exit Sub
                    End If
                End If

                SaveToBackUp(Wb)

                ' This is a fixed path for the downloaded remote version. Any workbook already
                ' open at that path is closed so the file can be deleted and downloaded again.
                Dim FileName As String = System.IO.Path.Combine(OSSControl.LocalDirectory, "协同编辑文件" & Wb.Name & "他们的版本.xlsx")
                For Each wbx As Excel.Workbook In GLB.xlApp.Workbooks
                    If wbx.FullName = FileName Then
                        wbx.Close()
                    End If
                Next
                IO.File.Delete(FileName)

                Dim ossfileName As String = mSharedEditFileList(Wb.FullName)("fileName")

                ' The access token is refreshed before the remote metadata is read or the file is
                ' downloaded.
                OSSControl.GetSharedFileRangeAccessToken(ossfileName)
                Dim NowLocalLastWriteTimeUtc As System.DateTime = (New System.IO.FileInfo(Wb.FullName)).LastWriteTimeUtc
                Dim NowOssLastWriteTimeUtc As Date = OSSControl.GetObjectMeta(ossfileName).LastModified
                ' The conflict test allows 30 seconds of slack. With a local write at time t, a
                ' remote change at t+20s leaves t+30s not earlier, so the upload proceeds; a
                ' remote change at t+45s counts as someone else's newer save.
                If NowLocalLastWriteTimeUtc.AddMilliseconds(30000) < NowOssLastWriteTimeUtc Then
                    ' The local save is cancelled and the form receives both workbooks plus the
                    ' three callbacks below; the conflict is resolved later inside those
                    ' callbacks.
                    Cancel = True
                    OSSControl.GetSharedFile(ossfileName, FileName)
                    Dim newwb As Excel.Workbook = GLB.xlApp.Workbooks.Open(FileName, Password:=mSharedEditFileList(Wb.FullName)("filePwd").ToString)
                    Dim SharedEditConflictForm As New SharedEditConflictForm2(ossfileName, NowOssLastWriteTimeUtc, newwb, Wb, AddressOf TwoWbEqualSub, AddressOf TwoWbNotEqualSub, AddressOf SetTwoWbPositionSub)
                    Try
                        ' Errors from showing the form are ignored, so the save stays cancelled
                        ' while the downloaded copy remains open.
                        SharedEditConflictForm.Show()
                    Catch
                    End Try

                Else

                    ' A unique temp name keeps the snapshot from overwriting an existing file. The
                    ' copy is deleted after upload, and Cancel stays False so Excel then saves
                    ' locally.
                    Dim tempFileFullName As String = FileHelper.GenNearlyFullFileName(IO.Path.Combine(OSSControl.TempDirectory, Wb.Name))
                    Wb.SaveCopyAs(tempFileFullName)
                    OSSControl.UpdataObject(ossfileName, tempFileFullName)
                    IO.File.Delete(tempFileFullName)
                    CommHelper.MSGTT("修改已更新", MsgBoxStyle.OkOnly, "表格助手")
                End If

                ' Returning here still runs the Finally block.
                Exit Sub
            ElseIf sharedRangeFileList.ContainsKey(Wb.FullName) Then
                Dim ajson = sharedRangeFileList(Wb.FullName)
                Dim ossFileName As String = ajson("fileName")
                Dim newOSSFileName As String = ossFileName.Split("/").Last
                Dim filePwd As String = ajson("filePwd")
                Dim rangePermissions As JArray = ajson("rangePermissions")

                ' Only the cells that the permissions let this user write are collected, keyed by
                ' sheet name. With none, Excel saves the local file normally and nothing is
                ' uploaded.
                Dim shWrRng As Dictionary(Of String, Excel.Range) = CloudFilePane.GetSheetRangeWriteDic(Wb, rangePermissions)
                If shWrRng.Count = 0 Then
                    Exit Sub
                End If
                ' From here Excel's own save is always cancelled; UpadteRange or the conflict
                ' callbacks save the local workbook themselves.
                Cancel = True

                Dim NowLocalLastWriteTimeUtc As System.DateTime = (New System.IO.FileInfo(Wb.FullName)).LastWriteTimeUtc
                Dim NowOssLastWriteTimeUtc As Date = OSSControl.GetObjectMeta(ossFileName).LastModified
                If NowLocalLastWriteTimeUtc.AddMilliseconds(30000) < NowOssLastWriteTimeUtc Then
                    Cancel = True
                    Dim FileName As String = VelnoMex.Utils.FileHelper.GenNearlyFullFileName(IO.Path.Combine(OSSControl.TempDirectory, Wb.Name))

                    ' The current remote file is opened beside the local one on the same active
                    ' sheet index, captioned as the earlier conflicting submission, with
                    ' synchronized scrolling. Because this arranging is already done, the form
                    ' gets an empty positioning callback.
                    Dim newwb As Excel.Workbook = CloudFilePane.OpenRangePermissionsFile(ajson, FileName)
                    newwb.Activate()
                    newwb.Worksheets(Wb.ActiveSheet.index()).activate()
                    newwb.Application.ActiveWindow.Caption = "[协同编辑文件,在您之前提交的有冲突的文件:来自" & ossFileName.Substring(0, ossFileName.IndexOf("/")) & "]" & newwb.Name

                    Wb.Activate()
                    Wb.Windows.SyncScrollingSideBySide = True
                    Wb.Application.Windows.CompareSideBySideWith(newwb.Windows(1).Caption)

                    Dim SharedEditConflictForm As New SharedEditConflictForm2(ossFileName, NowOssLastWriteTimeUtc, newwb, Wb, AddressOf SharedRangeTwoWbEqualSub, AddressOf SharedRangeTwoWbNotEqualSub, Sub()
                                                                                                                                                                                                      End Sub)
                    Try
                        SharedEditConflictForm.Show()
                    Catch
                    End Try
                Else
                    ' Merges only the writable ranges into the latest remote file and uploads it.
                    UpadteRange(Wb, ossFileName, filePwd, shWrRng)
                    CommHelper.MSGTT("修改已更新", MsgBoxStyle.OkOnly, "表格助手")
                End If

                Exit Sub


            ElseIf mCloudFileList.ContainsKey(Wb.FullName) Then
                ' For plain cloud files, a backup and a snapshot upload run, and Cancel stays
                ' False so Excel saves locally.
                SaveToBackUp(Wb)
                CloudFileBeforeSave(Wb)
            End If
        Catch ex As Exception
            ' A failure is logged and shown, and the Finally block still restores the flags.
            Log.Err(ex.Message)
            MsgBox(ex.Message, MsgBoxStyle.Information)
        Finally
            Waiter.CloseForm()
            GLB.xlApp.EnableEvents = EnableEvents
            GLB.xlApp.DisplayAlerts = dps
            GLB.xlApp.ScreenUpdating = screenbool
            ' Visibility is not restored when running under WPS.
            If GLB.isWPS = False Then GLB.xlApp.Visible = HSbool
        End Try
    End Sub

    ''' <summary>
    ''' This is the callback signature that receives the downloaded remote workbook, the local
    ''' workbook and the remote object name.
    ''' </summary>
    Public Delegate Sub DTwoWbEqual(ByVal osswb As Excel.Workbook, ByVal wb As Excel.Workbook, ByVal ossfullName As String)
    ''' <summary>
    ''' Resolves a conflict by discarding the downloaded copy and uploading the whole local workbook
    ''' over the remote object.
    ''' </summary>
    Public Shared Sub TwoWbEqualSub(ByVal osswb As Excel.Workbook, ByVal wb As Excel.Workbook, ByVal ossfullName As String)

        Dim ossfileFullName As String = osswb.FullName
        ' Alerts are turned off so that closing the downloaded copy does not prompt.
        GLB.xlApp.DisplayAlerts = False
        osswb.Close()
        IO.File.Delete(ossfileFullName)
        Dim FileName As String = VelnoMex.Utils.FileHelper.GenNearlyFullFileName(IO.Path.Combine(OSSControl.TempDirectory, wb.Name))
        wb.SaveCopyAs(FileName)
        OSSControl.UpdataObject(ossfullName, FileName)
        IO.File.Delete(FileName)
        CommHelper.MSGTT("修改已更新", MsgBoxStyle.OkOnly, "表格助手")
        ' Events are off during Save so the before-save handler does not fire again and upload a
        ' second time.
        GLB.xlApp.EnableEvents = False
        wb.Save()
        GLB.xlApp.EnableEvents = True
    End Sub
    ''' <summary>
    ''' The range variant re-reads permissions from the stored share record, so the local path must
    ''' still be in sharedRangeFileList or Item throws.
    ''' </summary>
    Public Shared Sub SharedRangeTwoWbEqualSub(ByVal osswb As Excel.Workbook, ByVal wb As Excel.Workbook, ByVal ossfullName As String)
        Dim ossfileFullName As String = osswb.FullName
        GLB.xlApp.DisplayAlerts = False
        osswb.Close()
        IO.File.Delete(ossfileFullName)
        Dim ajson = sharedRangeFileList.Item(wb.FullName)
        Dim filePwd As String = ajson("filePwd")
        Dim rangePermissions As JArray = ajson("rangePermissions")
        Dim shWrRng As Dictionary(Of String, Excel.Range) = CloudFilePane.GetSheetRangeWriteDic(wb, rangePermissions)
        UpadteRange(wb, ossfullName, filePwd, shWrRng)
        CommHelper.MSGTT("修改已更新", MsgBoxStyle.OkOnly, "表格助手")
    End Sub
    ''' <summary>
    ''' Downloads the latest remote file to a unique temp path, opens it hidden with the share
    ''' password, overwrites only the writable cells, and uploads it. Cells outside the user's
    ''' permission therefore keep the remote content.
    ''' </summary>
    Private Shared Sub UpadteRange(ByVal wb As Excel.Workbook, ByVal ossfullName As String, ByVal filePwd As String, ByRef shWrRng As Dictionary(Of String, Excel.Range))

        OSSControl.GetSharedFileRangeAccessToken(ossfullName)
        Dim TempDir As String = OSSControl.TempDirectory
        Dim fileName As String = VelnoMex.Utils.FileHelper.GenNearlyFullFileName(IO.Path.Combine(TempDir, wb.Name))
        OSSControl.GetObject(ossfullName, fileName)

        GLB.xlApp.ScreenUpdating = False
        Dim newwb As Excel.Workbook = Nothing
        Try
            newwb = GLB.xlApp.Workbooks.Open(fileName, Password:=filePwd)
            GLB.xlApp.Visible = False

            For Each shName As String In shWrRng.Keys
                ' Each area is copied separately to the same address on the same-named sheet, e.g.
                ' A1:B2 plus D5 on "Sheet1" gives two copies, into Sheet1!A1:B2 and Sheet1!D5. A
                ' sheet name missing from the remote file throws.
                For Each rng As Excel.Range In shWrRng(shName).Areas
                    rng.Copy(newwb.Worksheets(shName).Range(rng.Address()))
                Next
            Next
            GLB.xlApp.EnableEvents = False
            GLB.xlApp.DisplayAlerts = False
            ' The copy is saved and closed with events and alerts off, and newwb is cleared so the
            ' Finally block knows it is already closed.
            newwb.Save()
            newwb.Close()
            newwb = Nothing
            OSSControl.UpdataObject(ossfullName, fileName)

            ' The local workbook is saved only after the upload succeeds. Events are still off, so
            ' this save does not re-enter the before-save handler.
            wb.Save()
        Finally
            ' If something failed, the still-open remote copy is closed without saving. The temp
            ' file is always deleted, and the flags are set to True rather than to their earlier
            ' values.
            If newwb IsNot Nothing Then newwb.Close(False)
            IO.File.Delete(fileName)
            GLB.xlApp.EnableEvents = True
            GLB.xlApp.Visible = True
            GLB.xlApp.ScreenUpdating = True
        End Try

    End Sub
    ''' <summary>
    ''' This is the callback signature that arranges the two workbooks for comparison.
    ''' </summary>
    Public Delegate Sub DSetTwoWbPosition(ByVal osswb As Excel.Workbook, ByVal wb As Excel.Workbook)
    ''' <summary>
    ''' Shows the same sheet index in the remote copy and appends "我的版本" to the local caption. It
    ''' then tiles both windows with synchronized scrolling, finding the remote window by its
    ''' caption.
    ''' </summary>
    Public Shared Sub SetTwoWbPositionSub(ByVal osswb As Excel.Workbook, ByVal wb As Excel.Workbook)
        osswb.Worksheets(wb.ActiveSheet.index()).activate()
        wb.Activate()
        wb.Windows(1).Caption = wb.Windows(1).Caption & "我的版本"

        wb.Windows.SyncScrollingSideBySide = True
        wb.Application.Windows.CompareSideBySideWith(osswb.Windows(1).Caption)
    End Sub


    Public Delegate Sub DTwoWbNotEqual(ByVal osswb As Excel.Workbook, ByVal wb As Excel.Workbook, ByVal ossfullName As String, ByVal thisLatWrite As DateTime)
    ''' <summary>
    ''' Keeps the local workbook after the downloaded copy is closed and deleted. lastWriteTime is
    ''' the remote modification time seen when the conflict was detected.
    ''' </summary>
    Public Shared Sub TwoWbNotEqualSub(ByVal osswb As Excel.Workbook, ByVal wb As Excel.Workbook, ByVal ossfullName As String, ByVal lastWriteTime As DateTime)
        Dim ossfileFullName As String = osswb.FullName
        GLB.xlApp.DisplayAlerts = False
        osswb.Close()
        IO.File.Delete(ossfileFullName)
        OSSControl.GetSharedFileRangeAccessToken(ossfullName)
        Dim NowOssLastWriteTimeUtc As Date = OSSControl.GetObjectMeta(ossfullName).LastModified
        ' If the remote copy changed again while the conflict view was open, the whole save check
        ' runs again. If it does not cancel, no Excel save follows, so the local file is saved here.
        If lastWriteTime < NowOssLastWriteTimeUtc Then
            Dim rerunCancel As Boolean = False
            TeamworkFileBeforeSaveEvent(wb, False, rerunCancel)
            If Not rerunCancel Then
                GLB.xlApp.EnableEvents = False
                wb.Save()
                GLB.xlApp.EnableEvents = True
            End If
        Else
            ' The remote file is unchanged since the conflict was detected, so a snapshot is
            ' uploaded and the workbook is then saved locally with events off.
            Dim FileName As String = VelnoMex.Utils.FileHelper.GenNearlyFullFileName(IO.Path.Combine(OSSControl.TempDirectory, wb.Name))
            wb.SaveCopyAs(FileName)
            OSSControl.UpdataObject(ossfullName, FileName)
            IO.File.Delete(FileName)
            CommHelper.MSGTT("修改已更新", MsgBoxStyle.OkOnly, "表格助手")
            GLB.xlApp.EnableEvents = False
            wb.Save()
            GLB.xlApp.EnableEvents = True
        End If
    End Sub

    ''' <summary>
    ''' A newer remote change reruns the save check; otherwise UpadteRange merges and uploads only
    ''' the writable ranges and also saves the local workbook.
    ''' </summary>
    Public Shared Sub SharedRangeTwoWbNotEqualSub(ByVal osswb As Excel.Workbook, ByVal wb As Excel.Workbook, ByVal ossfullName As String, ByVal lastWriteTime As DateTime)
        Dim ossfileFullName As String = osswb.FullName
        GLB.xlApp.DisplayAlerts = False
        osswb.Close()
        IO.File.Delete(ossfileFullName)
        OSSControl.GetSharedFileRangeAccessToken(ossfullName)
        Dim NowOssLastWriteTimeUtc As Date = OSSControl.GetObjectMeta(ossfullName).LastModified
        If lastWriteTime < NowOssLastWriteTimeUtc Then
            TeamworkFileBeforeSaveEvent(wb, False, False)
        Else
            Dim ajson = sharedRangeFileList.Item(wb.FullName)
            Dim filePwd As String = ajson("filePwd")
            Dim rangePermissions As JArray = ajson("rangePermissions")
            Dim shWrRng As Dictionary(Of String, Excel.Range) = CloudFilePane.GetSheetRangeWriteDic(wb, rangePermissions)
            UpadteRange(wb, ossfullName, filePwd, shWrRng)
        End If

    End Sub
    ''' <summary>
    ''' Closes every open workbook tracked in any of the three dictionaries, with alerts off so no
    ''' save prompt appears. The dictionaries themselves are not cleared.
    ''' </summary>
    Public Shared Sub CloseCloudFiles()
        For Each wb As Excel.Workbook In GLB.xlApp.Workbooks
            If mCloudFileList.ContainsKey(wb.FullName) Or mSharedEditFileList.ContainsKey(wb.FullName) Or sharedRangeFileList.ContainsKey(wb.FullName) Then
                GLB.xlApp.DisplayAlerts = False
                wb.Close()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Groups a JSON array of share records by file name into filedic, appending to existing
    ''' entries. For example, two records for "a.xlsx" to different users give one key with two
    ''' [fileName, toUser, addTime, permission] arrays.
    ''' </summary>
    Public Shared Sub SetSharedEditFileDic(ByVal filelist As String, ByRef filedic As Dictionary(Of String, List(Of String())))
        Try
            Dim jArr As New JArray
            jArr = DirectCast(JsonConvert.DeserializeObject(filelist), JArray)
            For i As Integer = 0 To jArr.Count - 1
                Dim obj As JObject = DirectCast(jArr(i), JObject)
                If filedic.ContainsKey(obj("fileName").ToString) = False Then filedic.Add(obj("fileName").ToString, New List(Of String()))
                Dim temp(3) As String
                ' A record missing a field makes ToString throw on Nothing. The error is logged
                ' and the remaining records are skipped, while earlier ones stay added.
                temp(0) = obj("fileName").ToString
                temp(1) = obj("toUser").ToString
                temp(2) = obj("addTime").ToString
                temp(3) = obj("permission").ToString

                filedic(obj("fileName").ToString).Add(temp)

            Next
        Catch ex As Exception
            Log.Err(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds the tree from the server's friend list. Groups become top-level nodes with image
    ''' 26, and friends become child nodes keyed by name with image 25 and the note name in Tag.
    ''' </summary>
    Public Shared Function InitFriendsTreeView(ByRef TreeView_ As TreeView, ByRef imageList1 As ImageList) As List(Of String())

        Dim innerPages As New List(Of String())

        Try
            TreeView_.Nodes.Clear()
            TreeView_.ImageList = imageList1

            Dim myfriendstr As String = ServerHelp.GetFriends(Nothing)
            Dim myfriends As JArray = JsonConvert.DeserializeObject(myfriendstr)
            ' With no records, a default group is created on the server and shown.
            If myfriends.Count = 0 Then
                'add 一个默认组
                Dim groupname As String = "我的好友"
                Dim onefriendobj As New JObject From {{"userName", ServerHelp.GetuserName()}, {"friendName", ""}, {"friendGroup", groupname}, {"relationship", 0}}
                ServerHelp.AddGroup(onefriendobj)
                TreeView_.Nodes.Add(groupname, groupname, 26, 26)
            Else
                For k As Integer = 0 To myfriends.Count - 1
                    Dim myfriend As JObject = DirectCast(myfriends(k), JObject)
                    Dim friendName As String = myfriend("friendName")
                    Dim friendGroup As String = myfriend("friendGroup")
                    Dim friendNoteName As String = myfriend("friendNoteName")
                    Dim relationship As Integer = myfriend("relationship")
                    Dim addTime As String = myfriend("addTime")

                    Dim showStr As String = ""
                    ' The display text is the name, or "note(name)" when a non-blank note exists,
                    ' e.g. "Lead(u1)".
                    If friendNoteName Is Nothing OrElse friendNoteName.Trim() = "" Then
                        showStr = friendName
                    Else
                        showStr = friendNoteName & "(" & friendName & ")"
                    End If
                    ' This entry is added before the empty-name check, so group-only records also
                    ' return an entry with an empty name.
                    innerPages.Add({friendName, friendNoteName, showStr})

                    If TreeView_.Nodes.ContainsKey(friendGroup) = True Then
                        ' A record with an empty friend name only makes sure its group node
                        ' exists.
                        If friendName = "" Then Continue For
                        Dim xnode As TreeNode = TreeView_.Nodes(friendGroup).Nodes.Add(friendName, showStr, 25, 25)
                        xnode.Tag = friendNoteName
                    Else
                        TreeView_.Nodes.Add(friendGroup, friendGroup, 26, 26)
                        If friendName = "" Then Continue For
                        Dim xnode As TreeNode = TreeView_.Nodes(friendGroup).Nodes.Add(friendName, showStr, 25, 25)
                        xnode.Tag = friendNoteName
                    End If

                Next

            End If
        Catch ex As Exception

        End Try

        ' Errors are swallowed, so the list holds whatever was collected before a failure.
        Return innerPages
    End Function
End Class
