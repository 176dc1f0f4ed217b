' Shows files shared for co-editing in ListView1 and, for the selected file, the users it is
' shared with in ListView2. Initlv1 fetches the list text from ServerHelp,
' TeamworkCommon.SetSharedEditFileDic fills filedic from it, and selecting a file row calls
' RefreashLv2, which reads only from filedic. Each menu action sends the selected rows to
' ServerHelp to remove a share or change a permission, then reloads both lists. permissiondic must
' be filled before Initlv1 runs, because Initlv1 selects a row and that triggers RefreashLv2,
' which reads permissiondic.
Imports System.IO
Imports Newtonsoft.Json.Linq

Public Class SharedFileForm
    Public Sub New()

        ' 此调用是设计器所必需的。
        InitializeComponent()
        permissiondic.Add("False", "只读")
        permissiondic.Add("True", "可写")
        ' 在 InitializeComponent() 调用之后添加任何初始化。
        Initlv1()
    End Sub
    Dim fileList As String
    ''' <summary>
    ''' Keyed by file path. Each entry is indexed as path, user, share time and permission flag, in
    ''' that order.
    ''' </summary>
    Dim filedic As New Dictionary(Of String, List(Of String()))
    ''' <summary>
    ''' Maps the permission flag text "False" or "True" to its display label.
    ''' </summary>
    Dim permissiondic As New Dictionary(Of String, String)
    Public Sub Initlv1()
        On Error Resume Next
        ' Err is cleared here so that the check below reflects only the server call.
        Err.Clear()
        fileList = ServerHelp.GetSharedEditFileList()
        If Err.Number <> 0 Then
            MessageBox.Show(Err.Description)
            Exit Sub
        End If
        filedic.Clear()
        TeamworkCommon.SetSharedEditFileDic(fileList, filedic)
        ListView1.Items.Clear()
        Dim keylist() As String = filedic.Keys.ToArray
        For i = 0 To filedic.Count - 1
            ' Drops everything up to and including the first "/". For example, "abc/doc.txt" shows
            ' as "doc.txt". A key with no "/" gives IndexOf -1, so Remove(0, 0) keeps the whole
            ' key.
            Dim item = ListView1.Items.Add(keylist(i).Remove(0, keylist(i).IndexOf("/") + 1)) ' 文件名作主项
            item.SubItems.Add(CStr(filedic(keylist(i)).Count)) '协同编辑人数
            item.Name = keylist(i)
            ' FileInfo is used only for its extension and full path. Icons are cached in
            ' ImageList1 per extension, so each extension is looked up once.
            Dim fileinfo As New FileInfo(Path.Combine(OSSControl.LocalDirectory, keylist(i)))
            If Not ImageList1.Images.ContainsKey(fileinfo.Extension) Then
                Dim ico = GetSystemIcon.GetIconByFileName(fileinfo.FullName)
                ImageList1.Images.Add(fileinfo.Extension, ico)
            End If
            item.ImageKey = fileinfo.Extension
        Next
        ' Selecting the first row raises SelectedIndexChanged, which fills ListView2.
        ListView1.Items(0).Selected = True
    End Sub
    Private Sub ListView1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListView1.SelectedIndexChanged
        RefreashLv2()
    End Sub
    Public Sub RefreashLv2()
        On Error Resume Next
        ListView2.Items.Clear()
        If ListView1.SelectedItems.Count = 0 Then Exit Sub
        Dim key = ListView1.SelectedItems.Item(0).Name
        Dim Userlist = filedic(key)
        For i = 0 To Userlist.Count - 1
            ' Handler errors are skipped by On Error Resume Next. This includes a key missing from
            ' filedic and an empty user list at Items(0).
            Dim item = ListView2.Items.Add(Userlist(i)(0).Remove(0, Userlist(i)(0).IndexOf("/") + 1)) ' 文件名作主项
            item.Name = Userlist(i)(0)
            item.SubItems.Add(Userlist(i)(1)) '共享给用户
            item.SubItems.Add(Userlist(i)(2)) '共享时间
            item.SubItems.Add(permissiondic(Userlist(i)(3)))
            ' Gives the text from the last "." onward, for example ".txt". This matches the
            ' extension keys that Initlv1 stores in ImageList1.
            item.ImageKey = Userlist(i)(0).Substring(Userlist(i)(0).LastIndexOf("."))
        Next
        ListView2.Update()
        ListView2.Items(0).Selected = True

    End Sub


    Private Sub 取消共享ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles 取消共享ToolStripMenuItem1.Click
        On Error Resume Next
        If ListView1.SelectedItems.Count = 0 Then Exit Sub
        Dim files As New JArray
        For i = 0 To ListView1.SelectedItems.Count - 1
            files.Add(ListView1.SelectedItems(i).Name) '全路径
        Next
        DeleteSharedEditFiles(files)
    End Sub

    Private Sub 全部取消共享ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles 全部取消共享ToolStripMenuItem1.Click
        DeleteSharedEditFiles()
    End Sub


    ''' <summary>
    ''' When neither list is passed, ServerHelp receives two Nothing values. The menu item that
    ''' cancels all sharing uses this form.
    ''' </summary>
    Public Sub DeleteSharedEditFiles(Optional files As JArray = Nothing, Optional file_TouserList As JArray = Nothing)
        ServerHelp.DeleteSharedEditFiles(files, file_TouserList)
        Initlv1()
        RefreashLv2()
    End Sub

    ''' <summary>
    ''' Removes single user shares. The file path comes from the row name and the user comes from
    ''' the second column.
    ''' </summary>
    Private Sub 取消共享ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 取消共享ToolStripMenuItem.Click
        If ListView2.SelectedItems.Count = 0 Then Exit Sub
        Dim file_TouserList As New JArray
        For Each item As ListViewItem In ListView2.SelectedItems
            Dim temp As New JObject
            temp.Add("fileName", item.Name)
            temp.Add("toUser", item.SubItems.Item(1).Text)
            file_TouserList.Add(temp)
        Next
        DeleteSharedEditFiles(file_TouserList:=file_TouserList)
    End Sub

    ''' <summary>
    ''' Only the first selected row is used, and the share is cancelled by file path, so the file
    ''' stops being shared with every user.
    ''' </summary>
    Private Sub 全部取消共享ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 全部取消共享ToolStripMenuItem.Click
        If ListView2.SelectedItems.Count = 0 Then Exit Sub
        Dim files As New JArray()
        files.Add(ListView2.SelectedItems.Item(0).Name)
        DeleteSharedEditFiles(files)
    End Sub

    Private Sub 修改权限为只读ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 修改权限为只读ToolStripMenuItem.Click
        ChangePermission(0)
    End Sub

    Private Sub 修改权限为可写ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 修改权限为可写ToolStripMenuItem.Click
        ChangePermission(1)
    End Sub

    ''' <summary>
    ''' 0 means read-only and 1 means writable, as the callers' menu names show. Both arrays are
    ''' built from the same selection in the same order, so file i pairs with friend i. SharedToEdit
    ''' is called again to apply the new permission.
    ''' </summary>
    Private Sub ChangePermission(permission As Integer)
        On Error Resume Next
        If ListView2.SelectedItems.Count = 0 Then Exit Sub
        Dim fileList As New JArray
        For i = 0 To ListView2.SelectedItems.Count - 1
            fileList.Add(ListView2.SelectedItems(i).Name) '全路径
        Next
        Dim friendlist As New JArray
        For i = 0 To ListView2.SelectedItems.Count - 1
            Dim [Friend] As New JObject
            [Friend].Add("friend", ListView2.SelectedItems(i).SubItems(1).Text)
            [Friend].Add("permission", permission)
            friendlist.Add([Friend])
        Next
        Err.Clear()
        ServerHelp.SharedToEdit(fileList, friendlist)
        If Err.Number <> 0 Then
            MessageBox.Show(Err.Description)
            Exit Sub
        End If
        Initlv1()
        RefreashLv2()
    End Sub
End Class
