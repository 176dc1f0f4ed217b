' Keeps a list of up to 30 named templates, each a display name, workbook path, sheet name and
' range address, stored in the registry. It also builds the ribbon menu for that list and either
' applies a template's range to the active sheet or opens it. The shared m_List is loaded lazily
' by Template_Init on first use. Reordering changes only m_List, Template_SaveSetting writes it
' back, and Template_RefreshUI makes the ribbon rebuild the menu. Items are always looked up by
' showName, so with duplicate names the first one wins.
Imports Microsoft.Office.Interop.Excel
Imports VelnoMex.Constant
Imports VelnoMex.Utils

Module Template
    ''' <summary>
    ''' Caps the registry slots at Template1 through Template30: reading scans every slot, and
    ''' saving refuses any longer list.
    ''' </summary>
    Private Const m_MaxCount As Integer = 30
    ''' <summary>
    ''' Set after Template_Init runs, even if reading the registry failed, because errors there are
    ''' skipped.
    ''' </summary>
    Private m_bInit As Boolean = False

    Private m_List As List(Of TmpltItem) = New List(Of TmpltItem)
    Private m_RegSectionName As String = "VelnoMex"

    Public Sub Template_Init()
        On Error Resume Next
        Template_ReadSetting(m_List)
        m_bInit = True
    End Sub

    Public Class TmpltItem
        Public id As Integer = 0
        Public showName As String = ""
        Public fp As String = ""
        Public sheetName As String = ""
        Public addr As String = ""
    End Class

    Public Function Template_GetList() As List(Of TmpltItem)
        Return m_List
    End Function

    Public Sub btn_Template_mag()
        Dim fm As New Template_Form()
        fm.Show()
    End Sub

    ''' <summary>
    ''' Builds the dynamic menu XML, reading the registry first if that has not happened yet. The
    ''' item buttons are numbered by list position starting at 1. For example, items "A" and
    ''' "B&amp;C" give btn_TemplateItem1 and btn_TemplateItem2, with the second label escaped to
    ''' "B&amp;amp;C". The tag holds the same name that the lookups by showName compare against.
    ''' </summary>
    Public Function GetTemplateContent() As String
        If m_bInit = False Then
            Template_Init()
        End If

        Dim xmlHead As String = ""

        xmlHead += "<menu xmlns=""http://schemas.microsoft.com/office/2006/01/customui"">"

        Dim xmlTail As String = ""
        xmlTail += "</menu>"

        Dim xmlRibbon As String = ""
        Dim imgSaveAs As String = "SourceControlAddObjects"
        Dim imgManage As String = "NameManager"
        Dim imgRefresh As String = "AccessRefreshAllLists"
        xmlRibbon += "<menuSeparator id=""msep_Template""   />"

        Dim iIndex As Integer = 0
        For Each it As TmpltItem In m_List
            iIndex += 1
            xmlRibbon += "<button id=""btn_TemplateItem" & iIndex & """ onAction=""btn_TemplateItem_act"" label=""" & System.Security.SecurityElement.Escape(it.showName) & """  tag=""" & System.Security.SecurityElement.Escape(it.showName) & """  />"
        Next

        xmlRibbon += "<menuSeparator id=""msep_Template0"" />"
        ' The fixed Add and Manage entries share the btn_Template_act callback and differ only by
        ' their tags "New" and "Manage".
        xmlRibbon += "<button id=""btn_FatInputItem0001"" onAction=""btn_Template_act"" label=""添加..."" imageMso=""" & imgSaveAs & """    tag=""New""  screentip=""添加底稿项"" />"
        xmlRibbon += "<button id=""btn_TemplateItem003"" onAction=""btn_Template_act"" label=""管理..."" imageMso=""" & imgManage & """   tag=""Manage""  screentip=""管理底稿项"" />"

        Dim xmlTarget As String = ""
        xmlTarget += xmlHead + xmlRibbon + xmlTail
        Return xmlTarget
    End Function

    ''' <summary>
    ''' Copies the template's saved range from its workbook into the same addresses on the active
    ''' sheet. If a workbook whose FullName matches the path (ignoring case) is already open, it is
    ''' reused. Otherwise the file is opened with link updating off and closed again without saving
    ''' afterwards.
    ''' </summary>
    Public Sub btn_TemplateItem(ByVal showName As String)
        On Error Resume Next

        If GLB.xlApp.ActiveSheet Is Nothing Then
            CommHelper.MSGTT("当前工作表无效！无法应用底稿。", MsgBoxStyle.Information, "效率工具")
            Exit Sub
        End If

        Dim xlSheet = CType(GLB.xlApp.ActiveSheet, Worksheet)

        If m_bInit = False Then Template_Init()

        Dim tmpItem As TmpltItem = Nothing
        For Each it As TmpltItem In m_List
            If it.showName = showName Then
                tmpItem = it
                Exit For
            End If
        Next

        If tmpItem Is Nothing Then
            CommHelper.MSGTT("无效项,请先到'底稿管理'中进行设置", MsgBoxStyle.OkOnly, "效率工具")
            Exit Sub
        End If

        If System.IO.File.Exists(tmpItem.fp) = False Then
            CommHelper.MSGTT("未找到此文件：" & tmpItem.fp, MsgBoxStyle.OkOnly, "效率工具")
            Exit Sub
        End If

        Dim bOpened As Boolean = False
        Dim wbxl As Microsoft.Office.Interop.Excel.Workbook = Nothing
        For Each x As Microsoft.Office.Interop.Excel.Workbook In GLB.xlApp.Workbooks
            If String.Equals(x.FullName, tmpItem.fp, StringComparison.OrdinalIgnoreCase) Then
                wbxl = x
                Exit For
            End If
        Next

        ' Screen updating is turned back on in both branches below; an error in between does not
        ' stop the method, because errors are resumed.
        GLB.xlApp.ScreenUpdating = False

        If wbxl Is Nothing Then
            wbxl = GLB.xlApp.Workbooks.Open(tmpItem.fp, False)
            bOpened = True
        End If

        Dim sheetxl = CType(wbxl.Worksheets(tmpItem.sheetName), Worksheet)
        Dim rng As Range = sheetxl.Range(tmpItem.addr)

        ' Under On Error Resume Next a bad sheet name or address leaves rng as Nothing, so Err
        ' still holds the failure shown in the message.
        If rng Is Nothing Then

            GLB.xlApp.ScreenUpdating = True

            CommHelper.MSGTT("无法读取数据！" & vbCrLf & vbCrLf & "  错误：" & Err().Description, MsgBoxStyle.OkOnly, "效率工具")
            If bOpened Then
                If wbxl IsNot Nothing Then wbxl.Close(False)
            End If
        Else
            ' Flags the target workbook as changed, so closing it prompts to save the pasted
            ' content.
            CType(xlSheet.Parent, Workbook).Saved = False

            ' A multi-area address such as "A1:B2,D5" is copied one area at a time, each to its
            ' own address, which keeps the gaps between areas.
            For Each rg As Microsoft.Office.Interop.Excel.Range In rng.Areas
                rg.Copy(xlSheet.Range(rg.Address))
            Next
            If bOpened Then
                If wbxl IsNot Nothing Then wbxl.Close(False)
            End If

            GLB.xlApp.ScreenUpdating = True
        End If

    End Sub

    ''' <summary>
    ''' Brings the template workbook to the front and selects its saved range for editing. Unlike
    ''' btn_TemplateItem, it leaves a workbook it opened open, and it selects nothing if the range
    ''' cannot be resolved.
    ''' </summary>
    Public Sub Template_OpenFile(ByVal showName As String)
        On Error Resume Next

        If m_bInit = False Then Template_Init()

        Dim tmpItem As TmpltItem = Nothing
        For Each it As TmpltItem In m_List
            If it.showName = showName Then
                tmpItem = it
                Exit For
            End If
        Next

        If tmpItem Is Nothing Then
            CommHelper.MSGTT("无效项,请先到'底稿管理'中进行设置", MsgBoxStyle.OkOnly, "效率工具")
            Exit Sub
        End If

        If System.IO.File.Exists(tmpItem.fp) = False Then
            CommHelper.MSGTT("未找到此文件：" & tmpItem.fp, MsgBoxStyle.OkOnly, "效率工具")
            Exit Sub
        End If

        Dim bOpened As Boolean = False
        Dim wbxl As Microsoft.Office.Interop.Excel.Workbook = Nothing
        For Each x As Microsoft.Office.Interop.Excel.Workbook In GLB.xlApp.Workbooks
            If String.Equals(x.FullName, tmpItem.fp, StringComparison.OrdinalIgnoreCase) Then
                wbxl = x
                Exit For
            End If
        Next
        If wbxl Is Nothing Then
            wbxl = GLB.xlApp.Workbooks.Open(tmpItem.fp, False)
            bOpened = True
        End If

        If wbxl IsNot Nothing Then
            CType(wbxl, _Workbook).Activate()
        Else
            CommHelper.MSGTT("无法打开文件：" & tmpItem.fp & vbCrLf & vbCrLf & "  错误：" & Err().Description, MsgBoxStyle.OkOnly, "效率工具")
            Exit Sub
        End If

        Dim sheetxl = CType(wbxl.Worksheets(tmpItem.sheetName), Worksheet)
        Dim rng As Range = sheetxl.Range(tmpItem.addr)

        If rng IsNot Nothing Then
            CType(sheetxl, _Worksheet).Activate()
            rng.Select()
        End If
    End Sub

    ''' <summary>
    ''' Linear search for the first item with this name; it returns Nothing when there is no match.
    ''' It does not trigger loading, so it sees only what m_List already holds.
    ''' </summary>
    Public Function Template_GetTargetItem(ByVal showName As String) As TmpltItem
        For Each it As TmpltItem In m_List
            If it.showName = showName Then
                Return it
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Asks the ribbon to re-query the dm_Template control so the menu is rebuilt from the current
    ''' m_List.
    ''' </summary>
    Public Sub Template_RefreshUI()
        GLB.xlRibbonUI.InvalidateControl("dm_Template")
    End Sub

    ''' <summary>
    ''' Moves an item one place in m_List only; persisting the change is a separate call to
    ''' Template_SaveSetting. Moving down inserts a copy two slots ahead and then removes the
    ''' original. For example, [A,B,C] with A at 0 becomes [A,B,A,C] and then [B,A,C]. Down returns
    ''' True whenever the item exists, while up returns False at the top.
    ''' </summary>
    Public Function Template_ItemUpDown(ByVal showName As String, ByVal isDown As Boolean) As Boolean
        Dim tmpItem As TmpltItem = Template_GetTargetItem(showName)
        If tmpItem Is Nothing Then
            Return False
        End If

        Dim id As Integer = -1
        For i = 0 To m_List.Count - 1
            Dim tmp As TmpltItem = m_List(i)
            If tmp.showName = tmpItem.showName Then
                id = i
                Exit For
            End If
        Next

        If id = -1 Then
            Return False
        End If

        If isDown Then
            If id < m_List.Count - 1 Then
                m_List.Insert(id + 2, tmpItem)
                m_List.RemoveAt(id)
            End If
            Return True
        Else
            If id > 0 Then
                m_List.RemoveAt(id)
                m_List.Insert(id - 1, tmpItem)
                Return True
            Else
                Return False
            End If
        End If

    End Function

    ''' <summary>
    ''' Clears the list, then reads slots 1 to 30 in order, keeping only slots with a non-empty
    ''' showName. Empty or missing slots are skipped, so the list order follows slot numbers with no
    ''' gaps.
    ''' </summary>
    Public Sub Template_ReadSetting(ByRef vList As List(Of TmpltItem))
        On Error Resume Next
        vList.Clear()
        Dim i As Integer = 0
        For i = 1 To m_MaxCount
            Dim tmpItem As New TmpltItem()
            tmpItem.showName = RegistryHelper.GetValue(m_RegSectionName, "Template" & i, "showName", "")
            tmpItem.fp = RegistryHelper.GetValue(m_RegSectionName, "Template" & i, "fp", "")
            tmpItem.sheetName = RegistryHelper.GetValue(m_RegSectionName, "Template" & i, "sheetName", "")
            tmpItem.addr = RegistryHelper.GetValue(m_RegSectionName, "Template" & i, "addr", "")

            If tmpItem.showName.Length > 0 Then
                vList.Add(tmpItem)
            End If
        Next
    End Sub

    ''' <summary>
    ''' A list longer than 30 is ignored without any message. All 30 keys are deleted first, so
    ''' removed or moved items do not remain in higher slots. The list is then written to slots 1
    ''' through Count in list order.
    ''' </summary>
    Public Sub Template_SaveSetting(ByVal vList As List(Of TmpltItem))
        On Error Resume Next
        If vList.Count > m_MaxCount Then Exit Sub

        Dim i As Integer = 0
        For i = 1 To m_MaxCount
            RegistryHelper.DeleteKey(m_RegSectionName, "Template" & i)
        Next

        For i = 1 To vList.Count
            Dim tmpItem As TmpltItem = vList(i - 1)
            RegistryHelper.SetValue(m_RegSectionName, "Template" & i, "showName", tmpItem.showName)
            RegistryHelper.SetValue(m_RegSectionName, "Template" & i, "fp", tmpItem.fp)
            RegistryHelper.SetValue(m_RegSectionName, "Template" & i, "sheetName", tmpItem.sheetName)
            RegistryHelper.SetValue(m_RegSectionName, "Template" & i, "addr", tmpItem.addr)
        Next

    End Sub

End Module
