' Keeps a favorites list of files and folders plus an ordered list of named groups, loads and
' saves both from an XML settings file under the application path, and feeds them to the Excel
' ribbon. Items whose group equals FAV_RootName appear as up to six root buttons, and every other
' group appears as one of up to twelve dynamic menus built as customUI XML. Most ribbon callbacks
' load the settings lazily on first use through Fav_Init. Editing code changes the shared lists,
' calls WriteFavSetting2 to persist them, and calls Fav_RefreshUI so the ribbon asks for its
' content again.
Imports System.IO
Imports VelnoMex.Constant
Imports VelnoMex.Utils

Module FavManager

    ''' <summary>
    ''' Limits the root items to the six btn_FavN buttons that Fav_RefreshUI invalidates.
    ''' </summary>
    Public Const FAV_MaxRooTItem = 6
    ''' <summary>
    ''' Matches the twelve dm_FavoriteN menus invalidated in Fav_RefreshUI.
    ''' </summary>
    Public Const FAV_MaxGroup = 12
    Public Const FAV_RootName As String = "收藏夹"
    Private Const FAVORITE_SETTING_XML = "Config/TeamworkConfig/FavSetting.xml"
    ''' <summary>
    ''' Holds all items from every group. The list order is the display order inside a group and is
    ''' written back in that order.
    ''' </summary>
    Private m_FavList As New List(Of FavItem)
    ''' <summary>
    ''' Holds the group names in display order. Position i+1 feeds the ribbon callbacks that take
    ''' idx, and names are kept unique.
    ''' </summary>
    Private m_GroupList As New List(Of String)
    Private m_isFavInited As Boolean = False

    ''' <summary>
    ''' Marks the module as loaded even if reading fails, so a missing file leaves empty lists
    ''' rather than a reread on every callback.
    ''' </summary>
    Function Fav_Init()
        ReadFavSetting2()
        m_isFavInited = True
        Return True
    End Function


    ''' <summary>
    ''' Searches linearly and returns the first item with that ID. It does not trigger lazy loading.
    ''' </summary>
    Function Fav_GetTargetItem(id As Integer) As FavItem
        For Each m As FavItem In m_FavList
            If m.m_ID = id Then Return m
        Next
        Return Nothing
    End Function

    Function Fav_GetGroupList() As List(Of String)
        Return m_GroupList
    End Function

    ''' <summary>
    ''' Builds a fresh list on each call, so its 1-based positions are the root item's rank among
    ''' root items in m_FavList order.
    ''' </summary>
    Function Fav_GetFavRootList() As List(Of FavItem)
        Dim list As New List(Of FavItem)
        For Each m As FavItem In m_FavList
            If m.m_group = FAV_RootName Then
                list.Add(m)
            End If
        Next
        Return list
    End Function

    Function Fav_GetFavList() As List(Of FavItem)
        Return m_FavList
    End Function

    ' 生成ID
    Function Fav_GenID() As Integer
        Dim result As Integer = 0
        Dim ran As New Random(DateAndTime.Now.Second)
        Dim isExist As Boolean = False
        For i As Integer = 1 To 1000
            result = ran.Next(1000, 9999)
            isExist = False
            For Each m As FavItem In m_FavList
                If m.m_ID = result Then
                    isExist = True
                    Exit For
                End If
            Next
            If isExist = False Then Exit For
        Next
        If isExist Then
            Throw New Exception("系统出错了！")
        End If

        Return result
    End Function

    ''' <summary>
    ''' Returns a customUI menu for the group at 1-based idx. An out-of-range idx yields an empty
    ''' menu element rather than an error.
    ''' </summary>
    Function Fav_GetGroupContent(idx As Integer) As String
        If m_isFavInited = False Then
            Call Fav_Init()
        End If
        Dim xmllines As String = ""
        Dim xmlhead As String = "<menu xmlns=""http://schemas.microsoft.com/office/2006/01/customui"">"
        Dim xmlfoot As String = "</menu>"
        Dim xmlbody As String = ""
        If idx >= 1 And idx <= m_GroupList.Count Then
            Dim groupName As String = m_GroupList(idx - 1)
            Dim i As Integer = 0
            Dim mso As String = "FileNew"

            For Each m As FavItem In m_FavList
                If m.m_group = groupName Then
                    i = i + 1
                    If m.m_type = "文件夹" Then
                        mso = "Folder"
                    Else
                        ' A non-folder item gets the Excel icon when FileHelper recognises the
                        ' path, and otherwise gets the generic new-file icon.
                        If FileHelper.IsExcelFile(m.m_path) Then
                            mso = "FileSaveAsExcel97_2003"
                        Else
                            mso = "FileNew"
                        End If
                    End If
                    ' The button id carries the item's ID, for example btn_Fav1234, so the shared
                    ' FavItem_act handler can recover which item was clicked. The name is
                    ' concatenated unescaped, and names passing Fav_IsVaildRibbonName contain no
                    ' quotes or angle brackets.
                    xmlbody = xmlbody & "<button id=""btn_Fav" & m.m_ID & """ onAction=""FavItem_act"" label=""" & m.m_name & """ imageMso=""" & mso & """ />"
                End If
            Next
        End If
        xmllines = xmlhead & xmlbody & xmlfoot
        Return xmllines
    End Function

    Function Fav_GetGroupText(idx As Integer) As String
        If m_isFavInited = False Then
            Call Fav_Init()
        End If
        On Error Resume Next
        If idx >= 1 And idx <= m_GroupList.Count Then
            Return m_GroupList(idx - 1)
        End If
        Return ""
    End Function

    ''' <summary>
    ''' Hides the menus for indexes beyond the group count. With three groups, dm_Favorite4 through
    ''' dm_Favorite12 report False.
    ''' </summary>
    Function Fav_GetGroupVisble(idx As Integer) As Boolean
        If m_isFavInited = False Then
            Call Fav_Init()
        End If
        On Error Resume Next
        If idx >= 1 And idx <= m_GroupList.Count Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Returns an empty string when the name is acceptable, or otherwise the message for the first
    ''' rule it breaks. The rules are checked in order: empty, reserved root name, group limit,
    ''' character set, and duplicate.
    ''' </summary>
    Function Fav_IsAllowAddGroup(name As String) As String

        If name = "" Then
            Return "分组名称 不能为空"
        End If

        If name = FAV_RootName Then
            Return "分组名称 不能命名为'收藏夹'"
        End If

        If m_GroupList.Count >= FAV_MaxGroup Then
            Return "分组不能超过" & FAV_MaxGroup & "个"
        End If

        If Fav_IsVaildRibbonName(name) = False Then
            Return "分组命名不正确，不能包含特殊符号"
        End If

        If m_GroupList.Contains(name) Then
            Return "已存在此名称"
        End If

        Return ""
    End Function

    ''' <summary>
    ''' Swaps the named group with its neighbour in the chosen direction. It returns False when the
    ''' name is absent or already at that end. The loop keeps the last match, which is the only one
    ''' while names stay unique.
    ''' </summary>
    Function Fav_GroupUpDown(name As String, isDown As Boolean) As Boolean
        Dim idx As Integer = -1
        For i = 0 To m_GroupList.Count - 1
            If m_GroupList(i) = name Then idx = i
        Next

        If idx = -1 Then Return False

        If isDown Then
            If idx < m_GroupList.Count - 1 Then
                Dim name0 As String = m_GroupList(idx + 1)
                m_GroupList(idx + 1) = name
                m_GroupList(idx) = name0
                Return True
            End If
        Else
            If idx > 0 Then
                Dim name0 As String = m_GroupList(idx - 1)
                m_GroupList(idx - 1) = name
                m_GroupList(idx) = name0
                Return True
            End If
        End If

        Return False
    End Function

    ''' <summary>
    ''' Maps a 1-based root position to its item. RunFav2 uses this for ids below 1000.
    ''' </summary>
    Function Fav_GetTargetRootItem(idx As Integer) As FavItem
        If m_isFavInited = False Then
            Call Fav_Init()
        End If
        On Error Resume Next
        Dim list = Fav_GetFavRootList()

        If idx >= 1 And idx <= list.Count Then
            Return list(idx - 1)
        End If
        Return Nothing
    End Function

    Function Fav_GetItemText(idx As Integer) As String
        If m_isFavInited = False Then
            Call Fav_Init()
        End If
        On Error Resume Next
        Dim list = Fav_GetFavRootList()

        If idx >= 1 And idx <= list.Count Then
            Return list(idx - 1).m_name
        End If
        Return ""
    End Function

    ''' <summary>
    ''' Decides which of the six root buttons show. With two root items, only positions 1 and 2
    ''' return True.
    ''' </summary>
    Function Fav_GetItemVisble(idx As Integer) As Boolean
        If m_isFavInited = False Then
            Call Fav_Init()
        End If
        On Error Resume Next
        Dim list = Fav_GetFavRootList()

        If idx >= 1 And idx <= list.Count Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Chooses the icon the same way as Fav_GetGroupContent: folder first, then Excel, then generic
    ''' file.
    ''' </summary>
    Function Fav_GetItemImage(idx As Integer) As System.Drawing.Image
        If m_isFavInited = False Then
            Call Fav_Init()
        End If
        On Error Resume Next
        Dim list = Fav_GetFavRootList()

        If idx >= 1 And idx <= list.Count Then
            Dim whitem = list.Item(idx - 1)
            If whitem Is Nothing Then Return Nothing

            If whitem.m_type = "文件夹" Then
                Return My.Resources.f6
            End If
            If FileHelper.IsExcelFile(whitem.m_path) Then
                Return My.Resources.ExcelFile32px
            End If
            Return My.Resources.FileNew
        End If
        Return Nothing
    End Function


    ''' <summary>
    ''' Returns an empty string when allowed. The root count limit applies only when the target
    ''' group is the root. Items in other groups have no count check here.
    ''' </summary>
    Function Fav_IsAllowAddFavItem(name As String, groupName As String) As String
        Dim nlist As List(Of FavItem) = Fav_GetFavRootList()
        If name = "" Then
            Return "标题 不能为空"
        End If
        If groupName = FAV_RootName Then
            If nlist.Count >= FAV_MaxRooTItem Then
                Return "收藏夹根目录不能超过" & FAV_MaxRooTItem & "个项目"
            End If
        End If
        If Fav_IsVaildRibbonName(name) = False Then
            Return "标题命名不正确，不能包含特殊符号"
        End If
        Return ""
    End Function

    ''' <summary>
    ''' Moves an item past the nearest item of the same group in m_FavList, skipping items of other
    ''' groups. Down: with A at 2 and the next same-group item B at 5, B is removed and inserted at
    ''' 2, so the order becomes B, A. Up removes the item itself and inserts it at the earlier
    ''' same-group index. It returns False when there is no such neighbour or the ID is unknown.
    ''' </summary>
    Function Fav_ItemUpDown(id As String, isDown As Boolean) As Boolean
        Dim tItem As FavItem = Fav_GetTargetItem(id)

        If tItem Is Nothing Then Return False

        Dim i As Integer = -1
        For j As Integer = 0 To m_FavList.Count - 1
            Dim m As FavItem = m_FavList(j)
            If m.m_ID = tItem.m_ID Then
                i = j
                Exit For
            End If
        Next

        If isDown Then
            For j As Integer = (i + 1) To m_FavList.Count - 1
                Dim m As FavItem = m_FavList(j)
                If m.m_group = tItem.m_group Then
                    m_FavList.RemoveAt(j)
                    m_FavList.Insert(i, m)
                    Return True
                End If
            Next
        Else
            For j As Integer = (i - 1) To 0 Step -1
                Dim m As FavItem = m_FavList(j)
                If m.m_group = tItem.m_group Then
                    m_FavList.RemoveAt(i)
                    m_FavList.Insert(j, tItem)
                    Return True
                End If
            Next
        End If
        Return False
    End Function


    ''' <summary>
    ''' Makes the ribbon call the getter callbacks again for the group, all twelve menus and all six
    ''' root buttons, so shown content follows the edited lists.
    ''' </summary>
    Sub Fav_RefreshUI()
        GLB.xlRibbonUI.InvalidateControl("g_Favorite")

        GLB.xlRibbonUI.InvalidateControl("dm_Favorite1")
        GLB.xlRibbonUI.InvalidateControl("dm_Favorite2")
        GLB.xlRibbonUI.InvalidateControl("dm_Favorite3")
        GLB.xlRibbonUI.InvalidateControl("dm_Favorite4")
        GLB.xlRibbonUI.InvalidateControl("dm_Favorite5")
        GLB.xlRibbonUI.InvalidateControl("dm_Favorite6")
        GLB.xlRibbonUI.InvalidateControl("dm_Favorite7")
        GLB.xlRibbonUI.InvalidateControl("dm_Favorite8")
        GLB.xlRibbonUI.InvalidateControl("dm_Favorite9")
        GLB.xlRibbonUI.InvalidateControl("dm_Favorite10")
        GLB.xlRibbonUI.InvalidateControl("dm_Favorite11")
        GLB.xlRibbonUI.InvalidateControl("dm_Favorite12")

        GLB.xlRibbonUI.InvalidateControl("btn_Fav1")
        GLB.xlRibbonUI.InvalidateControl("btn_Fav2")
        GLB.xlRibbonUI.InvalidateControl("btn_Fav3")
        GLB.xlRibbonUI.InvalidateControl("btn_Fav4")
        GLB.xlRibbonUI.InvalidateControl("btn_Fav5")
        GLB.xlRibbonUI.InvalidateControl("btn_Fav6")
    End Sub

    ''' <summary>
    ''' Accepts 1 to 30 characters drawn from letters, digits, underscore, dot and the CJK range
    ''' 4E00–9FA5. Spaces and other punctuation are rejected.
    ''' </summary>
    Function Fav_IsVaildRibbonName(v As String) As Boolean
        If v.Length > 30 Or v.Length = 0 Then Return False
        Dim reg As New System.Text.RegularExpressions.Regex("^[_\.0-9a-zA-Z\u4e00-\u9fa5]+$")
        If reg.IsMatch(v) = False Then Return False
        Return True
    End Function


    ''' <summary>
    ''' One favorite. m_type selects folder or file handling, m_path may be relative to the
    ''' application path, and m_group links the item to a group name or to FAV_RootName.
    ''' </summary>
    Public Class FavItem
        Public m_ID As Integer
        Public m_group As String
        Public m_name As String
        Public m_type As String
        Public m_path As String
        Public m_orderNo As Integer
        Public m_btnSize As String
        Public m_mso As String
    End Class

    ''' <summary>
    ''' With Resume Next, a missing or unreadable file still reaches both Clear calls, leaving both
    ''' lists empty. A missing attribute makes that single assignment fail and leaves the field at
    ''' its default, while the item is still added.
    ''' </summary>
    Private Function ReadFavSetting2() As Boolean
        On Error Resume Next
        Dim xmlDoc As System.Xml.XmlDocument
        Dim xmlNodes As System.Xml.XmlNodeList
        Dim xmlNode As System.Xml.XmlNode
        Dim i As Integer
        Dim akey As String
        Dim aValue As String
        Dim item As FavItem
        Dim filePath As String = Path.Combine(GLB.AppPath, FAVORITE_SETTING_XML)
        xmlDoc = New System.Xml.XmlDocument
        xmlDoc.Load(filePath)

        m_FavList.Clear()
        xmlNodes = xmlDoc.GetElementsByTagName("Item")
        ' Items are added in document order, so the order saved by WriteFavSetting2 comes back
        ' unchanged.
        For i = 0 To xmlNodes.Count - 1
            xmlNode = xmlNodes.Item(i)
            akey = xmlNode.Attributes.GetNamedItem("OrderNo").Value
            item = New FavItem
            item.m_orderNo = xmlNode.Attributes.GetNamedItem("OrderNo").Value
            item.m_ID = xmlNode.Attributes.GetNamedItem("ID").Value
            item.m_group = xmlNode.Attributes.GetNamedItem("Group").Value
            item.m_name = xmlNode.Attributes.GetNamedItem("Name").Value
            item.m_type = xmlNode.Attributes.GetNamedItem("Type").Value
            item.m_path = xmlNode.Attributes.GetNamedItem("Path").Value
            item.m_btnSize = xmlNode.Attributes.GetNamedItem("BtnSize").Value
            item.m_mso = xmlNode.Attributes.GetNamedItem("MSO").Value
            m_FavList.Add(item)
        Next

        m_GroupList.Clear()
        xmlNodes = xmlDoc.GetElementsByTagName("GroupItem")
        For i = 0 To xmlNodes.Count - 1
            xmlNode = xmlNodes.Item(i)
            aValue = xmlNode.Attributes.GetNamedItem("Name").Value
            ' Drops repeated group names, keeping the first position, which Fav_GroupUpDown and
            ' Fav_IsAllowAddGroup assume.
            If m_GroupList.Contains(aValue) = False Then
                m_GroupList.Add(aValue)
            End If
        Next

        xmlNodes = Nothing
        xmlNode = Nothing
        xmlDoc = Nothing
        Return True
    End Function

    ''' <summary>
    ''' Rebuilds the whole file from the in-memory lists, so anything only in the old file is lost.
    ''' The element and attribute names must match those ReadFavSetting2 looks up.
    ''' </summary>
    Function WriteFavSetting2()
        Dim xmlDoc As New System.Xml.XmlDocument
        Dim xmlDcl As System.Xml.XmlDeclaration
        xmlDcl = xmlDoc.CreateXmlDeclaration("1.0", "GB2312", String.Empty)
        xmlDoc.AppendChild(xmlDcl)
        Dim root, element, node As Object
        root = xmlDoc.CreateElement("VelnoMex")
        xmlDoc.AppendChild(root)
        element = xmlDoc.CreateElement("LastEdit")
        element.SetAttribute("refreshed", "1")
        root.AppendChild(element)

        'FavItem
        element = xmlDoc.CreateElement("FavSetting")
        element.SetAttribute("Remark", FAV_RootName)
        For Each m As FavItem In m_FavList
            node = xmlDoc.CreateElement("Item")
            node.SetAttribute("ID", m.m_ID)
            node.SetAttribute("Group", m.m_group)
            node.SetAttribute("Name", m.m_name)
            node.SetAttribute("Type", m.m_type)
            node.SetAttribute("Path", m.m_path)
            ' The stored m_orderNo is written back as read. The reordering methods change only the
            ' list position.
            node.SetAttribute("OrderNo", m.m_orderNo.ToString)
            node.SetAttribute("BtnSize", m.m_btnSize)
            node.SetAttribute("MSO", m.m_mso)
            element.AppendChild(node)
        Next
        root.AppendChild(element)

        'GroupItem
        element = xmlDoc.CreateElement("Group")
        element.SetAttribute("Remark", "组")
        For Each m As String In m_GroupList
            node = xmlDoc.CreateElement("GroupItem")
            node.SetAttribute("Name", m)
            node.SetAttribute("MSO", "Folder")
            element.AppendChild(node)
        Next
        root.AppendChild(element)

        ' No error handling here: a locked file throws to the caller.
        Directory.CreateDirectory(Path.GetDirectoryName(Path.Combine(GLB.AppPath, FAVORITE_SETTING_XML)))
        xmlDoc.Save(Path.Combine(GLB.AppPath, FAVORITE_SETTING_XML))
        Return True
    End Function

    ''' <summary>
    ''' Values below 1000 are treated as a 1-based root position and larger values as an item ID.
    ''' For example, 3 opens the third root item and 1234 the item with that ID.
    ''' </summary>
    Sub RunFav2(id As Integer)
        On Error GoTo L0
        Dim m As FavItem
        If id < 1000 Then
            m = Fav_GetTargetRootItem(id)
        Else
            m = Fav_GetTargetItem(id)
        End If

        If m Is Nothing Then
            Call CommHelper.MSGTT("无法打开！不存在此项 ", vbInformation, "calvevo")
            Exit Sub
        End If
        Dim fp As String = m.m_path
        ' A relative path has an empty root and is resolved against GLB.AppPath, so settings can
        ' refer to files shipped beside the add-in.
        If Path.GetPathRoot(fp) Is Nothing Or Path.GetPathRoot(fp) = "" Then
            fp = Path.Combine(GLB.AppPath, fp)
        End If
        If m.m_type = "文件" Then
            If File.Exists(fp) Then
                ' Excel files open inside the running Excel instance. Other files go to
                ' Process.Start and open with the program the shell associates with them.
                If isExcelFile(fp) Then
                    Call CommHelper.PR("open")
                    GLB.xlApp.Workbooks.Open(fp)
                Else
                    Process.Start(fp)
                End If
            Else
                Call CommHelper.MSGTT("不存在文件:" & fp, vbInformation, "calvevo")
            End If
        ElseIf m.m_type = "文件夹" Then
            ' The path is wrapped in quotes so folders with spaces reach Explorer as one argument.
            ' Type values other than file and folder do nothing.
            Process.Start("Explorer.exe", """" & fp & """")
        End If
        Exit Sub
L0:
        Call CommHelper.ShowState("调用出错:" & Err.Description)
    End Sub

    ''' <summary>
    ''' Takes Object so it can be passed as a generic callback argument. The value is converted to a
    ''' string path before opening.
    ''' </summary>
    Public Sub Fav_OpenFile(fp As Object)
        ' A failure to open is shown in the status display.
        Try
            Dim filePath As String = fp
            GLB.xlApp.Workbooks.Open(filePath)
        Catch ex As Exception
            CommHelper.ShowState("调用出错:" & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Compares the lower-cased extension with nine Excel extensions, so ".XLSX" matches and a path
    ''' without an extension does not.
    ''' </summary>
    Function isExcelFile(filepath As String) As Boolean
        Dim ext As String = Path.GetExtension(filepath).ToLower()
        Dim types As String = ".xls|.xlsx|.xlsm|.xla|.xlam|.xlsb|.xlt|.xltx|.xltm"
        Dim zList As String() = types.Split("|")
        For Each z In zList
            If ext = z Then Return True
        Next
        Return False
    End Function
End Module
