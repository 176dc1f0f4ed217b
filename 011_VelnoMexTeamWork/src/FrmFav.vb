' Provides a dialog that adds a favorite or edits an existing one. The caller fills the group
' combo and then calls Init with an item ID, or -1 for a new item. OK validates the fields and
' passes the path through FavManager.replaceEnvPath and replaceMailContent. It then either adds a
' new FavItem with a Fav_GenID ID to the live list or updates the original in place, saves with
' WriteFavSetting2, invalidates the ribbon group, and sets isOk before closing. The browse buttons
' fill the path box, and the add-category button puts a generated group name into the combo.
Imports company = VelnoMex.Constant.GLB
Imports VelnoMex.Constant

Imports VelnoMex.Utils 'Version 3.1+

Partial Public Class FrmFav

    ''' <summary>
    ''' Becomes True only after a successful save, so the caller can tell a save from a cancel.
    ''' </summary>
    Public isOk As Boolean = False
    ''' <summary>
    ''' -1 means a new item; any other value is the ID given to Init.
    ''' </summary>
    Private m_itemid As Integer = -1
    Private orgItem As FavManager.FavItem = Nothing

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Fill cmb_favData before calling this, so the stored group name can be selected. If the ID is
    ''' unknown, the fields stay empty and saving neither adds nor edits an item.
    ''' </summary>
    Sub Init(ByVal nItemID As Integer)
        Me.m_itemid = nItemID
        Me.orgItem = FavManager.Fav_GetTargetItem(nItemID)
        If orgItem IsNot Nothing Then
            ' Index 0 is taken as folder and 1 as anything else, so the combo's item order must
            ' match.
            cmb_type.SelectedIndex = If(orgItem.m_type = "文件夹", 0, 1)
            cmb_favData.SelectedItem = orgItem.m_group
            txt_name.Text = orgItem.m_name
            txt_path.Text = orgItem.m_path
        End If

    End Sub

    Private Sub btn_OK_Click(sender As Object, e As EventArgs) Handles btn_OK.Click
        Dim typ As String = Me.cmb_type.Text
        Dim favGroup As String = Me.cmb_favData.Text
        ' Title and path are trimmed before the checks; group and type are used as shown in their
        ' combos.
        Dim title As String = Me.txt_name.Text.Trim()
        Dim favPath As String = Me.txt_path.Text.Trim()

        'Version 3.1+: 允许使用环境变量
        'Version 4.1+: 支持``邮件插入
        favPath = FavManager.replaceEnvPath(favPath)
        favPath = FavManager.replaceMailContent(favPath)

        ' Each check stops at the first failure with a message and leaves the dialog open. Group
        ' names are checked only for emptiness and the 30-character limit, not the character rules
        ' applied to titles.
        If title = "" Then MsgBox("标题 不能为空") : Exit Sub
        If FavManager.Fav_IsVaildRibbonName(title) = False Then
            MsgBox("标题 不是一个有效的名称！" & vbNewLine & "只能是不超过30字符的汉字数字英文组合")
            Exit Sub
        End If

        If favGroup = "" Then MsgBox("分组 不能为空") : Exit Sub
        If favGroup.ToString.Length > 30 Then MsgBox("分组 不是一个有效的名称！") : Exit Sub

        If typ = "" Then MsgBox("类型 必须指定") : Exit Sub
        If favPath = "" Then MsgBox("路径 不能为空") : Exit Sub

        '生成或修改
        If Me.m_itemid = -1 Then
            Dim newItem As New FavManager.FavItem
            newItem.m_ID = FavManager.Fav_GenID()
            newItem.m_type = typ
            newItem.m_name = title
            newItem.m_group = favGroup
            newItem.m_path = favPath
            newItem.m_btnSize = "1"
            newItem.m_mso = "FileNew"
            FavManager.Fav_GetFavList.Add(newItem)
        ElseIf orgItem IsNot Nothing Then

            ' orgItem is the object held in FavManager's list, so changing its fields updates the
            ' list without reinserting.
            orgItem.m_group = favGroup
            orgItem.m_name = title
            orgItem.m_type = typ
            orgItem.m_path = favPath
        End If

        FavManager.WriteFavSetting2()
        ' Only g_Favorite is invalidated here, unlike Fav_RefreshUI, which also invalidates each
        ' menu and root button.
        company.xlRibbonUI.InvalidateControl("g_Favorite")
        isOk = True
        Me.Close()
    End Sub

    Private Sub btn_addCategory_Click(sender As Object, e As EventArgs) Handles btn_addCategory.Click
        Dim CatName As String = Fav_GetNewFavGroupName()
        If CatName = "" Then Exit Sub

        ' The new name is added to the combo and selected; FavManager's group list is not changed
        ' here.
        Me.cmb_favData.Items.Add(CatName)
        cmb_favData.SelectedIndex = Me.cmb_favData.Items.Count - 1
    End Sub


