' Keeps the favorites shown on the Excel ribbon in two module-level lists: m_FavList holds the
' items and m_GroupList holds the group order. Fav_Init loads both through ReadFavSetting2, and
' WriteFavSetting2 saves them back. The validation helpers return an empty string when an add is
' allowed and a message otherwise. Callers then add to the lists directly through the live
' references from Fav_GetFavList and Fav_GetGroupList. Fav_GetGroupContent turns one group into
' ribbon menu XML whose buttons carry btn_Fav plus the item ID, and RunFav2 resolves such an ID
' back to an item and opens it.
Imports Microsoft.Office.Core
Imports System.Xml
Imports System.IO

Imports company = VelnoMex.Constant.GLB
Imports VelnoMex.Utils
Imports Microsoft.Office.Interop

Partial Module FavManager
    ''' <summary>
    ''' Upper bounds checked by Fav_IsAllowAddFavItem (items in the root group) and
    ''' Fav_IsAllowAddGroup (number of groups).
    ''' </summary>
    Public Const FAV_MaxRooTItem As Integer = 6
    Public Const FAV_MaxGroup As Integer = 12

    ''' <summary>
    ''' One favorite entry. m_ID is the key used by lookups, ribbon button ids and RunFav2, m_group
    ''' holds its group name or FAV_RootName, and m_type is compared with "文件" or "文件夹" to choose
    ''' the icon and how the entry is opened.
    ''' </summary>
    Public Class FavItem
        Public m_ID As Integer
        Public m_group As String
        Public m_name As String
        Public m_type As String
        Public m_path As String
        Public m_orderNo As Integer

        ''' <summary>
        ''' Stored and written to the XML as BtnSize and MSO; new items created by FrmFav get "1"
        ''' and "FileNew".
        ''' </summary>
        Public m_btnSize As String
        Public m_mso As String

    End Class

    ''' <summary>
    ''' 收藏列表
    ''' </summary>
    ''' <remarks></remarks>
    Dim m_FavList As List(Of FavItem) = New List(Of FavItem)

    ''' <summary>
    ''' Group names in menu order: entry i is shown when Fav_GetGroupContent is called with i+1, and
    ''' Fav_GroupUpDown reorders this list in place.
    ''' </summary>
    Dim m_GroupList As List(Of String) = New List(Of String)

    Private Const FAVORITE_SETTING_XML As String = "Config\TeamworkConfig\FavSetting.xml"

    Public Function Fav_Init()
        '从xml文件读取数据
        Call ReadFavSetting2()

        ' Set after loading so that Fav_GetGroupContent triggers the load only when nothing has
        ' been read yet.
        m_isFavInited = True

        Return True
    End Function


    ''' <summary>
    ''' 获取工具条里面的项目
    ''' </summary>
    ''' <param name="id"></param>
    ''' <returns></returns>
    Public Function Fav_GetTargetItem(ByVal id As Integer) As FavItem
        ' Linear scan that returns the first item with this ID, or Nothing when none matches;
        ' callers test for Nothing before use.
        For Each it As FavItem In m_FavList
            If it.m_ID = id Then
                Return it
            End If
        Next

        Return Nothing
    End Function

    Public Function Fav_GetGroupList() As List(Of String)
        ' Returns the live list rather than a copy, so callers' changes affect what is saved and
        ' displayed.
        Return m_GroupList
    End Function
    Public Function Fav_GetFavRootList() As List(Of FavItem)
        ' Collects items whose group equals FAV_RootName, in m_FavList order;
        ' Fav_IsAllowAddFavItem counts them against FAV_MaxRooTItem.
        Dim list As List(Of FavItem) = New List(Of FavItem)
        For Each it As FavItem In m_FavList
            If it.m_group = FAV_RootName Then
                list.Add(it)
            End If
        Next

        Return list
    End Function

    Public Function Fav_GetFavList() As List(Of FavItem)
        Return m_FavList
    End Function


    ''' <summary>
    ''' 生成一个可用的id （范围在1000-9999）
    ''' </summary>
    ''' <returns></returns>

    Public Function Fav_GenID() As Integer
        ' Draws random IDs and retries up to 1000 times until one is unused by any item, throwing
        ' if every draw collides. Random.Next excludes its upper bound, so values fall in
        ' 1000–9998. RunFav2 sends only IDs below 1000 to the root lookup, so generated IDs always
        ' go through Fav_GetTargetItem.
        Dim susscID As Integer = 0
        Dim r As New Random(Now.Second)
        Dim isExist As Boolean = False
        Dim idx As Integer = 1

        While (idx <= 1000)
            susscID = r.Next(1000, 9999)

            isExist = False
            For Each it As FavItem In Fav_GetFavList()
                If it.m_ID = susscID Then
                    isExist = True
                    Exit For
                End If
            Next

            If isExist = False Then
                Exit While
            End If

            idx = idx + 1
        End While

        If isExist = True Then
            Throw New Exception("系统出错了！")
        End If

        Return susscID
    End Function

    Public Function Fav_GetGroupContent(ByVal idx As Integer) As String
        If m_isFavInited = False Then Fav_Init()

        Dim xmlText As String = ""
        Dim xmlHead As String = "<menu xmlns=""http://schemas.microsoft.com/office/2006/01/customui"">"
        Dim xmlFoot As String = "</menu>"

        Dim xmlBody As String = ""

        ' idx is 1-based, and an out-of-range idx yields a menu with only head and foot. For
        ' example, idx 2 with groups A, B, C selects "B".
        If idx >= 1 And idx <= m_GroupList.Count Then
            Dim grpName As String = m_GroupList(idx - 1)

            Dim index As Integer = 0
            Dim myMso As String = "FileNew"
            ' Buttons follow m_FavList order, so Fav_ItemUpDown changes the order in which they
            ' appear.
            For Each it As FavItem In m_FavList
                If it.m_group = grpName Then
                    index = index + 1
                    '控件ID = btn_Fav&it.m_ID

                    If it.m_type = "文件夹" Then
                        ' Folder items get the Folder icon. Files that FileHelper.IsExcelFile
                        ' accepts get the Excel icon, and every other file gets FileNew.
                        myMso = "Folder"
                    Else
                        If FileHelper.IsExcelFile(it.m_path) Then
                            myMso = "FileSaveAsExcel97_2003"
                        Else
                            myMso = "FileNew"
                        End If

                    End If

                    ' The button id is btn_Fav plus the ID, e.g. ID 4321 gives btn_Fav4321. Names
                    ' that passed Fav_IsVaildRibbonName contain only letters, digits, CJK
                    ' ideographs, underscore and dot, so they contain no quote or angle bracket.
                    xmlBody = xmlBody & "<button id=""btn_Fav" & it.m_ID & """ onAction=""FavItem_act"" label=""" & it.m_name & """ imageMso=""" & myMso & """ />"
                End If
            Next

        End If

        xmlText = xmlHead & xmlBody & xmlFoot
        Return xmlText
    End Function

    ''' <summary>
    ''' Returns "" when the name may be used, otherwise the message to show. The checks run in this
    ''' order: empty, reserved root name, group limit, character rules, duplicate; the first failure
    ''' wins.
    ''' </summary>
    Public Function Fav_IsAllowAddGroup(ByVal name As String) As String
        '是否为有效的文件名
        If name = "" Then
            Return "分组名称 不能为空"

        ElseIf name = FAV_RootName Then
            Return "分组名称 不能命名为'" & FAV_RootName & "'"

        ElseIf m_GroupList.Count >= FAV_MaxGroup Then
            Return "分组不能超过" & FAV_MaxGroup & "个"

        ElseIf Fav_IsVaildRibbonName(name) = False Then
            Return "分组命名不正确，不能包含特殊符号"

            '是否重复
        ElseIf m_GroupList.Contains(name) Then
            Return "已存在此名称"

        Else
            Return ""

        End If

    End Function

    '分组的上下移动
    Public Function Fav_GroupUpDown(ByVal name As String, ByVal isDown As Boolean) As Boolean
        ' The loop does not stop at a match, so with duplicate names the last index is used; names
        ' added after passing Fav_IsAllowAddGroup are unique.
        Dim idx As Integer = -1

        For i = 0 To m_GroupList.Count - 1
            If m_GroupList(i) = name Then
                idx = i
            End If
        Next

        If idx = -1 Then
            Return False
        End If


        ' Swaps with the neighbour below or above. Returns False at the end or start of the list,
        ' or when the name is not found.
        If isDown Then
            If idx < (m_GroupList.Count - 1) Then
                Dim s As String
                s = m_GroupList(idx + 1)
                m_GroupList(idx + 1) = name
                m_GroupList(idx) = s
                Return True
            End If
        Else
            If idx > 0 Then
                Dim s As String
                s = m_GroupList(idx - 1)
                m_GroupList(idx - 1) = name
                m_GroupList(idx) = s
                Return True
            End If
        End If

        Return False
    End Function


    ''' <summary>
    ''' 检测是否允许添加一个新的Fav条目
    ''' </summary>
    ''' <param name="name"></param>
    ''' <param name="groupName"></param>
    ''' <returns>如果=="",表示没问题，继续添加；</returns>

    Public Function Fav_IsAllowAddFavItem(ByVal name As String, ByVal groupName As String) As String
        Dim favRootItems As List(Of FavItem) = Fav_GetFavRootList()

        '是否为有效的文件名
        If name = "" Then
            Return "标题 不能为空"

        Else
            ' The root limit applies only when adding to the root group; other groups have no item
            ' limit here. With 6 root items, adding to the root fails while adding to any other
            ' group passes.
            If groupName = FAV_RootName Then
                If favRootItems.Count >= FAV_MaxRooTItem Then
                    Return "收藏夹根目录不能超过" & FAV_MaxRooTItem & "个项目"
                End If
            End If

            If Fav_IsVaildRibbonName(name) = False Then
                Return "标题命名不正确，不能包含特殊符号"
            Else

                Return ""
            End If

        End If
    End Function


    '收藏项目的上下移动，在同组内移动
    Public Function Fav_ItemUpDown(ByVal id As String, ByVal isDown As Boolean) As Boolean
        ' The String id is converted to Integer at runtime for Fav_GetTargetItem; a non-numeric
        ' string throws.
        Dim it As FavItem = Fav_GetTargetItem(id)

        If it Is Nothing Then
            Return False
        End If

        Dim idx As Integer = -1

        Dim i As Integer
        Dim it2 As FavItem
        ' Finds the item's position in the whole list; only items of the same group count as
        ' neighbours for the move.
        For i = 0 To m_FavList.Count - 1
            it2 = m_FavList.Item(i)
            If it2.m_ID = it.m_ID Then
                idx = i
                Exit For
            End If
        Next

        If isDown Then
            '向下走
            For i = idx + 1 To m_FavList.Count - 1
                it2 = m_FavList.Item(i)
                If it2.m_group = it.m_group Then
                    '先删除再插入
                    m_FavList.RemoveAt(i)
                    m_FavList.Insert(idx, it2)
                    Return True
                End If
            Next
        Else
            '向上走
            For i = idx - 1 To 0 Step -1
                it2 = m_FavList.Item(i)
                If it2.m_group = it.m_group Then

                    '先删除再插入
                    m_FavList.RemoveAt(idx)

                    m_FavList.Insert(i, it)
                    Return True
                End If
            Next
        End If

        ' Reached when there is no same-group neighbour in that direction.
        Return False

    End Function

    Public Sub Fav_RefreshUI()
        ' InvalidateControl makes Office re-run each named control's callbacks. The twelve
        ' dm_Favorite menus and six btn_Fav buttons match FAV_MaxGroup and FAV_MaxRooTItem.
        company.xlRibbonUI.InvalidateControl("g_Favorite")

        company.xlRibbonUI.InvalidateControl("dm_Favorite1")
        company.xlRibbonUI.InvalidateControl("dm_Favorite2")
        company.xlRibbonUI.InvalidateControl("dm_Favorite3")
        company.xlRibbonUI.InvalidateControl("dm_Favorite4")
        company.xlRibbonUI.InvalidateControl("dm_Favorite5")
        company.xlRibbonUI.InvalidateControl("dm_Favorite6")

        company.xlRibbonUI.InvalidateControl("dm_Favorite7")
        company.xlRibbonUI.InvalidateControl("dm_Favorite8")
        company.xlRibbonUI.InvalidateControl("dm_Favorite9")
        company.xlRibbonUI.InvalidateControl("dm_Favorite10")
        company.xlRibbonUI.InvalidateControl("dm_Favorite11")
        company.xlRibbonUI.InvalidateControl("dm_Favorite12")

        company.xlRibbonUI.InvalidateControl("btn_Fav1")
        company.xlRibbonUI.InvalidateControl("btn_Fav2")
        company.xlRibbonUI.InvalidateControl("btn_Fav3")
        company.xlRibbonUI.InvalidateControl("btn_Fav4")
        company.xlRibbonUI.InvalidateControl("btn_Fav5")
        company.xlRibbonUI.InvalidateControl("btn_Fav6")

    End Sub

    Public Function Fav_IsVaildRibbonName(ByVal v As String) As Boolean
        ' Accepts 1 to 30 characters, each an underscore, dot, ASCII digit or letter, or a CJK
        ' ideograph from U+4E00 to U+9FA5. For example, "报表_1" passes and "a b" fails on the
        ' space.
        If v.Length > 30 Or v.Length = 0 Then
            Return False
        Else
            Dim r As New System.Text.RegularExpressions.Regex("^[_\.0-9a-zA-Z\u4e00-\u9fa5]+$")

            If (r.IsMatch(v)) = False Then
                Return False
            End If
        End If

        Return True
    End Function

    Public Function WriteFavSetting2()
        ' Rebuilds the whole file from the in-memory lists and overwrites it, so the saved item
        ' and group order is exactly the current list order.
        Dim xmlDoc As New System.Xml.XmlDocument
        Dim xmlDecl As XmlDeclaration
        xmlDecl = xmlDoc.CreateXmlDeclaration("1.0", "GB2312", String.Empty)
        xmlDoc.AppendChild(xmlDecl)

        ' Declared As Object, so the SetAttribute and AppendChild calls below are bound at
        ' runtime, and the Integer ID is converted to a string when the call runs.
        Dim objRoot, objItem, ObjSetting As Object
        objRoot = xmlDoc.CreateElement("VelnoMex")
        xmlDoc.AppendChild(objRoot)

        ObjSetting = xmlDoc.CreateElement("LastEdit")
        ObjSetting.SetAttribute("refreshed", "1")
        objRoot.AppendChild(ObjSetting)

        'FavSetting
        ObjSetting = xmlDoc.CreateElement("FavSetting")
        ObjSetting.SetAttribute("Remark", FAV_RootName)

        For Each it As FavItem In m_FavList
            objItem = xmlDoc.CreateElement("Item")
            objItem.SetAttribute("ID", it.m_ID)
            objItem.SetAttribute("Group", it.m_group)
            objItem.SetAttribute("Name", it.m_name)
            objItem.SetAttribute("Type", it.m_type)
            objItem.SetAttribute("Path", it.m_path)
            objItem.SetAttribute("OrderNo", it.m_orderNo.ToString)

            objItem.SetAttribute("BtnSize", it.m_btnSize)
            objItem.SetAttribute("MSO", it.m_mso)

            ObjSetting.AppendChild(objItem)

        Next

        objRoot.AppendChild(ObjSetting)

        'Group Setting
        ObjSetting = xmlDoc.CreateElement("Group")
        ObjSetting.SetAttribute("Remark", "组")

        ' Every group is written with the fixed MSO value "Folder".
        For Each it As String In m_GroupList
            objItem = xmlDoc.CreateElement("GroupItem")
            objItem.SetAttribute("Name", it)
            objItem.SetAttribute("MSO", "Folder")
            ObjSetting.AppendChild(objItem)
        Next

        objRoot.AppendChild(ObjSetting)

        xmlDoc.Save(Path.Combine(company.AppPath, FAVORITE_SETTING_XML))

        Return True
    End Function

    ''' <summary>
    ''' 运行收藏项目
    ''' </summary>
    ''' <param name="id"></param>
    Public Sub RunFav2(ByVal id As Integer)

        On Error GoTo Label_err

        Dim it As FavItem
        ' IDs below 1000 are looked up by Fav_GetTargetRootItem; IDs from Fav_GenID are at least
        ' 1000 and go through Fav_GetTargetItem.
        If id < 1000 Then
            '特别的,默认收藏
            it = Fav_GetTargetRootItem(id)
        Else
            it = Fav_GetTargetItem(id)
        End If

        If it Is Nothing Then
            CommHelper.MSGTT("无法打开！不存在此项 ", MsgBoxStyle.Information, "表格工具箱")
            Exit Sub
        End If

        Dim path As String = it.m_path
        ' GetPathRoot returns "" for a relative path, so such paths are resolved against
        ' company.AppPath; e.g. "Tpl\a.xlsx" becomes AppPath\Tpl\a.xlsx.
        If System.IO.Path.GetPathRoot(path) Is Nothing Or System.IO.Path.GetPathRoot(path) = "" Then
            path = System.IO.Path.Combine(company.AppPath, path)
        End If

        ' Existing files with an Excel extension open in the host's workbook collection, other
        ' files through the shell's associated program, and a missing file shows a message. Types
        ' other than 文件 and 文件夹 do nothing.
        If it.m_type = "文件" Then
            '处理文件，执行
            If System.IO.File.Exists(path) Then
                If isExcelFile(path) Then
                    CommHelper.PR("open")
                    company.xlApp.Workbooks.Open(path)
                Else
                    System.Diagnostics.Process.Start(path)
                End If

            Else
                CommHelper.MSGTT("不存在文件:" & path, MsgBoxStyle.Information, "表格工具箱")
            End If

        ElseIf it.m_type = "文件夹" Then
            System.Diagnostics.Process.Start("Explorer.exe", path)
        End If

        Exit Sub
' Any runtime error above jumps here and is reported through CommHelper.ShowState instead of
' propagating.
Label_err:
        CommHelper.ShowState("调用出错:" & Err.Description)
    End Sub

    Public Sub Fav_OpenFile(ByVal fp As Object)
        Try
            ' CStr converts the Object argument; a value that cannot be converted throws and is
            ' caught below.
            Dim f1 As String = CStr(fp)
            company.xlApp.Workbooks.Open(f1)
        Catch ex As Exception
            ' Open failures are shown in the status display.
            CommHelper.ShowState("调用出错:" & ex.Message)
            Exit Sub
        End Try
    End Sub

    Public Function isExcelFile(ByVal filepath As String) As Boolean
        ' The extension is lowercased first, so "Book.XLSX" matches ".xlsx"; a path without an
        ' extension gives "" and returns False.
        Dim ext As String = System.IO.Path.GetExtension(filepath).ToLower
        Dim exts As String = ".xls|.xlsx|.xlsm|.xla|.xlam|.xlsb|.xlt|.xltx|.xltm"

        Dim tmp() As String = exts.Split("|"c)

        For Each it As String In tmp
            If ext = it Then
                Return True
            End If
        Next

        Return False
    End Function

End Module
