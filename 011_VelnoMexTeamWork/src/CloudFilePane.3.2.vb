' Handles what a user does with the list views of the cloud folder: opening, deleting and saving
' copies of files that mirror cloud storage objects, and opening files that others have shared, in
' Excel. Each local list item keeps its absolute path in Name and "File" or "Directory" in Tag.
' Its cloud key is that path with OSSControl.LocalDirectory and one separator removed and
' backslashes turned into slashes. Items in the shared list instead keep a JSON object in Tag with
' fileName, filePwd and rangePermissions. The Excel settings on the shared GLB.xlApp are saved
' before a shared file is opened and put back afterwards.
Imports Aliyun.OSS
Imports VelnoMex.Component
Imports VelnoMex.Utils
Imports System.Web
Imports System.Collections.Generic
Imports System.IO
Imports DevComponents.DotNetBar
Imports Newtonsoft.Json

Imports Microsoft.Office.Interop.Excel
Imports VelnoMex.Constant
Imports Newtonsoft.Json.Linq


Partial Public Class CloudFilePane
    Inherits UserControl

    Private Property toolStripComboBox1 As System.Windows.Forms.ToolStripComboBox
    Private Property toolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Private Property lvCloundFolder As System.Windows.Forms.ListView
    Private Property imageList3 As System.Windows.Forms.ImageList
    Private Property lvSharedFolder As System.Windows.Forms.ListView
    Private Property lvRecvFolder As System.Windows.Forms.ListView

    ''' <summary>
    ''' Resolves both paths to absolute form, so ".." segments are collapsed, and checks
    ''' case-insensitively that candidate lies under baseDir. An empty or null baseDir means the
    ''' current directory. The appended separator keeps "D:\data" from accepting "D:\database\x".
    ''' For example, with baseDir "D:\temp", the candidate "D:\temp\..\x.xlsx" resolves to
    ''' "D:\x.xlsx" and is rejected.
    ''' </summary>
    Private Shared Function IsInsideFolder(ByVal baseDir As String, ByVal candidate As String) As Boolean
        Dim root As String = Path.GetFullPath(If(String.IsNullOrEmpty(baseDir), ".", baseDir)).TrimEnd(Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar) & Path.DirectorySeparatorChar
        Dim full As String = Path.GetFullPath(candidate)
        Return full.StartsWith(root, StringComparison.OrdinalIgnoreCase)
    End Function


    ''' <summary>
    ''' Lower-cases the extension and matches it against workbook, template and add-in extensions,
    ''' so "Report.XLSM" gives True. Names that begin with "~$", the lock files Excel writes beside
    ''' an open workbook, give False; "~$Report.xlsx" is one such name.
    ''' </summary>
    Shared Function isExcelFile(ByVal fp As String) As Boolean
        Static excelExt() As String = {".xls", ".xlsm", ".xlsx", ".xlsb", ".xla", ".xlam", ".xlt", ".xltx", ".xltm"}
        Dim fn As String = Path.GetFileName(fp)
        If fn.Length >= 2 Then
            If fn.Substring(0, 2) = "~$" Then
                Return False
            End If
        End If
        Try
            Dim kzm = LCase(Path.GetExtension(fp))
            If excelExt.Contains(kzm) Then
                Return True
            End If
        Catch ex As Exception

            Return False
        End Try
        Return False
    End Function
    ''' <summary>
    ''' Uses the same tests as isExcelFile but accepts only .xls, .xlsx and .xlsb, so templates and
    ''' add-ins give False.
    ''' </summary>
    Function isExcelDataFile(fp As String)
        Static excelExt() As String = {".xls", ".xlsx", ".xlsb"}
        Dim fn As String = Path.GetFileName(fp)
        If fn.Length >= 2 Then
            If fn.Substring(0, 2) = "~$" Then
                Return False
            End If
        End If
        Try
            Dim kzm = LCase(Path.GetExtension(fp))
            If excelExt.Contains(kzm) Then
                Return True
            End If
        Catch ex As Exception

            Return False
        End Try
        Return False
    End Function
    ''' <summary>
    ''' 打开文件和文件夹
    ''' </summary>
    ''' <param name="_listview"></param>
    ''' <remarks></remarks>
    Sub Open(ByRef _listview As ListView)
        ' Because the parameter is ByRef, passing Nothing also sets the caller's variable to the
        ' cloud folder list.
        If _listview Is Nothing Then
            _listview = lvCloundFolder
        End If
        If _listview.SelectedItems.Count <= 0 Then
            Exit Sub
        End If
        Try
            For Each xItem As ListViewItem In _listview.SelectedItems
                Dim itemLocalPath As String = xItem.Name ''绝对路径
                ' Builds the key by removing the local root. With LocalDirectory "D:\cloud" and
                ' item "D:\cloud\team\a.xlsx", the key is "team/a.xlsx". The item path must begin
                ' with LocalDirectory.
                Dim itemCloundPath As String = itemLocalPath.Remove(0, OSSControl.LocalDirectory.Length + 1).Replace("\", "/")
                ' A folder reloads the list with its contents, and a file opens with no password.
                ' Items with any other tag are skipped.
                If xItem.Tag = "Directory" Then
                    If Directory.Exists(itemLocalPath) Then
                        ListUpdateCloudFolder(itemLocalPath, False)
                    End If
                ElseIf xItem.Tag = "File" Then
                    OpenFile(itemLocalPath, itemCloundPath, "")
                End If
            Next

        Catch ex As Exception
            VelnoMex.Utils.Log.Err(ex.Message)
            ' The wait form is closed here in case OpenFile had shown it before the failure.
            Waiter.CloseForm()
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    Private Sub Delete(ByRef _listview As ListView)
        If _listview.SelectedItems.Count = 0 Then
            Exit Sub
        End If

        ' Nothing is deleted unless the user answers Yes.
        Dim result As DialogResult = MessageBox.Show("确定要删除吗？不可恢复的操作，彻底删除", "确认删除", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
        If result = DialogResult.No Then
            Exit Sub
        End If

        Try
            Waiter.ShowMsg("文件删除中...")
            For Each xItem As ListViewItem In _listview.SelectedItems
                Dim itemNmae As String = xItem.Name
                If xItem.Tag = "File" Then
                    If File.Exists(itemNmae) Then
                        ' Removes the local copy first, then deletes the same key both from cloud
                        ' storage and through ServerHelp.
                        File.Delete(itemNmae)
                        OSSControl.DeleteObject(itemNmae.Remove(0, OSSControl.LocalDirectory.Length + 1).Replace("\", "/"))
                        ServerHelp.DeleteObjects(itemNmae.Remove(0, OSSControl.LocalDirectory.Length + 1).Replace("\", "/"))
                    End If

                ElseIf xItem.Tag = "Directory" Then
                    If (Directory.Exists(itemNmae)) Then
                        ' DeleteDir receives the folder while it is still on disk, before
                        ' Directory.Delete removes it with all its contents.
                        DeleteDir(itemNmae)
                        Directory.Delete(itemNmae, True)
                    End If
                End If
                Waiter.CloseForm()
                _listview.Items.Remove(xItem)
            Next
        Catch ex As Exception
            Waiter.CloseForm()
            VelnoMex.Utils.Log.Err(ex.Message)
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' 另存为，将发件夹里的
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SaveAsOther(ByRef _listview As ListView)

        If _listview.SelectedItems.Count <= 0 Then
            Exit Sub
        End If
        Dim fd As New FolderBrowserDialog
        fd.Description = "选择保存位置"
        If fd.ShowDialog <> DialogResult.OK Then
            Exit Sub
        End If
        Dim selectPath = fd.SelectedPath
        ' Selected folders are queued and walked breadth-first once every selected file has been
        ' handled.
        Dim iqueueDirectory As New Queue(Of DirectoryInfo) '队列保存特定文件夹下所有子文件夹的信息
        ' After the user ticks the checkbox in the overwrite prompt, the last yes/no answer is
        ' reused for every later name clash without asking again.
        Dim override As Boolean = False
        Dim ischeck As Boolean = False
        ' One Excel instance serves every FileCopySave call and is quit in Finally.
        Dim xApp As New Application
        Waiter.ShowMsg("文件下载并另存为中......")
        Try

            For Each item In _listview.SelectedItems
                Dim sItem As String = item.Name
                If item.Tag = "Directory" Then
                    If Directory.Exists(sItem) Then
                        iqueueDirectory.Enqueue(New System.IO.DirectoryInfo(sItem))
                    End If
                ElseIf item.Tag = "File" Then

                    Dim finfo As New FileInfo(sItem)
                    ' Downloads the object first when the local copy is empty or the cloud
                    ' LastModified is later than the local UTC write time.
                    If finfo.Length = 0 Or DateTime.Compare(OSSControl.GetObjectMeta(sItem.Remove(0, OSSControl.LocalDirectory.Length + 1).Replace("\", "/")).LastModified, finfo.LastWriteTimeUtc) > 0 Then
                        OSSControl.GetObject(sItem.Remove(0, OSSControl.LocalDirectory.Length + 1).Replace("\", "/"), Nothing)
                    End If
                    ' Selected files are saved directly into the chosen folder under their own
                    ' names, without their subfolder paths.
                    If File.Exists(Path.Combine(selectPath, finfo.Name)) Then
                        If Not ischeck Then
                            Dim otip As New OverrideTip
                            otip.Label1.Text = Path.Combine(selectPath, finfo.Name) & "已存在同名文件，是否覆盖"
                            otip.ShowDialog()
                            override = otip.mOverride
                            ischeck = otip.CheckBox1.Checked
                        End If
                        If override Then
                            FileCopySave(xApp, sItem, Path.Combine(selectPath, finfo.Name), True)
                        End If
                    Else
                        FileCopySave(xApp, sItem, Path.Combine(selectPath, finfo.Name), True)
                    End If


                End If
            Next
            Dim dir As IO.DirectoryInfo '正在遍历的文件夹

            While iqueueDirectory.Count > 0
                dir = iqueueDirectory.Dequeue()
                ' Removes LocalDirectory, currentPath and both separators to get the path relative
                ' to the folder being viewed. With "D:\cloud", currentPath "team" and folder
                ' "D:\cloud\team\q1\jan", the result is "q1\jan", created under selectPath.
                Dim sourceSubpath = dir.FullName.Remove(0, OSSControl.LocalDirectory.Length + 1 + currentPath.Length + 1)
                If Not System.IO.Directory.Exists(Path.Combine(selectPath, sourceSubpath)) Then
                    System.IO.Directory.CreateDirectory(Path.Combine(selectPath, sourceSubpath))
                End If

                For Each fi As FileInfo In dir.GetFiles
                    If fi.Length = 0 Or DateTime.Compare(OSSControl.GetObjectMeta(fi.FullName.Remove(0, OSSControl.LocalDirectory.Length + 1).Replace("\", "/")).LastModified, fi.LastWriteTimeUtc) > 0 Then
                        OSSControl.GetObject(fi.FullName.Remove(0, OSSControl.LocalDirectory.Length + 1).Replace("\", "/"), Nothing)
                    End If
                    ' Files use the same relative path, so the saved tree keeps the layout of the
                    ' cloud folder.
                    If File.Exists(Path.Combine(selectPath, fi.FullName.Remove(0, OSSControl.LocalDirectory.Length + 1 + currentPath.Length + 1))) Then
                        If Not ischeck Then
                            Dim otip As New OverrideTip
                            otip.Label1.Text = Path.Combine(selectPath, fi.FullName.Remove(0, OSSControl.LocalDirectory.Length + 1 + currentPath.Length + 1)) & "已存在同名文件，是否覆盖"
                            otip.ShowDialog()
                            override = otip.mOverride
                            ischeck = otip.CheckBox1.Checked
                        End If
                        If override Then
                            FileCopySave(xApp, fi.FullName, Path.Combine(selectPath, fi.FullName.Remove(0, OSSControl.LocalDirectory.Length + 1 + currentPath.Length + 1)), True)
                        End If
                    Else
                        FileCopySave(xApp, fi.FullName, Path.Combine(selectPath, fi.FullName.Remove(0, OSSControl.LocalDirectory.Length + 1 + currentPath.Length + 1)), True)
                    End If
                Next

                ' Adding the subfolders to the queue makes the walk reach every level.
                For Each subdirs As IO.DirectoryInfo In dir.GetDirectories
                    iqueueDirectory.Enqueue(subdirs)
                Next
            End While
            CommHelper.MSGTT("另存到" & selectPath & "成功")

        Catch ex As Exception

            VelnoMex.Utils.Log.Err(ex.Message)
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            xApp.Quit()
            ' The generation is read before the reference is dropped so that the following
            ' collection can release the COM wrapper.
            Dim generation As Integer = System.GC.GetGeneration(xApp)
            xApp = Nothing
            System.GC.Collect(generation)

            Waiter.CloseForm()
        End Try
    End Sub

    Sub OpenSharedFile()
        Try
            If lvSharedFolder.SelectedItems.Count = 0 Then
                Exit Sub
            End If
            ' Only the first selected shared item is opened.
            Dim sharedItem = lvSharedFolder.SelectedItems(0)


            ' The alert and screen-updating settings are saved here and restored after the inner
            ' Try, even when opening fails.
            Dim xApp = GLB.xlApp
            Dim DisplayAlertsbak = xApp.DisplayAlerts
            Dim ScreenUpdatingbak = xApp.ScreenUpdating
            xApp.ScreenUpdating = False
            xApp = Nothing
            Try
                Waiter.ShowMsg("文件打开中...")
                ' Items with the shared-out image are files this user shared. They already sit in
                ' the local mirror and are opened from there with the stored password.
                If sharedItem.ImageKey = sharedOutImageKey Then '已经上传下来的要编辑的文件
                    Dim jo As Newtonsoft.Json.Linq.JObject = JsonConvert.DeserializeObject(sharedItem.Tag)
                    Dim fileNameOnCloud As String = jo("fileName")
                    Dim filePwd As String = jo("filePwd")
                    Dim fileNameOnLocal = System.IO.Path.Combine(OSSControl.LocalDirectory, fileNameOnCloud.Replace("/", "\"))
                    ' Rejects a fileName that resolves outside the local root, such as one
                    ' containing "..\..".
                    If Not IsInsideFolder(OSSControl.LocalDirectory, fileNameOnLocal) Then
                        Throw New UnauthorizedAccessException("文件路径无效: " & fileNameOnCloud)
                    End If
                    OpenFile(fileNameOnLocal, fileNameOnCloud, filePwd)
                Else
                    Dim jo As Newtonsoft.Json.Linq.JObject = JsonConvert.DeserializeObject(sharedItem.Tag)
                    Dim fileNameOnCloud As String = jo("fileName")
                    ' A received share is stored under the last segment of its cloud key only,
                    ' inside the temp directory.
                    Dim fileNameOnLocal = fileNameOnCloud.Split("/").Last()

                    Dim filePwd As String = jo("filePwd")
                    Dim rangePermission As JArray = jo("rangePermissions")

                    OSSControl.GetSharedFileRangeAccessToken(fileNameOnCloud)
                    Dim tempDIr = OSSControl.TempDirectory()
                    Dim fullLocalTempFileName As String = Path.Combine(tempDIr, fileNameOnLocal)
                    If Not IsInsideFolder(tempDIr, fullLocalTempFileName) Then
                        Throw New UnauthorizedAccessException("文件路径无效: " & fileNameOnCloud)
                    End If
                    '检查是否已经打开了
                    Dim hasoppend As Boolean = False
                    Dim openwb As Workbook = Nothing
                    For Each wb As Workbook In GLB.xlApp.Workbooks
                        ' An open workbook is found by comparing its full path with the temp path.
                        If wb.FullName = fullLocalTempFileName Then
                            hasoppend = True
                            openwb = wb
                            Exit For
                        End If
                    Next
                    If hasoppend Then
                        ' OK closes the workbook, deletes it and downloads a fresh copy. Cancel
                        ' leaves the open copy as it is.
                        Dim megResult As DialogResult = MsgBox("打开了已经打开的excel文件重新加载还是继续编辑?" & vbNewLine & vbNewLine & vbNewLine & "确定：重新加载       取消：继续编辑", MsgBoxStyle.OkCancel, "打开了已经打开的文件")
                        If megResult = DialogResult.OK Then
                            '重新下载
                            openwb.Close()
                            File.Delete(fullLocalTempFileName)
                            OSSControl.GetObject(fileNameOnCloud, fullLocalTempFileName)
                        ElseIf megResult = DialogResult.Cancel Then
                            '什么也不做继续编辑

                        End If
                    Else
                        ' Any old temp copy is deleted first, so the download writes to a clean
                        ' path.
                        If File.Exists(fullLocalTempFileName) Then
                            File.Delete(fullLocalTempFileName)
                        End If
                        OSSControl.GetObject(fileNameOnCloud, fullLocalTempFileName)
                    End If

                    '只有一行并且第一个元素是'All'
                    If rangePermission.Count = 1 AndAlso rangePermission(0)(0).ToString = "All" Then
                        TeamworkCommon.SharedEditFileListAdd(fullLocalTempFileName, jo)
                        openwb = GLB.xlApp.Workbooks.Open(fullLocalTempFileName, , , , filePwd)
                    Else
                        '有范围的共享，像下面这样，那么打开的时候只允许编辑[['a1','c1'],['b5','b6'],['a1','b5']]区域
                        TeamworkCommon.SharedRangeFileListAdd(fullLocalTempFileName, jo)
                        openwb = OpenRangePermissionsFile(jo, fullLocalTempFileName)
                        '打开文件保存一次用户40%的情况因为不小心修改了这个文件被保存，拿不到自己的修改
                        GLB.xlApp.DisplayAlerts = False
                        Dim EnableEventsbak = GLB.xlApp.EnableEvents
                        GLB.xlApp.EnableEvents = False
                        Try
                            openwb.Save()
                        Finally
                            GLB.xlApp.EnableEvents = EnableEventsbak
                        End Try
                    End If

                End If

            Catch ex As Exception
                ' Errors here are only logged and closing the wait form; no message box is shown.
                Waiter.CloseForm()
                Log.Err(ex.Message)
            End Try
            Dim xApp1 = GLB.xlApp
            xApp1.DisplayAlerts = DisplayAlertsbak
            xApp1.ScreenUpdating = ScreenUpdatingbak

            ' Excel is made visible after every attempt, whether or not the file opened.
            xApp1.Visible = True
            xApp1 = Nothing
        Catch ex As Exception
        End Try


    End Sub

End Class
