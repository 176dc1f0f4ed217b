Imports System.IO
Imports VelnoMex.Utils
Imports System.Threading

' The pane's list-refresh and path members that its other parts call (ListUpdate*, GetCurrentPathItem,
' LocalRealCurrentPath), and the start that creates its OSS control and fills the first list.
Partial Public Class CloudFilePane

    Private Sub CloudFilePane_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        m_SyncContext = SynchronizationContext.Current
        If m_SyncContext Is Nothing Then m_SyncContext = New WindowsFormsSynchronizationContext
        mOSS = New OSSControl(Me)
        mOSS.InitCloudFilePane()
    End Sub

    ''' <summary>
    ''' 1 = cloud list, 2 = received list, 3 = co-edit list: whichever list is showing.
    ''' </summary>
    Public Function GetCurrentPathItem() As Integer
        If lvRecvFolder.Visible Then Return 2
        If lvSharedFolder.Visible Then Return 3
        Return 1
    End Function

    ''' <summary>
    ''' currentPath is relative to OSSControl.LocalDirectory; this is the folder on disk.
    ''' </summary>
    Public Function LocalRealCurrentPath() As String
        Return Path.Combine(OSSControl.LocalDirectory, If(currentPath, ""))
    End Function

    ''' <summary>
    ''' First display once the cloud folders are synced: the user's 云端文件夹.
    ''' </summary>
    Public Sub ListUpdate_first(userPath As Object)
        ListViewShow(lvCloundFolder)
        ListUpdateCloudFolder(Path.Combine(CStr(userPath), firstItem), False)
    End Sub

    ''' <summary>
    ''' Refreshes whichever list is showing; the cloud list shows the folder newPath.
    ''' </summary>
    Public Sub ListUpdate(newPath As String)
        Select Case GetCurrentPathItem()
            Case 2 : ListUpdate_EnterReceiver(lvRecvFolder)
            Case 3 : ListUpdate_EnterCoopFolder(lvSharedFolder)
            Case Else : ListUpdateCloudFolder(newPath, False)
        End Select
    End Sub

    ''' <summary>
    ''' Shows the folders and files of newPath (a folder under the user's cloud folder) in the cloud
    ''' list; with refreshFromCloud the folder is first synced from OSS.
    ''' </summary>
    Public Sub ListUpdateCloudFolder(newPath As String, refreshFromCloud As Boolean)
        Try
            If String.IsNullOrEmpty(newPath) OrElse Not newPath.StartsWith(OSSControl.LocalDirectory) Then
                newPath = Path.Combine(OSSControl.LocalDirectory, ServerHelp.GetuserName(), firstItem)
            End If
            If refreshFromCloud Then
                OSSControl.RefreshDirectory(newPath.Remove(0, OSSControl.LocalDirectory.Length + 1).Replace("\", "/"))
            End If
            If Not Directory.Exists(newPath) Then Directory.CreateDirectory(newPath)
            ListViewShow(lvCloundFolder)
            lvCloundFolder.BeginUpdate()
            lvCloundFolder.Items.Clear()
            Dim dirInfo As New DirectoryInfo(newPath)
            For Each d In dirInfo.GetDirectories()
                Dim item = lvCloundFolder.Items.Add(d.FullName, d.Name, "folder.ico")
                item.Tag = "Directory"
                item.SubItems.Add("")
                item.SubItems.Add("文件夹")
                item.SubItems.Add(d.LastWriteTime.ToString())
            Next
            For Each f In dirInfo.GetFiles()
                If f.Name.StartsWith("~$") Then Continue For
                Dim item = lvCloundFolder.Items.Add(f.FullName, f.Name, FileImageKey(f))
                item.Tag = "File"
                item.SubItems.Add(TeamworkCommon.ToFriendlyLength(f.Length))
                item.SubItems.Add(f.Extension)
                item.SubItems.Add(f.LastWriteTime.ToString())
                If TeamworkCommon.SharedEditFileList.ContainsKey(item.Name) Then item.ImageKey = sharedOutImageKey
            Next
            lvCloundFolder.EndUpdate()
            currentPath = newPath.Remove(0, OSSControl.LocalDirectory.Length).TrimStart("\"c, "/"c)
            lvCloundFolder_LastPath = currentPath
            toolStripComboBox1.Text = currentPath
            toolStripStatusLabel1.Text = lvCloundFolder.Items.Count & "个对象"
        Catch ex As Exception
            Log.Err(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the co-edit folder: files shared to this user for editing (GetRecievedSharedRangeFiles)
    ''' and files this user shares out (GetSentSharedRangeFiles, shared icon); each item's Tag is the
    ''' server's record (fileName, filePwd, rangePermissions ...) that opening and 共享信息 read.
    ''' </summary>
    Sub ListUpdate_EnterCoopFolder(Optional ByRef _listview As ListView = Nothing)
        Try
            If _listview Is Nothing Then _listview = lvSharedFolder
            ListViewShow(_listview)
            _listview.Items.Clear()
            For Each sent In {False, True}
                Dim res = If(sent, ServerHelp.GetSentSharedRangeFiles(), ServerHelp.GetRecievedSharedRangeFiles())
                If String.IsNullOrEmpty(res) OrElse res = "False" Then Continue For
                For Each rec As Newtonsoft.Json.Linq.JObject In CType(Newtonsoft.Json.JsonConvert.DeserializeObject(res), Newtonsoft.Json.Linq.JArray)
                    Dim fileName = CStr(rec("fileName"))
                    Dim item = _listview.Items.Add(fileName.Split("/"c).Last(), If(sent, sharedOutImageKey, sharedInImageKey))
                    item.Name = Path.Combine(OSSControl.LocalDirectory, fileName.Replace("/", "\"))
                    item.Tag = rec.ToString(Newtonsoft.Json.Formatting.None)
                    item.SubItems.Add(fileName.Split("/"c)(0))
                    item.SubItems.Add(If(sent, CStr(rec("toUser")), CStr(rec("permission"))))
                    item.SubItems.Add(CStr(rec("addTime")))
                    item.SubItems.Add(CStr(rec("lastModified")))
                Next
            Next
            currentPath = Path.Combine(ServerHelp.GetuserName(), thirdItem)
            toolStripComboBox1.Text = currentPath
            toolStripStatusLabel1.Text = _listview.Items.Count & "个对象"
        Catch ex As Exception
            Log.Err(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the given files (full local paths) in the list that is showing.
    ''' </summary>
    Sub ListUpdata_ByFilelist(files As List(Of String), ByRef _listview As ListView)
        If _listview Is Nothing Then _listview = GetCurrentListview
        _listview.Items.Clear()
        For Each fp In files
            Dim f As New FileInfo(fp)
            Dim item = _listview.Items.Add(f.FullName, f.Name, FileImageKey(f))
            item.Tag = "File"
            item.SubItems.Add(TeamworkCommon.ToFriendlyLength(f.Length))
            item.SubItems.Add(f.Extension)
            item.SubItems.Add(f.LastWriteTime.ToString())
        Next
        toolStripStatusLabel1.Text = _listview.Items.Count & "个对象"
    End Sub

    Private Function FileImageKey(f As FileInfo) As String
        If isExcelFile(f.FullName) Then Return "xlsx.png"
        If Not imageList3.Images.ContainsKey(f.Extension) Then
            Dim img = GetSystemIcon.GetIconByFileName(f.FullName)
            If img IsNot Nothing Then imageList3.Images.Add(f.Extension, img)
        End If
        Return f.Extension
    End Function
    ''' <summary>
    ''' 显示接件夹
    ''' </summary>
    ''' <param name="_listview"></param>
    ''' <remarks></remarks>
    Sub ListUpdate_EnterReceiver(Optional ByRef _listview As ListView = Nothing)
        Try
            Dim receiver = Path.Combine(OSSControl.LocalDirectory, ServerHelp.GetuserName(), secondItem)

            ' The cloud folder is refreshed first, so the local walk below sees synced files.
            OSSControl.RefreshDirectory(ServerHelp.GetuserName() & "/" & secondItem)

            If _listview Is Nothing Then
                _listview = lvRecvFolder
            End If
            ListViewShow(_listview)
            _listview.BringToFront()
            Waiter.ShowMsg("正在显示中...")
            toolStripStatusLabel1.Text = "正在显示中.."
            _listview.Items.Clear()
            _listview.View = View.Details
            Me.Refresh()
            ' This is a breadth-first walk with a queue. Files from every depth go into one flat
            ' list.
            Dim dirInfo As New DirectoryInfo(receiver)
            Dim dir As DirectoryInfo '正在遍历的文件夹
            Dim iqueueDirectory As New Queue(Of DirectoryInfo) '队列保存特定文件夹下所有子文件夹的信息
            iqueueDirectory.Enqueue(dirInfo)
            While iqueueDirectory.Count > 0
                dir = iqueueDirectory.Dequeue()
                For Each dirs As DirectoryInfo In dir.GetDirectories
                    iqueueDirectory.Enqueue(dirs)
                Next
                For Each file As FileInfo In dir.GetFiles
                    ' Office lock files (~$ prefix) are not listed.
                    If file.Name.StartsWith("~$") Then
                        Continue For
                    End If
                    Dim item = _listview.Items.Add(file.Name, file.Name, file.Extension)

                    Dim xarr As String()
                    ' Executables and extensionless files can each have their own icon, so the
                    ' icon is keyed by file name. Other types share one cached icon per extension.
                    If file.Extension = ".exe" OrElse file.Extension = "" Then
                        Dim img As System.Drawing.Icon = VelnoMex.Utils.GetSystemIcon.GetIconByFileName(file.FullName)

                        imageList3.Images.Add(file.Name, img)
                        item.ImageKey = file.Name

                    Else
                        If Not imageList3.Images.ContainsKey(file.Extension) Then
                            Dim img As System.Drawing.Icon = VelnoMex.Utils.GetSystemIcon.GetIconByFileName(file.FullName)
                            imageList3.Images.Add(file.Extension, img)
                        End If
                        item.ImageKey = file.Extension
                    End If
                    item.Tag = "File"
                    item.Name = file.FullName ''文件在本地的绝对路径
                    xarr = file.DirectoryName.Remove(0, receiver.Length + 1).Split("\")
                    item.SubItems.Add(xarr(0))
                    item.SubItems.Add(xarr(1))
                    item.SubItems.Add(file.LastWriteTime)
                    ' Files this user has shared out for editing get the shared icon, matched by
                    ' local full path.
                    If TeamworkCommon.SharedEditFileList.ContainsKey(item.Name) Then
                        item.ImageKey = sharedOutImageKey
                    End If
                Next

            End While
            Waiter.CloseForm()
            ' currentPath is relative to LocalDirectory. SaveAsOther relies on its length to cut
            ' folder paths.
            currentPath = IO.Path.Combine(ServerHelp.GetuserName(), CloudFilePane.secondItem)
            toolStripComboBox1.Text = currentPath
            toolStripStatusLabel1.Text = _listview.Items.Count & "个对象"
        Catch ex As Exception
            Console.WriteLine(ex.Message)
        End Try
    End Sub



#Region "cloud list menu"
    Private Sub lvCloundFolder_ItemActivate(sender As Object, e As EventArgs) Handles lvCloundFolder.ItemActivate
        Open(lvCloundFolder)
    End Sub
    Private Sub 打开ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles 打开ToolStripMenuItem1.Click
        Open(lvCloundFolder)
    End Sub
    Private Sub 删除ToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles 删除ToolStripMenuItem2.Click
        Delete(lvCloundFolder)
    End Sub
    Private Sub ToolStripMenuItemRename_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItemRename.Click
        Rename(lvCloundFolder)
    End Sub
    Private Sub 另存为ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 另存为ToolStripMenuItem.Click
        SaveAsOther(lvCloundFolder)
    End Sub
    Private Sub 分享ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 分享ToolStripMenuItem.Click
        SharedToFriends(lvCloundFolder)
    End Sub
    Private Sub 属性ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 属性ToolStripMenuItem.Click
        ShowAttributes()
    End Sub
    Private Sub 查看历史版本ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 查看历史版本ToolStripMenuItem.Click
        SeekObjectVersions(lvCloundFolder)
    End Sub
    Private Sub 大图标ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles 大图标ToolStripMenuItem1.Click
        lvCloundFolder.View = View.LargeIcon
    End Sub
    Private Sub 小图标ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles 小图标ToolStripMenuItem1.Click
        lvCloundFolder.View = View.SmallIcon
    End Sub
    Private Sub 列表ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles 列表ToolStripMenuItem1.Click
        lvCloundFolder.View = View.List
    End Sub
    Private Sub 详细信息ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles 详细信息ToolStripMenuItem1.Click
        lvCloundFolder.View = View.Details
    End Sub

    ''' <summary>
    ''' 新建文件夹: a folder in the current cloud folder, kept as a folder object ("name/") in OSS.
    ''' </summary>
    Private Sub 文件夹ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 文件夹ToolStripMenuItem.Click
        Dim name = AskNewName("新建文件夹", "新建文件夹")
        If name = "" Then Return
        Dim target = Path.Combine(LocalRealCurrentPath(), name)
        Directory.CreateDirectory(target)
        OSSControl.CreateFolder(target.Remove(0, OSSControl.LocalDirectory.Length + 1).Replace("\", "/") & "/")
        ListUpdateCloudFolder(LocalRealCurrentPath(), False)
    End Sub

    ''' <summary>
    ''' 新建 EXCEL 工作簿: a new workbook saved in the current cloud folder, uploaded and left open.
    ''' </summary>
    Private Sub EXCEL工作簿ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles EXCEL工作簿ToolStripMenuItem1.Click
        Dim name = AskNewName("新建工作簿.xlsx", "新建 EXCEL 工作簿")
        If name = "" Then Return
        If Not isExcelFile(name) Then name &= ".xlsx"
        Dim target = Path.Combine(LocalRealCurrentPath(), name)
        Dim key = target.Remove(0, OSSControl.LocalDirectory.Length + 1).Replace("\", "/")
        Dim wb = GLB.xlApp.Workbooks.Add()
        wb.SaveAs(target)
        OSSControl.UpdataObject(key, target)
        TeamworkCommon.CloudFileListAdd(target, key)
        ListUpdateCloudFolder(LocalRealCurrentPath(), False)
    End Sub

    Private Function AskNewName(defaultName As String, title As String) As String
        Dim dlg As New ReNameInput
        dlg.Text = title
        dlg.Label1.Text = "名称："
        dlg.TextBox1.Text = defaultName
        If dlg.ShowDialog() <> DialogResult.OK Then Return ""
        Dim name = dlg.TextBox1.Text.Trim()
        If name = "" OrElse name.IndexOfAny(Path.GetInvalidFileNameChars()) >= 0 OrElse
           File.Exists(Path.Combine(LocalRealCurrentPath(), name)) OrElse Directory.Exists(Path.Combine(LocalRealCurrentPath(), name)) Then
            CommHelper.MSGTT("名称无效或已存在", MsgBoxStyle.OkOnly, "数据助手")
            Return ""
        End If
        Return name
    End Function
#End Region
End Class