End Class

Partial Public Class FrmFav

    Friend Function frmFav_GetFavName(ByVal Idx As Integer) As String
        ' Combo index 0 stands for the root group and index n for group-list entry n-1; e.g. Idx 2
        ' gives Fav_GetGroupList()(1).
        If Idx = 0 Then
            Return FavManager.FAV_RootName
        Else
            Return FavManager.Fav_GetGroupList()(Idx - 1)
        End If

    End Function


    Friend Function frmFav_GetFolderPath() As String
        Dim filepath As String = ""
        Dim OpenFileDlg As New System.Windows.Forms.FolderBrowserDialog
        OpenFileDlg.ShowNewFolderButton = True
        Dim result As DialogResult = _
                 OpenFileDlg.ShowDialog()

        ' Cancel returns "", which the browse handlers treat as no change to the path.
        If result = Windows.Forms.DialogResult.OK Then
            filepath = OpenFileDlg.SelectedPath
            Return filepath
        End If

        Return ""

    End Function

    Friend Function frmFav_GetFavExcelFilePath() As String

        Dim addr As String = ""
        ' Activates the add-in's own workbook before showing Excel's built-in Open dialog; a False
        ' result from Show means cancel and returns "".
        company.xlApp.ThisWorkbook.Activate()
        Dim fileName As Object = company.xlApp.Dialogs(Microsoft.Office.Interop.Excel.XlBuiltInDialog.xlDialogOpen).Show()
        If fileName = False Then
            Return ""
        End If

        addr = fileName

        Return addr

    End Function


    '新的收藏分组的获取
    Private Function Fav_GetNewFavGroupName() As String
        ' The first candidate is "新分组1"; on a clash n is increased by one.
        Dim n As Integer = 1

        ' Tries up to 64 candidates and returns the first unused one; e.g. with 新分组1 and 新分组2
        ' taken it returns 新分组3. After 64 clashes it returns "", which btn_addCategory_Click
        ' treats as nothing to add. The outer While runs once because its body always returns.
        While (True)
            Dim susscidx As Integer = 0
            Dim susscName As String = ""

            While (susscidx < 64)
                susscidx = susscidx + 1
                susscName = "新分组" & n

                Dim isExist As Boolean = False
                For Each it In FavManager.Fav_GetGroupList()
                    If it = susscName Then
                        isExist = True
                        Exit For
                    End If
                Next

                If isExist = True Then
                    n = n + 1
                Else
                    '可用
                    Return susscName
                End If


            End While
            Return ""
        End While

        Return ""
    End Function

    Private Sub btn_OpenExcelFav_Click(sender As Object, e As EventArgs) Handles btn_OpenExcelFav.Click
        Dim p As String = frmFav_GetFavExcelFilePath()
        ' An empty result from a cancelled dialog leaves the current path unchanged.
        If p.Length > 0 Then Me.txt_path.Text = p

    End Sub

    Private Sub btn_OpenFolder_Click(sender As Object, e As EventArgs) Handles btn_OpenFolder.Click
        Dim p As String = frmFav_GetFolderPath()
        If p.Length > 0 Then Me.txt_path.Text = p
    End Sub
End Class
