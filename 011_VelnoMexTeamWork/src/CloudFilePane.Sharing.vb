Imports System.IO
Imports VelnoMex.Component
Imports VelnoMex.Constant
Imports VelnoMex.Utils
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports VelnoMex.TeamWork.TeamworkCommon

Partial Public Class CloudFilePane
    Inherits UserControl

    Private Shared n As String()

#Region "文件管理"

    ''' <summary>
    ''' Copies the file, then for an Excel copy opens it with the password looked up for the source,
    ''' clears the password and saves. The source must sit under LocalDirectory, because its
    ''' relative cloud name is cut out of the full path.
    ''' </summary>
    Public Sub FileCopySave(ByRef nApp As Excel.Application, ByVal sourceFileName As String, ByVal destFileName As String, ByVal overwrite As Boolean)
        ' This turns off any active error handler, so an exception from Copy, Open or Save goes
        ' straight to the caller.
        On Error GoTo 0
        File.Copy(sourceFileName, destFileName, overwrite)
        If isExcelFile(destFileName) Then
            Dim nf As String = sourceFileName.Substring(OSSControl.LocalDirectory.Length + 1).Replace("\", "/")
            Dim fPwd As String = ServerHelp.GetFilePwd(nf)

            Dim wb As Excel.Workbook = nApp.Workbooks.Open(destFileName, Password:=fPwd)
            ' Only the copy is rewritten without an open password; the source file keeps its
            ' protection.
            wb.Password = ""
            wb.Save()
            wb.Close()
        End If
    End Sub

    Private Sub SharedToFriends()
        On Error Resume Next
        ' The parameterless overload shares whichever list view GetCurrentListview returns.
        SharedToFriends(GetCurrentListview)
    End Sub

    ''' <summary>
    ''' Builds fileList as LocalDirectory-relative names with forward slashes, hands it to the
    ''' friend picker, and sends it with the checked friends' ids to ServerHelp.SharedToFriends.
    ''' </summary>
    Private Sub SharedToFriends(ByRef _listview As ListView)
        On Error Resume Next
        If _listview.SelectedItems.Count = 0 Then
            Exit Sub
        End If

        Dim fileCount As Integer = 0

        Dim fileList As JArray = New JArray

        For a As Integer = 0 To _listview.SelectedItems.Count - 1
            ' Directory items are passed to CountFiles together with fileCount and fileList. Items
            ' whose Tag is neither "Directory" nor "File" are skipped.
            If _listview.SelectedItems(a).Tag = "Directory" Then
                CountFiles(_listview.SelectedItems(a).Name, OSSControl.LocalDirectory, fileCount, fileList)
            ElseIf _listview.SelectedItems(a).Tag = "File" Then
                fileList.Add(_listview.SelectedItems(a).Name.Remove(0, OSSControl.LocalDirectory.Length + 1).Replace("\", "/"))
                fileCount += 1
            End If
        Next


        Dim selectF = New SelecteFriend

        If fileCount = 1 Then
            ' The label shows only the last segment of the first name, so "u/r.xlsx" appears as
            ' "r.xlsx". With more files, "..." and the count are added.
            selectF.Label5.Text = "文件名：" & fileList(0).ToString.Substring(fileList(0).ToString.LastIndexOf("/") + 1) & vbCrLf & "选中了1个文件进行分享"
        Else
            selectF.Label5.Text = "文件名：" & fileList(0).ToString.Substring(fileList(0).ToString.LastIndexOf("/") + 1) & "..." & vbCrLf & "选中了" & fileCount.ToString & "个文件进行分享"
        End If

        ' The value 1 is DialogResult.OK; any other way of closing the picker shares nothing.
        If selectF.ShowDialog = 1 Then
            If selectF.FriendsCKB.CheckedItems.Count = 0 Then
                MsgBox("未进行分享", MsgBoxStyle.Information, "分享文件")
                Exit Sub
            Else
                Dim FriendIds As JArray = New JArray
                For a As Integer = 0 To selectF.FriendsCKB.CheckedItems.Count - 1
                    FriendIds.Add(selectF.FriendsCKB.CheckedItems(a).Tag)
                Next
                Waiter.ShowMsg("文件分享中....")
                ' Under Resume Next, Err is cleared first so that Err.Number afterwards reflects
                ' only the share call. The wait form is closed before either message.
                Err.Clear()
                ServerHelp.SharedToFriends(fileList, FriendIds)
                Dim shareFailed As Boolean = Err.Number <> 0
                Waiter.CloseForm()
                If shareFailed Then
                    CommHelper.MSGTT("分享失败", MsgBoxStyle.OkOnly, "云表助手")
                    Exit Sub
                End If
                CommHelper.MSGTT("分享成功", MsgBoxStyle.OkOnly, "云表助手")

            End If

        End If
    End Sub

    Public Sub OpenSharedFile()
        Try

            If lvSharedFolder.SelectedItems.Count = 0 Then Exit Sub
            Dim lvi As ListViewItem = lvSharedFolder.SelectedItems(0)

            ' The alert and screen-update settings are saved here and restored after the inner Try
            ' on both success and failure. The later calls go through xlApp rather than nApp.
            Dim nApp As Excel.Application = GLB.xlApp
            Dim displayAlertsOld As Boolean = nApp.DisplayAlerts
            Dim screenUpdatingOld As Boolean = nApp.ScreenUpdating
            nApp.ScreenUpdating = False
            nApp = Nothing
            Try
                Waiter.ShowMsg("文件打开中...")
                ' The item's Tag is JSON holding fileName, filePwd and, on the other branch,
                ' rangePermissions. Items with sharedOutImageKey open the existing copy under
                ' LocalDirectory; all other items are downloaded into the temp folder.
                If lvi.ImageKey = sharedOutImageKey Then
                    Dim fInfo As JObject = JsonConvert.DeserializeObject(lvi.Tag)
                    Dim fileName As String = fInfo("fileName")
                    Dim fPwd As String = fInfo("filePwd")
                    Dim fPath As String = Path.Combine(OSSControl.LocalDirectory, fileName.Replace("/", "\"))
                    ' A name such as "../x.xlsx" resolves outside LocalDirectory and is refused
                    ' before any file is opened.
                    If Not IsInsideDirectory(OSSControl.LocalDirectory, fPath) Then
                        Throw New IOException("文件路径无效：" & fileName)
                    End If
                    OpenFile(fPath, fileName, fPwd)
                Else
                    Dim fInfo As JObject = JsonConvert.DeserializeObject(lvi.Tag)
                    Dim fileName As String = fInfo("fileName")
                    ' Only the last path segment is kept, so files with the same name from
                    ' different folders map to the same temp path.
                    Dim fName As String = fileName.Split(New Char() {"/"}).Last

                    Dim fPwd As String = fInfo("filePwd")
                    Dim rangePermissions As JArray = fInfo("rangePermissions")
                    OSSControl.GetSharedFileRangeAccessToken(fileName)

                    Dim nDir As String = OSSControl.TempDirectory()
                    Dim fPath As String = Path.Combine(nDir, fName)
                    If Not IsInsideDirectory(nDir, fPath) Then
                        Throw New IOException("文件路径无效：" & fileName)
                    End If

                    Dim isOpen As Boolean = False

                    Dim wb As Excel.Workbook = Nothing
                    ' An already open copy is found by exact FullName equality with the temp path.
                    For Each nbook As Excel.Workbook In xlApp.Workbooks
                        If nbook.FullName = fPath Then
                            isOpen = True
                            wb = nbook
                            Exit For
                        End If
                    Next

                    If isOpen Then
                        ' Style 1 is OK/Cancel. OK closes the workbook, deletes the temp file and
                        ' downloads it again. Cancel leaves both the open workbook and the temp
                        ' file as they are.
                        Dim isReload As MsgBoxResult = MsgBox("打开了已经打开的excel文件重新加载还是继续编辑?" & vbCrLf & vbCrLf & vbCrLf & "确定：重新加载       取消：继续编辑", 1, "打开了已经打开的文件")
                        If isReload = MsgBoxResult.Ok Then
                            wb.Close()
                            File.Delete(fPath)
                            OSSControl.GetObject(fileName, fPath)
                        ElseIf isReload = MsgBoxResult.Cancel Then

                        End If
                    Else
                        ' A leftover temp copy is deleted so that GetObject writes a fresh
                        ' download.
                        If File.Exists(fPath) Then
                            File.Delete(fPath)
                        End If
                        OSSControl.GetObject(fileName, fPath)
                    End If


                    ' A single entry whose range name is "All" is read as full edit rights: the
                    ' file goes to the edit list and opens with its password. Any other shape goes
                    ' to the range list and OpenRangePermissionsFile.
                    If rangePermissions.Count = 1 AndAlso rangePermissions(0)(0).ToString = "All" Then
                        SharedEditFileListAdd(fPath, fInfo)
                        wb = xlApp.Workbooks.Open(fPath, Password:=fPwd)
                    Else
                        SharedRangeFileListAdd(fPath, fInfo)
                        wb = OpenRangePermissionsFile(fInfo, fPath)
                        xlApp.DisplayAlerts = False
                        Dim EnableEventsOld = xlApp.EnableEvents
                        ' Events are off during this save so that workbook save handlers do not
                        ' run. Finally restores EnableEvents even if Save throws. DisplayAlerts is
                        ' restored below.
                        xlApp.EnableEvents = False
                        Try
                            wb.Save()
                        Finally
                            xlApp.EnableEvents = EnableEventsOld
                        End Try
                    End If

                End If
            Catch ex As Exception
                ' Only the failure path closes the wait form here; the error is logged, and the
                ' settings are still restored below.
                Waiter.CloseForm()
                Log.Err(ex.Message)
            End Try
            With xlApp
                .DisplayAlerts = displayAlertsOld
                .ScreenUpdating = screenUpdatingOld
                .Visible = True
            End With
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The base is made absolute and given exactly one trailing separator, so that D:\c does not
    ''' accept D:\cx\a. An empty base means the current directory. For example, D:\tmp\..\a.xlsx
    ''' resolves to D:\a.xlsx, which does not start with D:\tmp\, so the result is False. The
    ''' comparison ignores case.
    ''' </summary>
    Private Shared Function IsInsideDirectory(ByVal baseDir As String, ByVal fullPath As String) As Boolean
        Dim basePath As String = Path.GetFullPath(If(String.IsNullOrEmpty(baseDir), ".", baseDir)).TrimEnd(Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar) & Path.DirectorySeparatorChar
        Return Path.GetFullPath(fullPath).StartsWith(basePath, StringComparison.OrdinalIgnoreCase)
    End Function


#End Region


End Class
