' Add/edit dialog for a single favourites entry: when m_id is above zero it edits that stored
' item, otherwise it adds a new one. Load fills a group tree from FavManager's group list and then
' fills the fields either from the stored item or from Excel's active workbook. The browse buttons
' set the path (shortened against AppPath), the name and the file-or-folder flag. Saving validates
' the input, updates or creates a FavManager.FavItem, persists it with WriteFavSetting2 and
' refreshes the UI. Adding a group from here persists right away, even if the dialog is later
' cancelled.
Imports Microsoft.Office.Interop
Imports DevComponents.DotNetBar.Controls
Imports DevComponents.DotNetBar
Imports VelnoMex.Constant.GLB
Imports VelnoMex.Utils
Public Class FavEdit

    ''' <summary>
    ''' Must be set by the caller before the form loads; 0 selects add mode.
    ''' </summary>
    Public m_id As Integer = 0
    ''' <summary>
    ''' Set from the stored type on load and by the browse buttons. At save it is re-checked against
    ''' the disk, and keeps its previous value when the path is neither an existing file nor an
    ''' existing folder.
    ''' </summary>
    Dim m_isFolder As Boolean = False

    Private Sub FavEdit_Load(sender As Object, e As EventArgs) Handles Me.Load
        initGroups()
        If m_id > 0 Then
            Me.Text = "编辑收藏"
            LabelTT.Text = "编辑收藏"
            Button1.Text = "保存"
            ' If the id no longer resolves to an item, the dialog reports it and closes without
            ' showing the fields.
            Dim favItem = FavManager.Fav_GetTargetItem(m_id)
            If favItem Is Nothing Then
                CommHelper.MSGTT("无法重新编辑!", MsgBoxStyle.OkOnly, "表格工具箱")
                Me.Close()
                Exit Sub
            End If
            tb_name.Text = favItem.m_name
            tb_path.Text = favItem.m_path
            If favItem.m_type = "文件" Then
                m_isFolder = False
            Else
                m_isFolder = True
            End If
            ' Falls back to the root node that initGroups already selected when no node's text
            ' equals the stored group.
            SetTreeText(favItem.m_group)
        Else
            Me.Text = "添加到收藏夹"
            LabelTT.Text = "添加到收藏夹"
            Button1.Text = "添加"
            ' Exceptions from reading the interop workbook are swallowed so the dialog still opens
            ' with empty fields. An unsaved workbook has an empty Path, so only its name is
            ' filled.
            Try
                If Not xlApp.ActiveWorkbook Is Nothing Then
                    Dim book As Excel.Workbook = xlApp.ActiveWorkbook
                    tb_name.Text = book.Name
                    If book.Path <> "" Then
                        tb_path.Text = book.FullName
                    End If
                End If
            Catch ex As Exception

            End Try
        End If

    End Sub

    ''' <summary>
    ''' Builds one root node (image 0) with every group as a child (image 1). Clearing first keeps
    ''' repeated calls from duplicating nodes, and the root starts out selected.
    ''' </summary>
    Sub initGroups()
        ComboTree1.ImageList = ImageList1

        Dim ND = New DevComponents.AdvTree.Node("收藏夹")
        ND.ImageIndex = 0
        For Each g As String In FavManager.Fav_GetGroupList()
            Dim n = New DevComponents.AdvTree.Node(g)
            n.ImageIndex = 1
            ND.Nodes.Add(n)
        Next
        ComboTree1.Nodes.Clear()
        ComboTree1.Nodes.Add(ND)
        ComboTree1.Nodes(0).ExpandAll()
        ComboTree1.Nodes(0).NodesIndent = 10
        ComboTree1.SelectedNode = ND
    End Sub

    ''' <summary>
    ''' Searches only the root level and its direct children, which matches the two-level tree built
    ''' by initGroups.
    ''' </summary>
    Private Sub SetTreeText(name As String)
        For Each nd As DevComponents.AdvTree.Node In ComboTree1.Nodes
            If nd.Text = name Then
                ComboTree1.SelectedNode = nd
                Exit Sub
            Else
                For Each nd2 As DevComponents.AdvTree.Node In nd.Nodes
                    If nd2.Text = name Then
                        ComboTree1.SelectedNode = nd2
                        Exit Sub
                    End If
                Next
            End If
        Next
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Only an empty path is rejected; whitespace passes because this text is not trimmed,
        ' unlike the name.
        If tb_path.Text.Length = 0 Then
            CommHelper.MSGTT("目标路径不能为空！", MsgBoxStyle.OkOnly, "表格工具箱")
            Return
        End If
        Dim fName As String = Me.tb_name.Text.Trim()
        If Not FavManager.Fav_IsVaildRibbonName(fName) Then
            CommHelper.MSGTT("名称不合法！请重新输入。必须是字母、数字、中文、下划线和点，长度不超过30个字符！", MsgBoxStyle.OkOnly, "表格工具箱")
            Return
        End If

        Dim favItem As FavManager.FavItem
        ' The selected node's text becomes the group, so leaving the root selected stores the root
        ' label as the group.
        Dim m_group As String = ComboTree1.Text
        If m_id > 0 Then
            favItem = FavManager.Fav_GetTargetItem(m_id)
            favItem.m_name = fName
            favItem.m_path = tb_path.Text
            favItem.m_group = m_group

            ' The disk check takes priority over the flag set by the browse buttons.
            If IO.File.Exists(favItem.m_path) Then
                m_isFolder = False
            ElseIf IO.Directory.Exists(favItem.m_path) Then
                m_isFolder = True
            End If
            If m_isFolder = False Then
                favItem.m_type = "文件"
                favItem.m_mso = "FileNew"
            Else
                favItem.m_type = "文件夹"
                favItem.m_mso = "Folder"
            End If
        Else
            favItem = New FavManager.FavItem
            favItem.m_ID = FavManager.Fav_GenID()
            favItem.m_name = fName
            favItem.m_path = tb_path.Text
            favItem.m_group = m_group

            If IO.File.Exists(favItem.m_path) Then
                m_isFolder = False
            ElseIf IO.Directory.Exists(favItem.m_path) Then
                m_isFolder = True
            End If
            If m_isFolder = False Then
                favItem.m_type = "文件"
                favItem.m_mso = "FileNew"
            Else
                favItem.m_type = "文件夹"
                favItem.m_mso = "Folder"
            End If

            favItem.m_orderNo = 1
            favItem.m_btnSize = "normal"

            ' Only new items go through this check; a non-empty message aborts before the list is
            ' changed.
            Dim MSGTT As String = FavManager.Fav_IsAllowAddFavItem(favItem.m_name, favItem.m_group)
            If MSGTT <> "" Then
                CommHelper.MSGTT(MSGTT, MsgBoxStyle.OkOnly, "表格工具箱")
                Return
            End If

            FavManager.Fav_GetFavList.Add(favItem)
        End If

        FavManager.WriteFavSetting2()
        FavManager.Fav_RefreshUI()
        ' Setting DialogResult closes the modal dialog. The cancel button relies on the same
        ' mechanism.
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub ButtonX1_Click(sender As Object, e As EventArgs) Handles ButtonX1.Click
        Dim OpenFD As New OpenFileDialog
        OpenFD.Title = "请选择文件(Excel文件、程序等)"
        OpenFD.Filter = "所有文件|*.*"
        OpenFD.Multiselect = False
        If OpenFD.ShowDialog() = DialogResult.OK Then
            Dim fPath = OpenFD.FileName
            If fPath Is Nothing Then
                Exit Sub
            End If

            Dim t_path As String = toShortPath(fPath)
            tb_path.Text = t_path


            ' The file name without its extension becomes the suggested entry name.
            Dim f_name As String = System.IO.Path.GetFileNameWithoutExtension(fPath)
            tb_name.Text = f_name

            m_isFolder = False
        End If
    End Sub

    ''' <summary>
    ''' Paths inside AppPath become relative and lowercased. With AppPath "C:\Tools\",
    ''' "C:\Tools\data\a.xlsx" gives idx 0 and '\' after "c:\tools", so it becomes "data\a.xlsx".
    ''' The separator check stops "C:\ToolsX\b" from matching, and that path is returned unchanged.
    ''' </summary>
    Function toShortPath(ByVal newPath As String) As String
        toShortPath = newPath
        Dim appLow As String = AppPath.ToLower.TrimEnd("\"c, "/"c)
        Dim idx As Integer = newPath.ToLower.IndexOf(appLow)
        If idx >= 0 AndAlso idx + appLow.Length < newPath.Length AndAlso "\/".IndexOf(newPath(idx + appLow.Length)) >= 0 Then
            Dim newPath2 = newPath.ToLower.Replace(AppPath.ToLower, "")
            ' Strips a leftover leading separator, which remains when AppPath has no trailing
            ' slash.
            If newPath2.Length > 0 AndAlso (newPath2.Substring(0, 1) = "\" Or newPath2.Substring(0, 1) = "/") Then
                newPath2 = newPath2.Substring(1, newPath2.Length - 1)
            End If

            toShortPath = newPath2
        End If
    End Function

    Private Sub ButtonItem1_Click(sender As Object, e As EventArgs) Handles ButtonItem1.Click
        Dim fd As New FolderBrowserDialog
        fd.Description = "请选择文件夹: "
        If fd.ShowDialog() = DialogResult.OK Then
            Dim fPath = fd.SelectedPath
            If fPath = "" Then
                Exit Sub
            End If

            Dim t_path As String = toShortPath(fPath)
            tb_path.Text = t_path

            ' GetFileName on a folder path yields the last folder name.
            Dim f_name As String = System.IO.Path.GetFileName(fPath)
            tb_name.Text = f_name
            m_isFolder = True

        End If
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        ' The new group goes under the root node and is selected. It is also appended to the group
        ' list and saved at once, independent of the favourite itself.
        Using f As New FavAddGroup_Form
        If f.ShowDialog() = DialogResult.OK Then
            Dim gName As String = f.m_NewGroupName
            Dim ND = ComboTree1.Nodes(0)
            Dim NewNode = New DevComponents.AdvTree.Node(gName)
            NewNode.ImageIndex = 1
            ND.Nodes.Add(NewNode)
            ComboTree1.SelectedNode = NewNode

            FavManager.Fav_GetGroupList.Add(gName)

            FavManager.WriteFavSetting2()
            FavManager.Fav_RefreshUI()
        End If
        End Using
    End Sub
End Class
