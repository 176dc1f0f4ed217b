' Implements a file-browser pane: a folder tree and a list view that show the current folder, with
' copy/move, delete, rename and new-folder actions, plus batch actions on Excel workbooks through
' xlApp. Navigation from the tree, the address box, list activation and the toolbar all goes
' through ListUpdate, which rebuilds the list and sets currentPath. Most other actions read
' currentPath or a list item's Name, which holds its full path, and then call ListUpdate again to
' refresh. When the filter button reads "停止" and at least one extension item is checked, listing
' switches to a filtered, optionally recursive walk that stops adding folders once the list
' reaches 1000 items. Cut and Copy fill sources and IsMove, which Paste consumes and then resets.
Imports System.IO
Imports Microsoft.VisualBasic.FileIO
Imports Microsoft.Office.Interop.Excel
Imports VelnoMex.Component
Imports VelnoMex.Utils
Imports VelnoMex.Constant.GLB

''' <summary>
''' 文件管理面板
''' </summary>
''' <remarks></remarks>
Public Class FilePane

    ''' <summary>
    ''' Folder shown in the list; "" means the drive list is shown. It changes only after a folder
    ''' has been read successfully, and paste, new folder, refresh and "up" all work relative to it.
    ''' </summary>
    Private currentPath As String = ""
    ''' <summary>
    ''' Full paths to paste. The first Nothing entry ends the list, so an array with every entry
    ''' Nothing means there is nothing to paste. Copy replaces the array and Paste resets it to 100
    ''' empty slots.
    ''' </summary>
    Private sources(99) As String
    ''' <summary>
    ''' When True, Paste moves the sources instead of copying them. Copy clears it and Cut sets it
    ''' afterwards.
    ''' </summary>
    Private IsMove As Boolean = False
    ''' <summary>
    ''' Excel ColorIndex used to fill the header row of the exported file-list sheet.
    ''' </summary>
    Public m_TitleColorIndex As Integer = 37
    Public m_HL_Color As Long = 8454143	'高亮颜色

    ' 定义我的电脑常量
    Private Const MyCompute As String = "我电脑"

    ''' <summary>
    ''' Extension filter items in the tsMenu dropdown, in menu order. GetSelectedExt reads their
    ''' Checked state, and InitExtMenu clears and refills this list.
    ''' </summary>
    Private itemExtsList As New List(Of ToolStripMenuItem)
    ''' <summary>
    ''' Whether the filtered listing also descends into subfolders. It is toggled by the subfolder
    ''' item in the filter dropdown.
    ''' </summary>
    Private m_isSubShow As Boolean = False

    ''' <summary>
    ''' Startup order: hide the tree panel, fill tree and list with drives, build the filter menu
    ''' with ".xls.xlsx" checked by default, then load the address-box dropdown.
    ''' </summary>
    Private Sub FilePane_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        splitContainer1.Panel1Collapsed = True
        TsMenuItemDir.Checked = False

        ListDrivers()

        InitExtMenu()

        InitUsalPaths()
    End Sub

    ''' <summary>
    ''' Gives the address box the pane width minus the fixed widths of the other toolbar items. For
    ''' example, an 800-pixel pane gives the box 800 - 150 = 650 pixels.
    ''' </summary>
    Private Sub Form1_SizeChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.SizeChanged
        '调整地址栏宽度
        Me.toolStripComboBox1.Width = Me.Width - 112 - 20 - 18
    End Sub

    ''' <summary>
    ''' A node's FullPath joins the node texts from its drive root down, so it can be passed
    ''' straight to ListUpdate as a folder path.
    ''' </summary>
    Private Sub treeView1_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles treeView1.AfterSelect
        e.Node.Expand()
        ListUpdate(e.Node.FullPath)
    End Sub

    ''' <summary>
    ''' Refreshes the node and also each of its children, so the children already hold their own
    ''' subfolders and show an expand glyph before they are opened.
    ''' </summary>
    Private Sub treeView1_BeforeExpand(ByVal sender As Object, ByVal e As TreeViewCancelEventArgs) Handles treeView1.BeforeExpand
        NodeUpdate(e.Node)
        For Each node As TreeNode In e.Node.Nodes
            NodeUpdate(node)
        Next
    End Sub


    ''' <summary>
    ''' Double-click or Enter on list items opens them the same way as the Open menu items.
    ''' </summary>
    Private Sub listView1_ItemActivate(ByVal sender As Object, ByVal e As EventArgs) Handles listView1.ItemActivate
        Open()
    End Sub

    ' 枚举所有驱动器
    Private Sub ListDrivers()
        ' Clears both views and resets currentPath to "", the state that Paste and "up" treat as
        ' "no folder".
        treeView1.Nodes.Clear()
        listView1.Items.Clear()
        currentPath = ""
        toolStripComboBox1.Text = currentPath
        Dim drivers As DriveInfo() = DriveInfo.GetDrives()
        For Each d As DriveInfo In drivers
            ' Drive name, such as a root with trailing separator, is both node text and item Name.
            ' Open can then navigate into it, and Delete and Rename recognise it as a drive root.
            Dim node As TreeNode = treeView1.Nodes.Add(d.Name)
            Dim item As ListViewItem = listView1.Items.Add(d.Name)
            item.Name = d.Name
            
            ' Image index 1 is used for optical drives and 0 for all other drives. Folders in the
            ' list use index 2.
            Select Case d.DriveType
                Case DriveType.CDRom
                    node.ImageIndex = 1
                    node.SelectedImageIndex = 1
                    item.ImageIndex = 1
                Case Else
                    node.ImageIndex = 0
                    node.SelectedImageIndex = 0
                    item.ImageIndex = 0
            End Select
        Next
        ' Loads one level of subfolders under every drive so each root node can be expanded.
        For Each node As TreeNode In treeView1.Nodes
            NodeUpdate(node)
        Next
    End Sub

    ' 更新节点
    Private Sub NodeUpdate(ByVal node As TreeNode)
        ' Any failure, such as a drive that is not ready or a folder that cannot be read, is
        ' swallowed and leaves the node with no children.
        Try
            ' Cleared first so repeated expands rebuild the children instead of adding duplicates.
            node.Nodes.Clear()
            Dim di As New DirectoryInfo(node.FullPath)
            Dim directoryies As DirectoryInfo() = di.GetDirectories()
            For Each dd As DirectoryInfo In directoryies
                node.Nodes.Add(dd.Name)
            Next
        Catch
        End Try
    End Sub

    ' 更新列表
    Private Sub ListUpdate(ByVal newPath As String)
        ' Refresh repaints the form so the status text is visible before a possibly slow listing
        ' starts.
        toolStripStatusLabel1.Text = "正在显示中.."
        Me.Refresh()

        '启动过滤
        Dim isDoFliter As Boolean = False

        ' Filtering runs only when the button reads "停止" and at least one extension item is
        ' checked. With every item unchecked, the plain listing is used even in filter mode.
        Dim selExts As List(Of String) = GetSelectedExt()

        If tsMenu.Text = "停止" Then
            isDoFliter = True
        Else
            isDoFliter = False
        End If

        If selExts.Count = 0 Then
            isDoFliter = False
        End If

        If isDoFliter = True Then
            ListUpdate_DoFilter(newPath)
        Else
            ' An empty path or the drive-list label shows the drives instead of a folder.
            If newPath = "" Or newPath = MyCompute Then ' 显示驱动器列表
                ListDrivers()
                Return
            End If
            Try
                ' Both reads happen before the list is cleared. If the folder cannot be read, the
                ' old list and currentPath stay as they were and only a message is shown.
                Dim di As New DirectoryInfo(newPath)
                Dim directoryies As DirectoryInfo() = di.GetDirectories()
                Dim files As FileInfo() = di.GetFiles()
                ' 清除同名的图标
                For Each lvi As ListViewItem In listView1.Items
                    If lvi.Text.EndsWith(".exe") Then
                        imageList2.Images.RemoveByKey(lvi.Text)
                        imageList3.Images.RemoveByKey(lvi.Text)
                    End If
                Next
                listView1.Items.Clear()
                '添加文件夹
                For Each dd As DirectoryInfo In directoryies
                    ' Folder rows use image index 2, with subitems for a blank size, a type text
                    ' and the last-write time in UTC, matching the file-row column layout.
                    Dim item As ListViewItem = listView1.Items.Add(dd.Name, 2)
                    item.Name = dd.FullName
                    item.SubItems.Add("")
                    item.SubItems.Add("文件夹")
                    item.SubItems.Add(dd.LastWriteTimeUtc.ToString())
                Next
                '添加文件
                For Each dd As FileInfo In files
                    Dim item As ListViewItem = listView1.Items.Add(dd.Name)
                    ' .exe and extensionless files get an icon keyed by the file name. All other
                    ' files share one icon per extension, fetched only the first time; for
                    ' example, ten .docx files cost one icon lookup.
                    If dd.Extension = ".exe" OrElse dd.Extension = "" Then
                        Dim sysicon As Icon = GetSystemIcon.GetIconByFileName(dd.FullName)
                        ' Both image lists get the same key at the same time, so the item's
                        ' ImageKey resolves whichever list the current view uses.
                        imageList2.Images.Add(dd.Name, sysicon)
                        imageList3.Images.Add(dd.Name, sysicon)
                        item.ImageKey = dd.Name
                    Else
                        If (Not imageList2.Images.ContainsKey(dd.Extension)) Then
                            Dim sysicon As Icon = GetSystemIcon.GetIconByFileName(dd.FullName)
                            imageList2.Images.Add(dd.Extension, sysicon)
                            imageList3.Images.Add(dd.Extension, sysicon)
                        End If
                        item.ImageKey = dd.Extension
                    End If

                    ' Name carries the full path. Open, Delete, Rename, ShowAttributes and the
                    ' batch Excel buttons all read paths from Name, not Text.
                    item.Name = dd.FullName
                    ' Size is the byte count followed by a unit text; for example, 2048 bytes
                    ' shows as "2048字节".
                    item.SubItems.Add(dd.Length.ToString() & "字节")
                    item.SubItems.Add(dd.Extension)
                    item.SubItems.Add(dd.LastWriteTimeUtc.ToString())
                Next
                ' Reached only after every folder and file row was added, so currentPath always
                ' names a folder that was read.
                currentPath = newPath
                toolStripComboBox1.Text = currentPath

                toolStripStatusLabel1.Text = listView1.Items.Count & "个对象"

            Catch ex As Exception
                MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    '64: 过滤列表更新
    Private Sub ListUpdate_DoFilter(ByVal newPath As String)
        ' The same drive-list rule as the plain listing applies in filter mode.
        If newPath = "" Or newPath = MyCompute Then ' 显示驱动器列表
            ListDrivers()
            Return
        End If

        Try

            ' The folder is read before the list is cleared, so an unreadable path is reported.
            Dim rootDirs As DirectoryInfo() = New DirectoryInfo(newPath).GetDirectories()
            ' 清除同名的图标
            For Each lvi As ListViewItem In listView1.Items
                If lvi.Text.EndsWith(".exe") Then
                    imageList2.Images.RemoveByKey(lvi.Text)
                    imageList3.Images.RemoveByKey(lvi.Text)
                End If
            Next
            listView1.Items.Clear()


            ' The walk starts at the chosen folder with depth 0. Items accumulate in listView1
            ' across all recursive calls.
            ListUpdate_DoFilter_AddFile(newPath, newPath, 0)

            currentPath = newPath
            toolStripComboBox1.Text = currentPath

            toolStripStatusLabel1.Text = listView1.Items.Count & "个对象"

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    '64: 过滤列表文件递归
    Private Sub ListUpdate_DoFilter_AddFile(ByVal newPath As String, ByVal rootPath As String, ByVal rCnt As Integer)
        ' The 1000-item limit is checked only when a folder is entered. A folder entered with 999
        ' items still adds all of its matching files, and every later folder is then skipped.
        If listView1.Items.Count >= 1000 Then
        Else
            ' The selected extensions are read again on every call. They are lowercase and
            ' dot-prefixed, as GetSelectedExt returns them.
            Dim selExts As List(Of String) = GetSelectedExt()

            '放容错
            On Error Resume Next
            Dim di As New DirectoryInfo(newPath)
            Dim directoryies As DirectoryInfo() = di.GetDirectories()
            Dim files As FileInfo() = di.GetFiles()

            '递归
            If m_isSubShow = True Then
                For Each dd As DirectoryInfo In directoryies
                    ListUpdate_DoFilter_AddFile(dd.FullName, rootPath, rCnt + 1)
                Next
            End If

            '仅保留指定的类型
            For Each dd As FileInfo In files
                ' The extension is lowercased before the lookup, so "Report.XLSX" gives ".xlsx"
                ' and matches a checked ".xlsx".
                Dim dExt As String = dd.Extension.ToLower
                If selExts.Contains(dExt) Then
                Else
                    Continue For
                End If
                Dim item As ListViewItem = listView1.Items.Add(dd.Name)
                If dd.Extension = ".exe" OrElse dd.Extension = "" Then
                    ' The same file name can occur in several folders during a recursive walk.
                    ' Checking for the key first avoids adding a second image under a key that
                    ' already exists.
                    If Not imageList2.Images.ContainsKey(dd.Name) Then
                        Dim sysicon As Icon = GetSystemIcon.GetIconByFileName(dd.FullName)
                        imageList2.Images.Add(dd.Name, sysicon)
                        imageList3.Images.Add(dd.Name, sysicon)
                    End If
                    item.ImageKey = dd.Name
                Else
                    If (Not imageList2.Images.ContainsKey(dd.Extension)) Then
                        Dim sysicon As Icon = GetSystemIcon.GetIconByFileName(dd.FullName)
                        imageList2.Images.Add(dd.Extension, sysicon)
                        imageList3.Images.Add(dd.Extension, sysicon)
                    End If
                    item.ImageKey = dd.Extension
                End If

                item.Name = dd.FullName
                item.SubItems.Add(dd.Length.ToString() & "字节")
                item.SubItems.Add(dd.Extension)
                item.SubItems.Add(dd.LastWriteTimeUtc.ToString())

                ' The tooltip shows the full path, because items from different subfolders may
                ' have the same visible name.
                item.ToolTipText = dd.FullName
            Next

        End If
    End Sub


    ' 打开
    Private Sub Open()

        ' With nothing selected, nothing is opened.
        If listView1.SelectedItems.Count <= 0 Then
            Return
        End If

        Try
            ' Each selected item is handled in turn. Folders are navigated into, Excel files are
            ' opened in xlApp, and anything else is started through the shell.
            For Each lvi As Object In listView1.SelectedItems
                Dim itemPath As String = lvi.Name
                ' 如果是文件夹，就更新列表，用shell打开文件
                If Directory.Exists(itemPath) Then
                    ListUpdate(itemPath)
                Else
                    ' Names starting with "~$" are rejected by isExcelFile, so such files go to
                    ' the shell instead of xlApp.
                    If isExcelFile(itemPath) Then
                        xlApp.Workbooks.Open(itemPath)
                    Else
                        System.Diagnostics.Process.Start(itemPath)
                    End If
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ' 属性
    Private Sub ShowAttributes()
        ' With no selection, the form is built for the current folder; otherwise it is built for
        ' the first selected item. Nothing else is done with the form here.
        If (listView1.SelectedItems.Count = 0) Then
            Dim fa As New FormAttributes(currentPath)
        Else
            Dim fa As New FormAttributes(listView1.SelectedItems(0).Name)
        End If
    End Sub

    ' 剪切
    Private Sub Cut()
        ' The order matters: Copy sets IsMove to False, so IsMove must be set after Copy to make
        ' the later paste a move.
        Copy()
        IsMove = True
    End Sub

    Private Sub Copy()
        ' An empty selection leaves the previous sources and IsMove untouched.
        If (listView1.SelectedItems.Count = 0) Then
            Return
        End If
        ' New String(n) {} has n + 1 slots, so the last slot stays Nothing and ends Paste's loop.
        ' For example, 3 selected items fill slots 0 to 2 and leave slot 3 Nothing.
        sources = New String(listView1.SelectedItems.Count) {}
        Dim i As Int32 = 0
        For Each lvi As ListViewItem In listView1.SelectedItems
            sources(i) = lvi.Name
            i += 1
        Next
        IsMove = False
    End Sub

    ' 复制一个文件
    Private Sub CopyFile(ByVal source As String)
        Try
            Dim fi As New FileInfo(source)
            ' The target is the file name inside the current folder. If that is exactly the source
            ' path, pasting into the file's own folder does nothing.
            Dim o As String = System.IO.Path.Combine(currentPath, fi.Name)
            If o = source Then
                Return
            End If
            If IsMove Then
                ' Neither MoveTo nor CopyTo here overwrites an existing target. That failure is
                ' caught for this file only, and Paste continues with the next source.
                fi.MoveTo(o)
            Else
                fi.CopyTo(o)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ' 复制文件夹
    Private Sub CopyAll(ByVal source As DirectoryInfo, ByVal target As DirectoryInfo)
        ' Walks up from the target's parent to the root. If any ancestor is the source, the target
        ' lies inside the source and copying would recurse into its own output. For example,
        ' source C:\A and target C:\A\B\A hit C:\A on the second step.
        Dim tmp As DirectoryInfo = target.Parent
        While tmp IsNot Nothing
            If tmp.FullName = source.FullName Then
                MessageBox.Show("无法复制！目标文件夹是源文件夹的子目录！", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End If
            tmp = tmp.Parent
        End While
        Dim files As FileInfo() = source.GetFiles()
        Dim directories As DirectoryInfo() = source.GetDirectories()
        ' The target folder is created if needed. Files are copied first, then each subfolder is
        ' created and copied recursively.
        If Not Directory.Exists(target.FullName) Then
            Directory.CreateDirectory(target.FullName)
        End If
        For Each fi As FileInfo In files
            ' Copying onto an existing file throws. The exception leaves CopyAll and is caught in
            ' CopyDirectory, ending the rest of that folder copy.
            fi.CopyTo(System.IO.Path.Combine(target.ToString(), fi.Name))
        Next
        For Each dd As DirectoryInfo In directories
            Dim dt As DirectoryInfo = target.CreateSubdirectory(dd.Name)
            CopyAll(dd, dt)
        Next
    End Sub

    Private Sub CopyDirectory(ByVal source As String)
        Try
            Dim sourceDi As New DirectoryInfo(source)
            ' The same-path rule as CopyFile: a folder pasted into its own parent is left alone.
            Dim target As String = Path.Combine(currentPath, sourceDi.Name)
            If target = source Then
                Return
            End If
            If IsMove Then
                ' A move relocates the whole folder in one call. A copy goes through CopyAll with
                ' its nested-target check.
                sourceDi.MoveTo(target)
            Else
                CopyAll(sourceDi, New DirectoryInfo(target))
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ' 粘贴
    Private Sub Paste()
        ' An empty first slot means nothing has been cut or copied since the last paste.
        If sources(0) Is Nothing Then
            Return
        End If
        ' The drive list, with currentPath "", or a folder that no longer exists gives no target,
        ' so nothing is pasted.
        If Not Directory.Exists(currentPath) Then
            Return
        End If
        Dim i As Int32 = 0
        ' Each source is tested as a file first, then as a folder. A path that no longer exists is
        ' skipped silently.
        While sources(i) IsNot Nothing
            If File.Exists(sources(i)) Then
                CopyFile(sources(i))
            ElseIf Directory.Exists(sources(i)) Then
                CopyDirectory(sources(i))
            End If
            i += 1
        End While
        ' After refreshing, the slots are reset so a second paste does nothing, after copies as
        ' well as moves.
        ListUpdate(currentPath)
        sources = New String(99) {}
    End Sub

    ' 删除
    Private Sub Delete()
        If listView1.SelectedItems.Count = 0 Then
            Return
        End If
        ' Deletion happens only after the user confirms with Yes; answering No leaves everything
        ' as it is.
        Dim dr As DialogResult = MessageBox.Show("确定要删除吗？", "确认删除", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
        If dr = DialogResult.No Then
            Return
        End If
        Try
            For Each lvi As ListViewItem In listView1.SelectedItems
                Dim itemPath As String = lvi.Name
                If File.Exists(itemPath) Then
                    File.Delete(itemPath)
                ElseIf Directory.Exists(itemPath) Then
                    ' A drive root stops the whole loop with a message. Items earlier in the
                    ' selection have already been deleted and removed from the list by then.
                    Dim drivers As DriveInfo() = DriveInfo.GetDrives()
                    For Each d As DriveInfo In drivers
                        If d.Name = itemPath Then
                            System.Windows.Forms.MessageBox.Show("不能删除盘符")
                            Return
                        End If
                    Next
                    ' Folders are deleted with all of their contents.
                    Directory.Delete(itemPath, True)
                End If
                ' The row is removed directly instead of relisting, so the rest of the list stays
                ' as it is.
                listView1.Items.Remove(lvi)
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ' 新建文件夹
    Private Sub CreateFolder()

        Try
            ' Tries the base name "重命名", then appends 1, 2 and so on until a free name is found.
            ' If the base name and "重命名1" both exist, o becomes "重命名2" and i ends at 3.
            Dim fc As String = System.IO.Path.Combine(currentPath, "重命名")
            Dim i As Int32 = 1
            Dim o As String = fc
            While Directory.Exists(o)
                o = fc & i
                i += 1
            End While
            Directory.CreateDirectory(o)
            ' The key is the full path, matching the Name convention of the other rows. The text
            ' rebuilds the suffix from i - 1, so i = 1 gives no suffix and i = 3 gives "2".
            listView1.Items.Add(o, "重命名" & (If(i - 1 = 0, "", (i - 1).ToString())), 2)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    '***********菜单栏************

    Private Sub 打开ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles 打开ToolStripMenuItem.Click
        Open()
    End Sub

    Private Sub 属性ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles 属性ToolStripMenuItem.Click
        ShowAttributes()
    End Sub

    Private Sub 关闭ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles 关闭ToolStripMenuItem.Click

    End Sub


    Private Sub 剪切ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        Cut()
    End Sub

    Private Sub 复制ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        Copy()
    End Sub

    Private Sub 粘贴ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        Paste()
    End Sub

    Private Sub 删除ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        Delete()
    End Sub

    Private Sub 工具栏ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)

    End Sub

    Private Sub 地址栏ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles 地址栏ToolStripMenuItem.Click
        ' Shows or hides the address toolbar.
        toolStrip2.Visible = Not toolStrip2.Visible
    End Sub

    Private Sub 状态栏ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles 状态栏ToolStripMenuItem.Click
        statusStrip1.Visible = Not statusStrip1.Visible
    End Sub

    Private Sub ToolStripMenuItem4_Click(sender As Object, e As EventArgs) Handles TsMenuItemDir.Click
        ' Shows or hides the folder-tree panel.
        splitContainer1.Panel1Collapsed = Not splitContainer1.Panel1Collapsed
    End Sub


    ' 清除查看菜单的选定状态
    Private Sub ClearCheck()
        大图标ToolStripMenuItem.Checked = False
        小图标ToolStripMenuItem.Checked = False
        详细信息ToolStripMenuItem.Checked = False
        列表ToolStripMenuItem.Checked = False
        大图标ToolStripMenuItem1.Checked = False
        小图标ToolStripMenuItem1.Checked = False
        详细信息ToolStripMenuItem1.Checked = False
        列表ToolStripMenuItem1.Checked = False
    End Sub

    ''' <summary>
    ''' The menu-bar and context-menu copies of each view choice are checked together, so both menus
    ''' always show the same view.
    ''' </summary>
    Private Sub 大图标ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles 大图标ToolStripMenuItem.Click
        ClearCheck()
        大图标ToolStripMenuItem.Checked = True
        大图标ToolStripMenuItem1.Checked = True
        listView1.View = View.LargeIcon
    End Sub

    Private Sub 小图标ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles 小图标ToolStripMenuItem.Click
        ClearCheck()
        小图标ToolStripMenuItem.Checked = True
        小图标ToolStripMenuItem1.Checked = True
        listView1.View = View.SmallIcon
    End Sub

    Private Sub 列表ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles 列表ToolStripMenuItem.Click
        ClearCheck()
        列表ToolStripMenuItem.Checked = True
        列表ToolStripMenuItem1.Checked = True
        listView1.View = View.List
    End Sub

    Private Sub 详细信息ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles 详细信息ToolStripMenuItem.Click
        ClearCheck()
        详细信息ToolStripMenuItem.Checked = True
        详细信息ToolStripMenuItem1.Checked = True
        listView1.View = View.Details
    End Sub

    Private Sub 刷新ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles 刷新ToolStripMenuItem.Click
        ListUpdate(currentPath)
    End Sub

    Private Sub 搜索ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)

    End Sub

    Private Sub 关于FileExplorerToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)

    End Sub


    Private Sub toolStripButton1_Click(ByVal sender As Object, ByVal e As EventArgs)

    End Sub

    Private Sub toolStripButton2_Click(ByVal sender As Object, ByVal e As EventArgs)

    End Sub

    Private Sub toolStripButton3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripButton3.Click
        ' 向上
        If currentPath = "" Then
            Return
        End If
        Dim di As New DirectoryInfo(currentPath)
        ' A drive root has no parent, so going up from it shows the drive list.
        If Not di.Parent Is Nothing Then
            ListUpdate(di.Parent.FullName)
        Else
            ListDrivers()
        End If

    End Sub


    Private Sub toolStripButton4_Click(ByVal sender As Object, ByVal e As EventArgs)

    End Sub

    Private Sub toolStripButton5_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Refreshes by listing the current folder again.
        ListUpdate(currentPath)
    End Sub

    Private Sub toolStripButton6_Click(ByVal sender As Object, ByVal e As EventArgs)
        ShowAttributes()
    End Sub

    Private Sub toolStripButton9_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' 剪切
        Cut()
    End Sub

    Private Sub toolStripButton10_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' 复制
        Copy()
    End Sub

    Private Sub toolStripButton11_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' 粘贴
        Paste()
    End Sub

    Private Sub toolStripButton12_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' 删除
        Delete()
    End Sub

    Private Sub toolStripButton8_Click(ByVal sender As Object, ByVal e As EventArgs)
        System.Diagnostics.Process.Start("http://blog.example/home")
    End Sub


    Private Sub toolStripButton7_Click(ByVal sender As Object, ByVal e As EventArgs) Handles toolStripButton7.Click
        ' 前往地址栏指定位置
        Dim requestPath As String = toolStripComboBox1.Text

        ' An empty address box is ignored. Any other text goes to ListUpdate, which reports a path
        ' that cannot be read.
        If requestPath = "" Then
            Return
        End If
        ListUpdate(requestPath)
    End Sub

    Private Sub toolStripComboBox1_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles toolStripComboBox1.KeyPress
        ' Character code 13 is Enter, so pressing Enter in the address box navigates like the Go
        ' button.
        If Convert.ToInt32(e.KeyChar) = 13 Then
            Dim requestPath As String = toolStripComboBox1.Text

            If requestPath = "" Then
                Return
            End If
            ListUpdate(requestPath)
        End If
    End Sub

    Private Sub contextMenuStrip1_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles contextMenuStrip1.Opening
        ' 鼠标右键菜单
        Dim position As System.Drawing.Point = listView1.PointToClient(Cursor.Position)
        Dim item As ListViewItem = listView1.GetItemAt(position.X, position.Y)
        If item Is Nothing Then
            打开ToolStripMenuItem1.Visible = False
            删除ToolStripMenuItem2.Visible = False
            ToolStripMenuItemRename.Visible = False
            查看ToolStripMenuItem1.Visible = True
            刷新ToolStripMenuItem1.Visible = True
            Return
        Else
            查看ToolStripMenuItem1.Visible = False
            刷新ToolStripMenuItem1.Visible = False
            打开ToolStripMenuItem1.Visible = True
            删除ToolStripMenuItem2.Visible = True
            ToolStripMenuItemRename.Visible = True
        End If

    End Sub

    Private Sub 打开ToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles 打开ToolStripMenuItem1.Click
        Open()
    End Sub

    Private Sub 大图标ToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles 大图标ToolStripMenuItem1.Click
        ClearCheck()
        大图标ToolStripMenuItem.Checked = True
        大图标ToolStripMenuItem1.Checked = True
        listView1.View = View.LargeIcon
    End Sub

    Private Sub 小图标ToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles 小图标ToolStripMenuItem1.Click
        ClearCheck()
        小图标ToolStripMenuItem.Checked = True
        小图标ToolStripMenuItem1.Checked = True
        listView1.View = View.SmallIcon
    End Sub

    Private Sub 列表ToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles 列表ToolStripMenuItem1.Click
        ClearCheck()
        列表ToolStripMenuItem.Checked = True
        列表ToolStripMenuItem1.Checked = True
        listView1.View = View.List
    End Sub

    Private Sub 详细信息ToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles 详细信息ToolStripMenuItem1.Click
        ClearCheck()
        详细信息ToolStripMenuItem.Checked = True
        详细信息ToolStripMenuItem1.Checked = True
        listView1.View = View.Details
    End Sub

    Private Sub 剪切ToolStripMenuItem2_Click(ByVal sender As Object, ByVal e As EventArgs)
        Cut()
    End Sub

    Private Sub 复制ToolStripMenuItem2_Click(ByVal sender As Object, ByVal e As EventArgs)
        Copy()
    End Sub

    Private Sub 删除ToolStripMenuItem2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles 删除ToolStripMenuItem2.Click
        Delete()
    End Sub

    Private Sub ToolStripMenuItemRename_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripMenuItemRename.Click
        If listView1.SelectedItems.Count = 0 Then
            Return
        End If
        ' Only the first selected item is renamed. Its Name gives the full path to test as a file
        ' or a folder.
        Dim sPath As String = listView1.SelectedItems(0).Name
        Dim lvi As ListViewItem = listView1.SelectedItems(0)
        ' 如果是文件
        If File.Exists(sPath) Then
            Dim newName = ""
            Dim oFile As FileInfo
            oFile = New FileInfo(sPath)

            newName = System.IO.Path.GetFileName(sPath)

            Dim frmRename As New FormRename
            frmRename.initText(newName)
            If frmRename.ShowDialog() = DialogResult.OK Then
                Try
                    newName = frmRename.newName
                    ' The file stays in its own folder. Only the last part of its path changes to
                    ' the entered name.
                    oFile.MoveTo(System.IO.Path.Combine(oFile.DirectoryName, newName))
                    ' Text and Name are updated in place so the row stays valid without relisting.
                    lvi.Text = newName
                    lvi.Name = System.IO.Path.Combine(oFile.DirectoryName, newName)
                Catch expx As Exception
                    MessageBox.Show(expx.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If
        ElseIf Directory.Exists(sPath) Then
            ' 目录
            Dim drivers As DriveInfo() = DriveInfo.GetDrives()
            ' Drive roots cannot be renamed; they are compared exactly against each drive name.
            For Each d As DriveInfo In drivers
                If d.Name = sPath Then
                    System.Windows.Forms.MessageBox.Show("不能重命名盘符")
                    Return
                End If
            Next

            Dim newName = ""
            Dim oDir As DirectoryInfo
            oDir = New DirectoryInfo(sPath)

            newName = oDir.Name

            Dim frmRename As New FormRename
            frmRename.initText(newName)

            If frmRename.ShowDialog() = DialogResult.OK Then
                Try
                    newName = frmRename.newName
                    ' The folder is moved to a sibling path with the new name under the same
                    ' parent.
                    System.IO.Directory.Move(oDir.FullName, System.IO.Path.Combine(oDir.Parent.FullName, newName))
                    lvi.Text = newName
                    lvi.Name = System.IO.Path.Combine(oDir.Parent.FullName, newName)
                Catch expx As Exception
                    MessageBox.Show(expx.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If

        End If
    End Sub

    Private Sub 粘贴ToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As EventArgs)
        Paste()
    End Sub

    Private Sub 新建文件夹ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        CreateFolder()
    End Sub

    Private Sub 属性ToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles 属性ToolStripMenuItem1.Click
        ShowAttributes()
    End Sub

    Private Sub 刷新ToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles 刷新ToolStripMenuItem1.Click
        ListUpdate(currentPath)
    End Sub

#Region "批量开关"

    Public Function isExcelFile(fp As String)
        ' A file counts as Excel when its lowercased extension is in this list and its name does
        ' not start with "~$". For example, "Book.XLSM" returns True and "~$Book.xlsx" returns
        ' False.
        Static excelFileExts() As String = {".xls", ".xlsm", ".xlsx", ".xlsb", ".xla", ".xlam", ".xlt", ".xltx", ".xltm"}
        Dim fname As String = System.IO.Path.GetFileName(fp)
        If fname.Length >= 2 Then
            If fname.Substring(0, 2) = "~$" Then
                Return False
            End If
        End If
        Try
            Dim Ext As String = LCase(Path.GetExtension(fp))
            If excelFileExts.Contains(Ext) Then
                Return True
            End If
        Catch ex As Exception
            Return False
        End Try
        Return False
    End Function

    Public Function isExcelDataFile(fp As String)
        ' A narrower list used by the batch open and close buttons: only .xls, .xlsx and .xlsb.
        Static excelFileExts() As String = {".xls", ".xlsx", ".xlsb"}
        Dim fname As String = System.IO.Path.GetFileName(fp)
        If fname.Length >= 2 Then
            If fname.Substring(0, 2) = "~$" Then
                Return False
            End If
        End If
        Try
            Dim Ext As String = LCase(Path.GetExtension(fp))
            If excelFileExts.Contains(Ext) Then
                Return True
            End If
        Catch ex As Exception
            Return False
        End Try
        Return False
    End Function


    Private Sub ToolStripButtonOpen_Click(sender As Object, e As EventArgs) Handles ToolStripButtonOpen.Click
        If listView1.Items.Count <= 0 Then
            Return
        End If
        ' Gathers every listed row that is an existing file with a data-workbook extension. Folder
        ' rows fail the File.Exists test and are skipped.
        Dim fileList As New List(Of String)
        For Each itm As ListViewItem In listView1.Items
            Dim p As String = itm.Name
            Try
                If File.Exists(p) Then
                    If isExcelDataFile(p) Then
                        fileList.Add(p)
                    End If
                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        Next

        If fileList.Count = 0 Then
            VelnoMex.Utils.CommHelper.MSGTT("没有发现可打开的Excel文件")
            Return
        End If
        ' With 10 or more files, the user must confirm before they are all opened.
        If fileList.Count >= 10 Then
            If VelnoMex.Utils.CommHelper.MSGTT("Excel文件数量超过10个，确定全部打开?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                Return
            End If
        End If
        Try
            For Each fp In fileList
                Dim isOpenedFlag As Boolean = False
                ' A file counts as already open only if a workbook's FullName matches its path
                ' exactly, as a case-sensitive comparison.
                For Each book As Workbook In xlApp.Workbooks
                    If fp = book.FullName Then
                        isOpenedFlag = True
                        Exit For
                    End If
                Next
                If isOpenedFlag Then
                Else
                    xlApp.Workbooks.Open(fp)
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ToolStripButtonClose_Click(sender As Object, e As EventArgs) Handles ToolStripButtonClose.Click
        If listView1.Items.Count <= 0 Then
            Return
        End If
        Dim fileList As New List(Of String)
        For Each itm As ListViewItem In listView1.Items
            Dim p As String = itm.Name
            Try
                If File.Exists(p) Then
                    If isExcelDataFile(p) Then
                        fileList.Add(p)
                    End If
                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        Next
        ' Keeps only the listed data files that are currently open in xlApp.
        Dim bookList As New List(Of String)
        Try
            For Each itm In fileList
                For Each book As Workbook In xlApp.Workbooks
                    If itm = book.FullName Then
                        bookList.Add(itm)
                        Exit For
                    End If
                Next
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        If bookList.Count = 0 Then
            VelnoMex.Utils.CommHelper.MSGTT("没有发现可关闭的Excel文件")
            Return
        End If
        If bookList.Count >= 10 Then
            If VelnoMex.Utils.CommHelper.MSGTT("需要关闭的Excel文件数量超过10个，确定全部关闭?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                Return
            End If
        End If
        ' Walks the 1-based Workbooks collection from the end, because closing a book removes it
        ' and would shift the indexes still ahead in an upward walk.
        For i = xlApp.Workbooks.Count To 1 Step -1
            Dim book As Workbook = xlApp.Workbooks(i)
            If bookList.Contains(book.FullName) Then
                book.Close()
            End If
        Next
    End Sub

    Private Sub ToolStripButtonRN_Click(sender As Object, e As EventArgs) Handles ToolStripButtonRN.Click

    End Sub

    Private Sub ToolStripButtonExport_Click(sender As Object, e As EventArgs) Handles ToolStripButtonExport.Click
        If listView1.Items.Count <= 0 Then
            Return
        End If
        ' Every listed row that is an existing file is exported, with no extension filter.
        Dim fileList As New List(Of String)
        For Each itm As ListViewItem In listView1.Items
            Dim p As String = itm.Name
            Try
                If File.Exists(p) Then
                    fileList.Add(p)
                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        Next
        Dim Rng As Range

        ' Type 8 asks xlApp for a range. On Cancel the result is not a Range, so TryCast gives
        ' Nothing and the export stops.
        Dim inputResult As Object = xlApp.InputBox("选择存放结果的位置(可只选一个单元格)", "存放结果", Type:=8)
        Rng = TryCast(inputResult, Range)
        If Rng Is Nothing Then
            Return
        End If
        ' Writing starts at the top-left cell of the chosen range, one file per row going down.
        ' For example, choosing B2:D5 writes to B2, B3, and so on.
        Rng = Rng.Cells(1, 1)
        Try
            For ri = 0 To fileList.Count - 1
                ' Doubled quotes inside the VB string produce =HYPERLINK("full path","file name")
                ' in the cell.
                Dim f As String = "=HYPERLINK(""" & fileList(ri) & """,""" & System.IO.Path.GetFileName(fileList(ri)) & """)"
                Rng.Offset(ri, 0).Formula = f
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ToolStripButton2_Click_1(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        '批量查找替换(官网未开放)
        VelnoMex.Utils.CommHelper.MSGTT("本功能未开放")
    End Sub

    '跳转到book所在目录
    Public Sub GetIntoCurrentDir()
        Try
            ' An unsaved workbook has no file on disk, so its FullName fails File.Exists and the
            ' message is shown instead.
            Dim activeWbPath As String = xlApp.ActiveWorkbook.FullName
            If Not System.IO.File.Exists(activeWbPath) Then
                MSGTT("无法进入当前工作簿所在目录", MsgBoxStyle.Information)
                Return
            End If
            Dim wbdir As String = System.IO.Path.GetDirectoryName(activeWbPath)
            ListUpdate(wbdir)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ToolStripButton1_Click_1(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        GetIntoCurrentDir()
    End Sub

    Private Sub 导出文件列表ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 导出文件列表ToolStripMenuItem.Click
        If listView1.Items.Count <= 0 Then
            Return
        End If
        Dim fileList As New List(Of String)
        For Each itm As ListViewItem In listView1.Items
            Dim p As String = itm.Name
            Try
                If File.Exists(p) Then
                    fileList.Add(p)
                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        Next
        ' Step one: writes the listed files into a new sheet that the user edits before running
        ' step two.
        btn_file_listName(fileList)
        MSGTT("已导出列表。请在新文件名中编辑（放空则不重命名）。" & vbCrLf & vbCrLf & "完成后请点击第二步：根据列表重命名")
    End Sub

    Private Sub 根据列表重命名ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 根据列表重命名ToolStripMenuItem.Click
        ' Step two renames files from the active sheet, then relists the folder to show the new
        ' names.
        btn_file_rename()
        ListUpdate(currentPath)
    End Sub
    '导出文件清单并形成重命名列表
    Sub btn_file_listName(files As List(Of String))
        ' With On Error Resume Next, any failure while building the sheet is skipped statement by
        ' statement.
        On Error Resume Next
        If files Is Nothing Or files.Count <= 0 Then
            Exit Sub
        End If
        Dim sheetName As String = "文件重命名表"
        Dim oSht As Worksheet

        ' Adds a new workbook and renames its first sheet. The title goes in A1, column headings
        ' in row 3, and file rows start in row 4.
        oSht = xlApp.Workbooks.Add.Worksheets(1)
        oSht.Name = sheetName
        With oSht.Range("A1")
            .Value = "文件 - 列表"
            .Font.Size = 16
            .Font.Bold = True
        End With
        oSht.Range("A3").Value = "路径"
        oSht.Range("B3").Value = "文件名"
        oSht.Range("C3").Value = "新文件名"
        oSht.Range("D3").Value = "后缀名"
        oSht.Range("A3:D3").Interior.ColorIndex = m_TitleColorIndex
        oSht.Range("A3").EntireColumn.ColumnWidth = 32
        oSht.Range("B3:C3").EntireColumn.ColumnWidth = 22

        ' File number k goes on row 3 + k. For "C:\d\a.xlsx", column A gets "C:\d", B gets "a" and
        ' D gets ".xlsx", while C, the new name, is left blank for the user.
        Dim rRowID As Integer = 0
        For Each f As String In files
            rRowID += 1
            With oSht.Range("A3")
                .Offset(rRowID, 0).Value = System.IO.Path.GetDirectoryName(f)
                .Offset(rRowID, 1).Value = System.IO.Path.GetFileNameWithoutExtension(f)
                .Offset(rRowID, 3).Value = System.IO.Path.GetExtension(f)
            End With
        Next
    End Sub
    '文件重命名
    Sub btn_file_rename()
        On Error Resume Next
        Dim wb As Workbook
        Dim oSht As Worksheet
        wb = xlApp.ActiveWorkbook
        oSht = xlApp.ActiveSheet
        With oSht
            ' Checks that the title and the four headings are exactly those written by
            ' btn_file_listName before any file is touched.
            If .Range("A1").Value.ToString() <> "文件 - 列表" _
           Or .Range("A3").Value.ToString() <> "路径" _
           Or .Range("B3").Value.ToString() <> "文件名" _
           Or .Range("C3").Value.ToString() <> "新文件名" _
           Or .Range("D3").Value.ToString() <> "后缀名" Then
                MSGTT("当前工作表不是由步骤一（1.导出文件列表）生成的表")
                Exit Sub
            End If
        End With
        ' oDic collects distinct non-empty new names. oDicNewName maps each original full path to
        ' its new file name, or "" to leave it alone.
        Dim oDic As New Dictionary(Of String, String)
        Dim oDicNewName As New Dictionary(Of String, String)
        Dim rRowID As Integer = 0

        With oSht.Range("A3")
            ' Reads rows from 4 downward and stops at the first row whose column A is empty or
            ' missing.
            For rRowID = 1 To xlApp.Rows.Count - 3 - 1 '检查有多少新名字不为空
                ' The column B cell holds the old name without extension; column C holds the new
                ' name.
                Dim cPath As Range = .Offset(rRowID, 1)
                Dim cNewName As Range = .Offset(rRowID, 2)

                Dim sName As String = cPath.Value
                Dim sNewName As String = cNewName.Value
                Dim sPath As String = .Offset(rRowID, 0).Value
                Dim sExt As String = .Offset(rRowID, 3).Value
                If sPath Is Nothing Then
                    Exit For
                End If
                If sPath = "" Then
                    Exit For
                End If
                If sName Is Nothing Then
                    sName = ""
                End If
                If sNewName Is Nothing Then
                    sNewName = ""
                End If
                If sExt Is Nothing Then
                    sExt = ""
                End If
                ' A new name that repeats an earlier row is counted only once in oDic.
                If sNewName <> "" Then
                    If Not oDic.ContainsKey(sNewName) Then
                        oDic.Add(sNewName, cNewName.Address)
                    Else
                        '重复
                    End If
                End If

                ' The original path is rebuilt from columns A, B and D. The new name always keeps
                ' the original extension; for example, C = "b" with D = ".xlsx" gives "b.xlsx".
                Dim fpath = IO.Path.Combine(sPath, sName & sExt) '原文件路径
                Dim fnewpath As String
                If sNewName = "" Then
                    fnewpath = ""
                Else
                    fnewpath = sNewName & sExt
                End If
                ' If two rows rebuild the same original path, the first one wins.
                If Not (oDicNewName.ContainsKey(fpath)) Then
                    oDicNewName.Add(fpath, fnewpath)
                End If
            Next
            ' Every distinct original is counted, but only distinct non-empty new names are. A
            ' blank or repeated new name therefore makes the counts differ; for example, 5 files
            ' with 3 new names asks for confirmation.
            If oDicNewName.Count <> oDic.Count Then
                If VelnoMex.Utils.CommHelper.MSGTT("新文件名称个数少于原文件名个数，是否继续？", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                    Exit Sub
                End If
            End If

            ' From here on, any error jumps to the handler, which reports it and ends. Renames
            ' already done remain in place.
            On Error GoTo ReName_Error
            Dim mNum As Integer = 0

            For Each kv As KeyValuePair(Of String, String) In oDicNewName
                If kv.Value <> "" Then
                    If IO.File.Exists(kv.Key) Then
                        ' Renaming to the same name with only a case change is skipped, but the
                        ' file is still counted as done. RenameFile takes only the new name and
                        ' keeps the folder.
                        If LCase(IO.Path.GetFileName(kv.Key)) <> LCase(kv.Value) Then
                            FileSystem.RenameFile(kv.Key, kv.Value)
                        End If
                        mNum += 1
                    End If
                Else
                    '空置跳过不改
                End If
            Next
            MSGTT("完成重命名文件个数" & mNum.ToString())
        End With
        ' Exits before the error label so a normal run does not show the error message.
        Exit Sub
ReName_Error:
        MSGTT("发生错误：" & Err.Description)

    End Sub

#End Region

    Private Sub toolStripComboBox1_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles toolStripComboBox1.SelectedIndexChanged
        ' 跳转到指定目录
        Dim requestPath As String = toolStripComboBox1.Text
        Try
            ' Only an existing folder or the drive-list label is navigated to. Other text is
            ' ignored until it is confirmed with Enter or Go.
            If System.IO.Directory.Exists(requestPath) Or requestPath = MyCompute Then
                ListUpdate(requestPath)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    '管理常用路径
    Private Sub 管理常用路径ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 管理常用路径ToolStripMenuItem.Click
        Dim frm As New UsalPathsMag_Form
        ' The address dropdown is rebuilt only when the management dialog returns OK.
        If frm.ShowDialog() = DialogResult.OK Then
            InitUsalPaths()
        End If
    End Sub

    Private Sub ToolStripButton4_ButtonClick(sender As Object, e As EventArgs) Handles ToolStripButton4.ButtonClick
        '添加本路径到常用
        If Directory.Exists(currentPath) Then
            Dim usalArr As List(Of String) = FileMag.ReadUsalPaths()
            If Not usalArr.Contains(currentPath) Then
                usalArr.Add(currentPath)
                FileMag.WriteUsalPaths(usalArr)
                InitUsalPaths()
            End If
        End If
    End Sub

    '初始化常用路径
    Sub InitUsalPaths()
        On Error Resume Next
        ' Rebuilds the dropdown with the drive-list label first, then each saved path once.
        Me.toolStripComboBox1.Items.Clear()
        If Not toolStripComboBox1.Items.Contains(MyCompute) Then
            toolStripComboBox1.Items.Add(MyCompute)
        End If
        Dim usalPaths As List(Of String) = FileMag.ReadUsalPaths()
        For Each usalPath In usalPaths
            If Not toolStripComboBox1.Items.Contains(usalPath) Then
                toolStripComboBox1.Items.Add(usalPath)
            End If
        Next
    End Sub

#Region "public filter"
    '过滤主序设置
    Private Sub tsMenu_ButtonClick(sender As Object, e As EventArgs) Handles tsMenu.ButtonClick
        On Error Resume Next
        ' "停止" is the state ListUpdate reads as "filter on"; each click flips between it and "显示"
        ' and relists the current folder.
        If tsMenu.Text = "显示" Then
            tsMenu.Text = "停止"
        Else
            tsMenu.Text = "显示"
        End If
        ListUpdate(currentPath) '序列更新
    End Sub

    Sub InitExtMenu()
        On Error Resume Next

        ' Clears the dropdown and itemExtsList together so they stay one-to-one with the extension
        ' items.
        tsMenu.DropDownItems.Clear()
        itemExtsList.Clear()

        Dim tmpMItem As ToolStripMenuItem

        Dim extList As List(Of String) = FileMag.ReadUsalExts()

        ' One item can bundle several extensions in its text. ".xls.xlsx" is always present and is
        ' the only item checked after a rebuild.
        If extList.Contains(".xls.xlsx") = False Then
            extList.Add(".xls.xlsx")
        End If

        For Each sExt In extList
            tmpMItem = New ToolStripMenuItem(sExt)
            tsMenu.DropDownItems.Add(tmpMItem)
            ' Each extension item toggles itself in MItem_Click; CheckOnClick is left off, so the
            ' handler does the toggling.
            AddHandler tmpMItem.Click, AddressOf MItem_Click
            itemExtsList.Add(tmpMItem)
            tmpMItem.Checked = False
            If sExt = ".xls.xlsx" Then
                tmpMItem.Checked = True
            End If
        Next

        tsMenu.DropDownItems.Add(New ToolStripSeparator)

        tmpMItem = New ToolStripMenuItem("管理过滤器")
        tsMenu.DropDownItems.Add(tmpMItem)
        AddHandler tmpMItem.Click, AddressOf MItemMag_Click
        tmpMItem.CheckOnClick = False

        tsMenu.DropDownItems.Add(New ToolStripSeparator)

        ' The subfolder toggle is created fresh on every rebuild and starts unchecked.
        tmpMItem = New ToolStripMenuItem("透视子目录（最多显示1000个文件）")
        tsMenu.DropDownItems.Add(tmpMItem)
        AddHandler tmpMItem.Click, AddressOf MItemToushi_Click
    End Sub

    ''' <summary>
    ''' Joins the lowercased texts of the checked items, splits on ".", drops empty pieces and adds
    ''' the dot back. For example, ".xls.xlsx" and ".CSV" give ".xls.xlsx.csv", then ".xls", ".xlsx"
    ''' and ".csv".
    ''' </summary>
    Function GetSelectedExt() As List(Of String)
        On Error Resume Next
        Dim extAll As String = ""
        For Each mitm In itemExtsList
            If mitm.Checked Then
                extAll += mitm.Text.ToLower
            End If
        Next
        Dim pdSArr As New List(Of String)
        Dim splitArr As String() = extAll.Split(".")
        For Each cSpl In splitArr
            If cSpl = "" Then
                Continue For
            End If
            pdSArr.Add("." & Trim(cSpl))
        Next
        Return pdSArr
    End Function

    Sub MItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        Try
            Dim tmpMItem As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
            ' Toggles the clicked extension. The list is redrawn only when the filter is on.
            tmpMItem.Checked = Not tmpMItem.Checked
            If tsMenu.Text = "停止" Then
                ListUpdate(currentPath)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Sub MItemMag_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim frm As New ExtMag_Form
        ' A confirmed dialog rebuilds the menu, which resets the checks to the default
        ' ".xls.xlsx".
        If frm.ShowDialog() = DialogResult.OK Then
            InitExtMenu()
        End If
    End Sub

    Sub MItemToushi_Click(ByVal sender As Object, ByVal e As EventArgs)
        Try
            Dim tmpMItem As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
            tmpMItem.Checked = Not tmpMItem.Checked
            ' The recursion flag follows the item's check state. A filtered view is relisted at
            ' once so the change shows immediately.
            m_isSubShow = tmpMItem.Checked
            If tsMenu.Text = "停止" Then
                ListUpdate(currentPath)
            End If
        Catch ex As Exception
        End Try
    End Sub

#End Region

End Class
