' Implements the cloud file pane's actions on list view items. Each item's Name holds a full local
' path under OSSControl.LocalDirectory, and its Tag is "File" or "Directory". Each action turns
' that path into a remote key by stripping LocalDirectory plus one separator and converting
' backslashes to slashes, then pairs a local file operation with matching OSSControl and
' ServerHelp calls. Menu handlers call parameterless wrappers that pick the active list view and
' forward it to list-view overloads. Excel files open in the shared GLB.xlApp instance, and Waiter
' messages are shown around the slow remote steps and closed with Waiter.CloseForm.
Imports VelnoMex.Component
Imports VelnoMex.Constant
Imports VelnoMex.Utils
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Security.Cryptography
Imports System.Windows.Forms.ListView
Imports Microsoft.Office.Interop.Excel
Imports System.ComponentModel
Partial Public Class CloudFilePane
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Progress control created by BeginTip and removed and disposed by EndTip; each BeginTip
    ''' replaces the reference, so the two calls should be paired.
    ''' </summary>
    Private procTip As Control

    ''' <summary>
    ''' Folder being listed, relative to OSSControl.LocalDirectory; SaveAsOther strips it, with its
    ''' separators, from full paths to rebuild folder structure under the chosen target.
    ''' </summary>
    Private currentPath As String


    Private Sub ShowAttributes()
        On Error Resume Next

        If lvCloundFolder.SelectedItems.Count > 0 Then

            If lvCloundFolder.SelectedItems(0).Tag = "File" Then
                Dim finfo As FileInfo
                finfo = New FileInfo(lvCloundFolder.SelectedItems(0).Name)

                Dim thisForm As CFormAttributes = New CFormAttributes With {
                    .FileName = finfo.Name,
                    .FileType = finfo.Extension,
                    .FileLocation = finfo.FullName.Remove(0, OSSControl.LocalDirectory.Length + 1 + ServerHelp.GetuserName().Length + 1),
                    .FileLength = TeamworkCommon.ToFriendlyLength(OSSControl.GetObjectMeta(finfo.FullName.Remove(0, OSSControl.LocalDirectory.Length + 1).Replace("\", "/")).ContentLength)
                    }


                Dim modifyDT As DateTime = OSSControl.GetObjectMeta(finfo.FullName.Remove(0, OSSControl.LocalDirectory.Length + 1).Replace("\", "/")).LastModified

                modifyDT = modifyDT.ToLocalTime
                thisForm.FileLastWriteTime = modifyDT.ToString

                thisForm.Show()

            ElseIf lvCloundFolder.SelectedItems(0).Tag = "Directory" Then

                Dim dinfo As DirectoryInfo
                dinfo = New DirectoryInfo(lvCloundFolder.SelectedItems(0).Name)

                Dim thisForm As CFormAttributes = New CFormAttributes With {
                    .FileName = dinfo.Name,
                    .FileType = "文件夹",
                    .FileLocation = dinfo.FullName.Remove(0, OSSControl.LocalDirectory.Length + 1 + ServerHelp.GetuserName().Length + 1),
                    .FileLength = ""
                    }
                Dim modifyDT As DateTime = OSSControl.GetObjectMeta(dinfo.FullName.Insert(dinfo.FullName.Length, "/").Remove(0, OSSControl.LocalDirectory.Length + 1).Replace("\", "/")).LastModified
                modifyDT = modifyDT.ToLocalTime
                thisForm.FileLastWriteTime = modifyDT.ToString
                thisForm.Show()
            End If

        End If


    End Sub

    ''' <summary>
    ''' Returns True when a path relative to LocalDirectory is unusable: empty, outside the current
    ''' user's own folder, or not an existing local directory. For user "user1", both "user1" and
    ''' "user1\docs" pass the prefix test, while "user10\docs" fails because the name must be
    ''' followed by a separator.
    ''' </summary>
    Private Function IsBadPath(ByVal newpath As String) As Boolean

        On Error Resume Next

        If newpath = "" Then
            Return True
        End If

        Dim uname As String = ServerHelp.GetuserName
        If Not (newpath = uname OrElse newpath.StartsWith(uname & "\") OrElse newpath.StartsWith(uname & "/")) Then
            Return True
        End If

        If Not Directory.Exists(Path.Combine(OSSControl.LocalDirectory, newpath)) Then
            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' Overlays a ProcessCircle that fills the cloud list view and sets the status text; EndTip
    ''' removes it.
    ''' </summary>
    Public Sub BeginTip()
        On Error Resume Next

        procTip = New ProcessCircle
        lvCloundFolder.Controls.Add(procTip)

        procTip.Dock = DockStyle.Fill

        toolStripStatusLabel1.Text = "目录更新中...."

    End Sub
    ''' <summary>
    ''' Removes and disposes the overlay from BeginTip; any error, such as calling this with no
    ''' prior BeginTip, is suppressed.
    ''' </summary>
    Public Sub EndTip()
        On Error Resume Next
        lvCloundFolder.Controls.Remove(procTip)
        procTip.Dispose()

    End Sub


    ''' <summary>
    ''' True when the path has one of the listed Excel extensions, compared in lower case. Names
    ''' starting with "~$", the prefix Office gives its temporary owner files, are rejected first:
    ''' "~$a.xlsx" returns False while "A.XLSX" returns True. The Static array is built once and
    ''' reused.
    ''' </summary>
    Public Shared Function isExcelFile(ByVal fp As String) As Boolean
        Static ExcelFileExtension() As String = New String() {".xls", ".xlsm", ".xlsx", ".xlsb", ".xla", ".xlam", ".xlt", ".xltx", ".xltm"}
        Dim fname = System.IO.Path.GetFileName(fp)
        If fname.Length >= 2 Then
            If fname.Substring(0, 2) = "~$" Then
                Return False
            End If
        End If
        Try
            Dim cext = LCase(System.IO.Path.GetExtension(fp))
            If ExcelFileExtension.Contains(cext) Then
                Return True
            End If
        Catch ex As System.Exception
            Return False
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Same test as isExcelFile but limited to three workbook formats, so templates, add-ins and
    ''' ".xlsm" files return False.
    ''' </summary>
    Public Function isExcelDataFile(ByVal fp As String)
        Static ExcelDataFileExtension() As String = New String() {".xls", ".xlsx", ".xlsb"}
        Dim fname = System.IO.Path.GetFileName(fp)
        If fname.Length >= 2 Then
            If fname.Substring(0, 2) = "~$" Then
                Return False
            End If
        End If
        Try
            Dim cext = LCase(System.IO.Path.GetExtension(fp))
            If ExcelDataFileExtension.Contains(cext) Then
                Return True
            End If
        Catch ex As System.Exception
            Return False
        End Try
        Return False
    End Function


    ''' <summary>
    ''' Context menu handlers only forward to the action methods, with errors suppressed.
    ''' </summary>
    Private Sub 打开ToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles 打开ToolStripMenuItem2.Click
        On Error Resume Next
        OpenSharedFile()
    End Sub

    ''' <summary>
    ''' This handler and ToolStripMenuItem7_Click act on lvRecvFolder directly rather than on the
    ''' active list view.
    ''' </summary>
    Private Sub 打开ToolStripMenuItem3_Click(sender As Object, e As EventArgs) Handles 打开ToolStripMenuItem3.Click
        On Error Resume Next
        Open(lvRecvFolder)
    End Sub

    Private Sub 删除ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 删除ToolStripMenuItem.Click
        On Error Resume Next
        Delete()
    End Sub

    Private Sub 重命名ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 重命名ToolStripMenuItem.Click
        On Error Resume Next
        Rename()
    End Sub

    Private Sub 另存为ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles 另存为ToolStripMenuItem1.Click
        On Error Resume Next
        SaveAsOther()
    End Sub

    Private Sub ToolStripMenuItem6_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem6.Click
        On Error Resume Next
        SharedToFriends()
    End Sub

    Private Sub ToolStripMenuItem7_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem7.Click
        On Error Resume Next
        SharedEdit(lvRecvFolder)
    End Sub

    Public Sub Open()
        On Error Resume Next
        Open(GetCurrentListview)
    End Sub

    ''' <summary>
    ''' A Nothing list view falls back to lvCloundFolder. A selected directory is opened through
    ''' ListUpdateCloudFolder; a selected file goes to OpenFile with its remote key. Any exception
    ''' stops the loop, closes the Waiter message, logs the error and shows it.
    ''' </summary>
    Public Sub Open(ByRef _listview As ListView)
        If _listview Is Nothing Then
            _listview = lvCloundFolder
        End If

        If _listview.SelectedItems.Count > 0 Then

            Try

                For Each item As ListViewItem In _listview.SelectedItems
                    Dim fullname As String = item.Name
                    Dim remoteFilename As String = fullname.Remove(0, OSSControl.LocalDirectory.Length + 1).Replace("\", "/")
                    If item.Tag = "Directory" Then
                        If Directory.Exists(fullname) Then
                            ListUpdateCloudFolder(fullname, False)

                        End If
                    ElseIf item.Tag = "File" Then

                        OpenFile(fullname, remoteFilename, "")

                    End If

                Next
            Catch ex As Exception
                VelnoMex.Utils.Log.Err(ex.Message)
                Waiter.CloseForm()
                MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

        End If
    End Sub

    ''' <summary>
    ''' 打开文件
    ''' </summary>
    Public Shared Function OpenFile(ByVal newPath As String, ByVal ossPath As String, Optional filePwd As String = "") As Workbook
        ' Brings the remote object to newPath and opens it. An Excel file opens in GLB.xlApp and
        ' its Workbook is returned; any other file is started with the shell and Nothing is
        ' returned. The local copy is fetched first when it is empty or the remote LastModified is
        ' later than its UTC write time. Errors are suppressed throughout, so a failing step is
        ' skipped rather than ending the call.
        On Error Resume Next

        Dim finfo As FileInfo
        finfo = New FileInfo(newPath)

        Waiter.ShowMsg("文件下载中...", "", False, 0L, False, False)
        If (finfo.Length = 0 Or OSSControl.GetObjectMeta(ossPath).LastModified > (finfo.LastWriteTimeUtc)) Then
            OSSControl.GetObject(ossPath, Nothing)
        End If
        Waiter.CloseForm()

        If (isExcelFile(newPath)) Then

            Dim shortName As String = finfo.Name
            Dim fileOpened As Boolean = False
            Dim thisbook As Workbook = Nothing
            ' An open workbook is matched by file name only, so a same-named workbook from another
            ' folder also counts as this file.
            For Each xb As Workbook In GLB.xlApp.Workbooks
                If xb.Name = shortName Then
                    fileOpened = True
                    thisbook = xb
                    Exit For
                End If
            Next

            If fileOpened Then
                ' MsgBox style 1 shows OK and Cancel; the MsgBoxResult values for these equal
                ' DialogResult.OK and DialogResult.Cancel, which the comparisons below rely on. OK
                ' closes the open workbook so it is reloaded, and Cancel returns it unchanged.
                Dim mRes As DialogResult = MsgBox("此Excel文件已打开。重新加载还是继续编辑?" & vbCrLf & vbCrLf & vbCrLf & "确定：重新加载       取消：继续编辑", 1, "此Excel文件已经打开")
                If mRes = DialogResult.OK Then
                    Dim prevAlerts As Boolean = GLB.xlApp.DisplayAlerts
                    ' Alerts are off so Close discards unsaved changes without a prompt; the
                    ' caller's setting is restored afterwards.
                    GLB.xlApp.DisplayAlerts = False
                    thisbook.Close()
                    GLB.xlApp.DisplayAlerts = prevAlerts
                Else

                    If mRes = DialogResult.Cancel Then
                        Return thisbook
                    End If

                End If
            End If

            Waiter.ShowMsg("文件打开中...", "", False, 0L, False, False)
            ' The local file is deleted and fetched again whatever the earlier freshness check
            ' decided, so Excel opens a newly fetched copy.
            File.Delete(newPath)

            OSSControl.GetObject(ossPath, Nothing)
            Waiter.CloseForm()
            TeamworkCommon.CloudFileListAdd(newPath, ossPath)

            ' An empty password is replaced by the one ServerHelp holds for this key; it is passed
            ' as the fifth argument of Workbooks.Open, which is the password parameter.
            If filePwd.Length = 0 Then filePwd = ServerHelp.GetFilePwd(ossPath)

            Return GLB.xlApp.Workbooks.Open(newPath,,,,filePwd)


        Else
            Process.Start(newPath)
        End If

    End Function

    Private Sub Delete()
        On Error Resume Next
        Delete(GetCurrentListview)

    End Sub

    ''' <summary>
    ''' Deletes the selected items after a Yes/No confirmation. A file is deleted locally, then by
    ''' remote key through OSSControl.DeleteObject and ServerHelp.DeleteObjects. A directory is
    ''' removed remotely by DeleteDir before the local tree is deleted, because DeleteDir enumerates
    ''' the local tree to find the keys. Items missing locally skip both steps but are still removed
    ''' from the list.
    ''' </summary>
    Private Sub Delete(ByRef _listview As ListView)

        If _listview.SelectedItems.Count = 0 Then
            Return

        End If

        Dim rt As DialogResult = MessageBox.Show("确定要删除吗？不可恢复的操作，彻底删除", "确认删除", MessageBoxButtons.YesNo, MessageBoxIcon.Asterisk)

        If rt = DialogResult.No Then
            Return
        End If

        Try
            Waiter.ShowMsg("文件删除中...", "", False, 0L, False, False)
            For Each item As ListViewItem In _listview.SelectedItems
                Dim fullname As String = item.Name
                If item.Tag = "File" Then
                    If File.Exists(fullname) Then
                        File.Delete(fullname)
                        OSSControl.DeleteObject(fullname.Remove(0, OSSControl.LocalDirectory.Length + 1).Replace("\", "/"))
                        ServerHelp.DeleteObjects(fullname.Remove(0, OSSControl.LocalDirectory.Length + 1).Replace("\", "/"))
                    End If

                ElseIf item.Tag = "Directory" Then
                    If Directory.Exists(fullname) Then
                        DeleteDir(fullname)
                        Directory.Delete(fullname, True)

                    End If
                End If
                Waiter.CloseForm()
                _listview.Items.Remove(item)

            Next
        Catch ex As Exception
            Waiter.CloseForm()
            VelnoMex.Utils.Log.Err(ex.Message)
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Removes the remote objects under a local folder by walking it breadth first with a queue.
    ''' Each folder's key plus "/" goes to OSSControl.DeleteFolder, and file keys are collected and
    ''' passed to both OSSControl.DeleteObjects and ServerHelp.DeleteObjects in batches.
    ''' </summary>
    Private Sub DeleteDir(ByVal path As String)

        On Error Resume Next
        Dim cdir As DirectoryInfo

        cdir = New DirectoryInfo(path)

        Dim delList As List(Of String) = New List(Of String)
        Dim queue As Queue(Of DirectoryInfo) = New Queue(Of DirectoryInfo)
        queue.Enqueue(cdir)

        While queue.Count > 0

            Dim q As DirectoryInfo = queue.Dequeue()
            OSSControl.DeleteFolder(q.FullName.Remove(0, OSSControl.LocalDirectory.Length + 1).Replace("\", "/") & "/")
            For Each subq As DirectoryInfo In q.GetDirectories
                queue.Enqueue(subq)
            Next

            For Each f As FileInfo In q.GetFiles
                delList.Add(f.FullName.Remove(0, OSSControl.LocalDirectory.Length + 1).Replace("\", "/"))
                ' A batch is sent once the list exceeds 100 keys, i.e. at 101; 250 files give
                ' batches of 101, 101 and 48.
                If delList.Count > 100 Then
                    OSSControl.DeleteObjects(delList)
                    ServerHelp.DeleteObjects(delList)
                    delList.Clear()
                End If
            Next

        End While

        ' Sends the last partial batch; a tree with no files sends nothing here.
        If delList.Count > 0 Then
            OSSControl.DeleteObjects(delList)
            ServerHelp.DeleteObjects(delList)
        End If

    End Sub


    Private Sub Rename()
        On Error Resume Next
        Rename(GetCurrentListview)
    End Sub

    ''' <summary>
    ''' Renames a single selected file, never a folder, first locally and then remotely. It refuses
    ''' while a workbook with the same full path is open in GLB.xlApp.
    ''' </summary>
    Private Sub Rename(ByRef _listview As ListView)
        On Error Resume Next
        If _listview.SelectedItems.Count = 0 Then

            MessageBox.Show("未选择文件", "重命名错误", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        If _listview.SelectedItems.Count > 1 Then
            MessageBox.Show("只支持一个文件", "重命名错误", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        If _listview.SelectedItems(0).Tag = "Directory" Then

            MessageBox.Show("只支持文件重命名", "重命名错误", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        Dim fn As String = _listview.SelectedItems(0).Name


        Dim fileOpened As Boolean = False
        For Each xb As Workbook In GLB.xlApp.Workbooks
            If xb.FullName = fn Then
                fileOpened = True
                Exit For
            End If
        Next
        If fileOpened Then
            CommHelper.MSGTT("文件打开中，请关闭后再重命名", MsgBoxStyle.OkOnly, "calvevo")
            Return

        End If
        Dim oldFileName As String = Path.GetFileName(fn)

        Dim newfilename As String = ""

        Dim rndDlg As ReNameInput = New ReNameInput
        rndDlg.Label1.Text = "确认将" & oldFileName & "重命名为："
        rndDlg.TextBox1.Text = oldFileName
' The dialog reopens with a warning until the user enters a name that is not already a key in the
' list view, or cancels. Keys are full paths, so the candidate is built in the file's own folder.
nonewfn:
        rndDlg.ShowDialog()
        If rndDlg.DialogResult = System.Windows.Forms.DialogResult.OK Then
            newfilename = rndDlg.TextBox1.Text
            If _listview.Items.ContainsKey(Path.Combine(fn.Substring(0, fn.Length - oldFileName.Length - 1), newfilename)) Then
                rndDlg.Label2.Text = "文件已存在，请重新命名"
                GoTo nonewfn
            End If
        Else
            Return
        End If


        ' Under On Error Resume Next a failed move only sets Err, so Err is cleared before and
        ' checked after; the list refresh and remote rename run only when the local move
        ' succeeded.
        Err.Clear()
        File.Move(fn, Path.Combine(fn.Substring(0, fn.Length - oldFileName.Length - 1), newfilename))
        If Err.Number <> 0 Then
            MessageBox.Show(Err.Description, "重命名错误", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If

        ListUpdateCloudFolder(LocalRealCurrentPath(), False)

        Waiter.ShowMsg("文件重命名中...", "", False, 0L, False, False)

        Dim oldOSSFile As String = fn.Remove(0, OSSControl.LocalDirectory.Length + 1).Replace("\", "/")

        ' The new key joins the parent folder below LocalDirectory with the new name, so
        ' "user1/a.xlsx" becomes "user1/b.xlsx" when renamed to "b.xlsx".
        Dim newOSSFile As String = Path.Combine(Path.GetDirectoryName(fn).Remove(0, OSSControl.LocalDirectory.Length + 1), newfilename).Replace("\", "/")
        OSSControl.ReNameObject(oldOSSFile, newOSSFile)
        ServerHelp.ReNameObject(oldOSSFile, newOSSFile)
        Waiter.ShowMsg("文件重命名完成...", "", False, 0L, False, False)
        Waiter.CloseForm()

    End Sub


    ''' <summary>
    ''' Returns False when the file count, taken recursively under the user's folder joined with
    ''' firstItem, exceeds maxNumber; -1 means no limit. With maxNumber 10, ten files pass and
    ''' eleven fail.
    ''' </summary>
    Private Function CheckFileCount(ByVal maxNumber As Integer) As Boolean
        On Error Resume Next
        If maxNumber = -1 Then
            Return True
        End If
        Dim userPath As String = Path.Combine(OSSControl.LocalDirectory, ServerHelp.GetuserName(), firstItem)
        Dim fiels() As String = Directory.GetFiles(userPath, "*", SearchOption.AllDirectories)
        If fiels.Length > maxNumber Then
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Captures the current folder before TeamworkCommon.RefreshUpdate runs, then lists that same
    ''' folder again.
    ''' </summary>
    Private Sub CRefreash()
        On Error Resume Next

        Dim lpath As String = LocalRealCurrentPath()
        Waiter.ShowMsg("文件更新中...", "", False, 0L, False, False)
        TeamworkCommon.RefreshUpdate(False)
        ListUpdateCloudFolder(lpath, False)
        Waiter.CloseForm()

    End Sub

    Private Sub SaveAsOther()
        On Error Resume Next
        SaveAsOther(GetCurrentListview)
    End Sub

    ''' <summary>
    ''' Copies the selected files and folders to a folder the user picks. Each file is first fetched
    ''' from its remote key when the local copy is empty or older, then written through FileCopySave
    ''' with one Excel Application created here and quit in Finally. Selected files are handled
    ''' first; folders are queued and walked breadth first, keeping their structure below the
    ''' current folder.
    ''' </summary>
    Private Sub SaveAsOther(ByRef _listview As ListView)

        If _listview.SelectedItems.Count > 0 Then
            Dim fbd As FolderBrowserDialog = New FolderBrowserDialog
            fbd.Description = "选择保存位置"


            If fbd.ShowDialog = DialogResult.OK Then
                Dim savepath As String = fbd.SelectedPath

                Dim queue As Queue(Of DirectoryInfo) = New Queue(Of DirectoryInfo)

                ' Once the dialog's check box is ticked, no further prompts appear and the last
                ' answer in bIsOverride applies to every later name clash.
                Dim bIFOverrideSelected As Boolean = False
                Dim bIsOverride As Boolean = False
                Dim excelApp As New Microsoft.Office.Interop.Excel.Application
                Waiter.ShowMsg("文件下载并另存为中......", "", False, 0L, False, False)
                Try
                    For Each f As Object In _listview.SelectedItems
                        Dim fullname As String = f.Name
                        If f.Tag = "Directory" Then
                            If Directory.Exists(fullname) Then
                                queue.Enqueue(New DirectoryInfo(fullname))

                            End If
                        ElseIf f.Tag = "File" Then
                            Dim finfo As FileInfo
                            finfo = New FileInfo(fullname)

                            If (finfo.Length = 0 Or OSSControl.GetObjectMeta(fullname.Remove(0, OSSControl.LocalDirectory.Length + 1).Replace("\", "/")).LastModified > (finfo.LastWriteTimeUtc)) Then
                                OSSControl.GetObject(fullname.Remove(0, OSSControl.LocalDirectory.Length + 1).Replace("\", "/"), Nothing)
                            End If

                            If File.Exists(Path.Combine(savepath, finfo.Name)) Then

                                If bIFOverrideSelected = False Then
                                    Dim overrideDlg As OverrideTip = New OverrideTip
                                    overrideDlg.Label1.Text = Path.Combine(savepath, finfo.Name) & "已存在同名文件，是否覆盖"
                                    overrideDlg.ShowDialog()
                                    bIsOverride = overrideDlg.mOverride
                                    bIFOverrideSelected = overrideDlg.CheckBox1.Checked
                                End If
                                If bIsOverride Then
                                    FileCopySave(excelApp, fullname, Path.Combine(savepath, finfo.Name), True)
                                End If
                            Else
                                FileCopySave(excelApp, fullname, Path.Combine(savepath, finfo.Name), True)
                            End If
                        End If
                    Next

                    While queue.Count > 0
                        Dim finfo As DirectoryInfo = queue.Dequeue()

                        Dim sf As String = finfo.FullName.Remove(0, OSSControl.LocalDirectory.Length + 1 + currentPath.Length + 1)
                        If Not Directory.Exists(Path.Combine(savepath, sf)) Then
                            Directory.CreateDirectory(Path.Combine(savepath, sf))

                        End If

                        Dim fileList As FileInfo() = finfo.GetFiles()
                        For Each f As FileInfo In fileList
                            If (f.Length = 0 Or OSSControl.GetObjectMeta(f.FullName.Remove(0, OSSControl.LocalDirectory.Length + 1).Replace("\", "/")).LastModified > (f.LastWriteTimeUtc)) Then
                                OSSControl.GetObject(f.FullName.Remove(0, OSSControl.LocalDirectory.Length + 1).Replace("\", "/"), Nothing)
                            End If

                            If File.Exists(Path.Combine(savepath, f.FullName.Remove(0, OSSControl.LocalDirectory.Length + 1 + currentPath.Length + 1))) Then
                                If bIFOverrideSelected = False Then
                                    Dim overrideDlg As OverrideTip = New OverrideTip
                                    overrideDlg.Label1.Text = Path.Combine(savepath, f.FullName.Remove(0, OSSControl.LocalDirectory.Length + 1 + currentPath.Length + 1)) & "已存在同名文件，是否覆盖"
                                    overrideDlg.ShowDialog()
                                    bIsOverride = overrideDlg.mOverride
                                    bIFOverrideSelected = overrideDlg.CheckBox1.Checked
                                End If
                                If bIsOverride Then
                                    FileCopySave(excelApp, f.FullName, Path.Combine(savepath, f.FullName.Remove(0, OSSControl.LocalDirectory.Length + 1 + currentPath.Length + 1)), True)
                                End If
                            Else

                                FileCopySave(excelApp, f.FullName, Path.Combine(savepath, f.FullName.Remove(0, OSSControl.LocalDirectory.Length + 1 + currentPath.Length + 1)), True)
                            End If
                        Next

                        Dim dirList As DirectoryInfo() = finfo.GetDirectories()
                        For Each d As DirectoryInfo In dirList
                            queue.Enqueue(d)
                        Next

                    End While
                    CommHelper.MSGTT("另存到" & savepath & "成功", MsgBoxStyle.OkOnly, "calvevo")

                Catch ex As Exception
                    VelnoMex.Utils.Log.Err(ex.Message)
                    MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Finally
                    excelApp.Quit()
                    ' After Quit, the reference is dropped and its GC generation collected so the
                    ' Excel COM object can be released.
                    Dim ctl = GC.GetGeneration(excelApp)
                    excelApp = Nothing
                    GC.Collect(ctl)
                    Waiter.CloseForm()

                End Try

            End If
        End If

    End Sub

End Class
