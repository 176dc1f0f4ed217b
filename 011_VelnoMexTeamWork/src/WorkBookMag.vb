' Runs the cloud-file task pane in Excel: three list views share one panel, and only one is
' visible at a time. A list item whose ImageKey is "excel(out).png" counts as a shared file. Its
' server key comes either from its local path relative to OSSControl.LocalDirectory or from JSON
' kept in its Tag. Cancelling sharing clears the local record and then deletes all collected keys
' on the server in one batch. CloundFileMag holds the pane and the TeamworkConfig in shared
' fields, builds the pane only after InitTeamworkConfig succeeds, and lets its save and open hooks
' act only while the pane is visible.
Imports VelnoMex.Component
Imports VelnoMex.Utils
Imports System.IO
Imports Microsoft.Office.Tools
Imports Microsoft.Office.Interop
Imports VelnoMex.Constant
Imports Newtonsoft.Json

Partial Public Class CloudFilePane
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents 另存为ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 分享ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 打开ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 查看历史版本ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents lvSharedFolder As System.Windows.Forms.ListView
    Private WithEvents lvRecvFolder As System.Windows.Forms.ListView
    Friend WithEvents 打开ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 删除ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 重命名ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 另存为ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnSharedFolder As Button
    Friend WithEvents btnCloudFolder As Button
    Friend WithEvents 共享编辑ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents 查看ToolStripMenuItem2 As ToolStripMenuItem
    Friend WithEvents 共享信息ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents 取消共享3ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents 取消共享ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents 取消共享ToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents 导入文件ToolStripMenuItem As ToolStripMenuItem

    ''' <summary>
    ''' Folder name under the user's directory whose files, counted recursively, are capped at 10
    ''' when importing.
    ''' </summary>
    Public Const firstItem As String = "云端文件夹"
    ''' <summary>
    ''' Image key that marks a list item as shared; the handlers below compare against the same
    ''' literal.
    ''' </summary>
    Private Const sharedOutImageKey As String = "excel(out).png"
#Region "功能大类列表"
    ''' <summary>
    ''' Hides all three list views first and then shows the one passed in, so exactly one stays
    ''' visible.
    ''' </summary>
    Public Sub ListViewShow(ByRef _listview As ListView)
        On Error Resume Next
        lvCloundFolder.Visible = False
        lvRecvFolder.Visible = False
        lvSharedFolder.Visible = False
        _listview.Visible = True
    End Sub
#End Region
#Region "我的云端"
    ''' <summary>
    ''' Path relative to OSSControl.LocalDirectory; it is joined to that root each time the cloud
    ''' folder button is clicked.
    ''' </summary>
    Dim lvCloundFolder_LastPath As String

    Private Sub BtnCloudFolder_Click(sender As Object, e As EventArgs) Handles btnCloudFolder.Click
        ListViewShow(lvCloundFolder)
        ListUpdateCloudFolder(Path.Combine(OSSControl.LocalDirectory, lvCloundFolder_LastPath), False)
        LeftButtonBackColor(btnCloudFolder)
    End Sub
    Private Sub 共享编辑ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 共享编辑ToolStripMenuItem.Click
        SharedEdit(lvCloundFolder)
    End Sub
    ''' <summary>
    ''' 共享编辑
    ''' </summary>
    Private Sub SharedEdit(ByRef _listview As ListView)
        ' An empty selection or a hidden list both end here with a message box, before
        ' SelectedItems(0) is read.
        If _listview.SelectedItems.Count = 0 Or _listview.Visible = False Then
            CommHelper.MSGTT("未选择文件", vbOKOnly, "办公助手")
            Return
        End If
        Dim lvItem As ListViewItem
        lvItem = _listview.SelectedItems(0)
        Dim opened As Boolean = False
        ' Compares each open workbook's full path with the item's Name, which holds the local full
        ' path, so Open runs only for a file not already open.
        For Each wb As Excel.Workbook In GLB.xlApp.Workbooks
            If wb.FullName = lvItem.Name Then
                opened = True
                Exit For
            End If
        Next
        If opened = False Then
            Open(_listview)
        End If
        Dim pwd As String = ServerHelp.GetFilePwd(lvItem.Name.Substring(OSSControl.LocalDirectory.Length + 1).Replace("\", "/"))
        Dim wb1 As Excel.Workbook = GLB.xlApp.Workbooks.Open(lvItem.Name, Password:=pwd)
        ' A callback that, when the edit form invokes it, switches this item's icon to the shared
        ' marker.
        Dim setImage As New SetLitImage(Sub() lvItem.ImageKey = sharedOutImageKey)
        Dim frm As New FileSharedEdit_New(wb1, setImage)
        frm.Show()
    End Sub

#End Region
#Region "共享编辑文件夹"

    Public Sub BtnSharedFolder_Click(sender As Object, e As EventArgs) Handles btnSharedFolder.Click
        On Error Resume Next
        ListViewShow(lvSharedFolder)
        ' Reloads the shared-edit list every time its button is clicked, so it never shows stale
        ' entries.
        ListUpdate_EnterCoopFolder(lvSharedFolder)
        LeftButtonBackColor(btnSharedFolder)
    End Sub
    Private Sub 大图标ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 大图标ToolStripMenuItem.Click
        On Error Resume Next
        lvSharedFolder.View = View.LargeIcon
    End Sub

    Private Sub 详细信息ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 详细信息ToolStripMenuItem.Click
        On Error Resume Next
        lvSharedFolder.View = View.Details

    End Sub
    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        On Error Resume Next
        ' Reloads the listing for the folder currently shown.
        ListUpdate(LocalRealCurrentPath())
    End Sub
#End Region
#Region "共享文件信息"
    Private Sub 共享信息ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 共享信息ToolStripMenuItem.Click
        On Error Resume Next
        If lvSharedFolder.SelectedItems.Count = 0 Then Return
        Dim it As ListViewItem = lvSharedFolder.SelectedItems(0)
        ' A shared item's Tag is a JSON string with "fileName" and "filePwd", used to open the
        ' workbook and show the edit form for it.
        If it.ImageKey = "excel(out).png" Then
            Dim jsonerobj As Newtonsoft.Json.Linq.JObject
            jsonerobj = JsonConvert.DeserializeObject(it.Tag)
            Dim ew_ As Excel.Workbook = OpenFile(it.Name, jsonerobj.Item("fileName").ToString(), jsonerobj.Item("filePwd").ToString())
            Dim fm As New FileSharedEdit_New(ew_, Nothing)
            fm.Show()
        Else
            ' Any other item's Tag JSON goes whole to SharedMsg_Form.
            Dim jsonerobj As Newtonsoft.Json.Linq.JObject
            jsonerobj = JsonConvert.DeserializeObject(it.Tag)
            Dim sharedMsgForm As New SharedMsg_Form(jsonerobj)
            sharedMsgForm.Show()
        End If
    End Sub
#End Region
#Region "取消共享文件"

    Private Sub 取消共享3ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 取消共享3ToolStripMenuItem.Click
        On Error Resume Next
        If lvSharedFolder.SelectedItems.Count = 0 Then Return
        ' Keys are gathered first and deleted on the server in one call after the loop.
        Dim delkeys As New List(Of String)
        For Each lvitem As ListViewItem In lvSharedFolder.SelectedItems
            If lvitem.ImageKey = "excel(out).png" Then
                Dim jsonerobj As Newtonsoft.Json.Linq.JObject
                jsonerobj = JsonConvert.DeserializeObject(lvitem.Tag)
                ' In this list the server key comes from the Tag JSON, not from the item's path.
                delkeys.Add(jsonerobj.Item("fileName").ToString())
                TeamworkCommon.SharedEditFileListDel(lvitem.Name)
                TeamworkCommon.SharedEditFileListDel(lvitem.Name)
                ' The item leaves the list at once; nothing reloads this list afterwards.
                lvitem.Remove()
            End If
        Next
        ' Runs even when no selected item was shared; the list is then empty.
        ServerHelp.DeleteObjects(delkeys)
    End Sub
    Private Sub 取消共享ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 取消共享ToolStripMenuItem.Click
        On Error Resume Next
        If lvCloundFolder.SelectedItems.Count = 0 Then Return
        Dim delkeys As New List(Of String)
        For i As Integer = 0 To lvCloundFolder.SelectedItems.Count - 1
            Dim itm As ListViewItem = lvCloundFolder.SelectedItems(i)
            If itm.ImageKey = "excel(out).png" Then '共享文件
                ' Key built from the local path as in SharedEdit; only items with the shared icon
                ' count.
                delkeys.Add(itm.Name.Substring(OSSControl.LocalDirectory.Length + 1).Replace("\", "/"))

                TeamworkCommon.SharedEditFileListDel(itm.Name)
            End If
        Next
        ServerHelp.DeleteObjects(delkeys)
        ' Reloads the listing so the changed icons show after the server deletion.
        ListUpdate(LocalRealCurrentPath())

    End Sub
    Private Sub 取消共享ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles 取消共享ToolStripMenuItem1.Click
        On Error Resume Next
        If lvRecvFolder.SelectedItems.Count = 0 Then Return
        Dim delkeys As New List(Of String)
        For i As Integer = 0 To lvRecvFolder.SelectedItems.Count - 1
            Dim itm As ListViewItem = lvRecvFolder.SelectedItems(i)
            If itm.ImageKey = "excel(out).png" Then
                ' Same path-to-key rule as the cloud folder version.
                delkeys.Add(itm.Name.Substring(OSSControl.LocalDirectory.Length + 1).Replace("\", "/"))
                TeamworkCommon.SharedEditFileListDel(itm.Name)
            End If
        Next
        ServerHelp.DeleteObjects(delkeys)
        ListUpdate(LocalRealCurrentPath())
    End Sub
#End Region

    Private Sub 导入文件ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 导入文件ToolStripMenuItem.Click
        On Error Resume Next
        Dim openfiledialog1 As OpenFileDialog
        openfiledialog1 = New OpenFileDialog()
        openfiledialog1.Multiselect = True '允许选择多个文件
        openfiledialog1.Title = "请选择导入文件"
        openfiledialog1.Filter = "Excel文件(*.xlsx)|*.xlsx|所有文件(*.*)|*.*"
        If openfiledialog1.ShowDialog() <> DialogResult.OK Then Return
        Dim files() As String = openfiledialog1.FileNames()
        Dim count As Integer = Directory.GetFiles(Path.Combine(OSSControl.LocalDirectory, ServerHelp.GetuserName(), firstItem), "*", SearchOption.AllDirectories).Length
        If count + files.Length > 10 Then
            CommHelper.MSGTT("无法导入该数量的文件，因为云端文件数会超过最大限制" & 10 & "个", vbOKOnly, "办公助手")

            Return
        End If

        For i As Integer = 0 To files.Length - 1
            Dim filename_ As String = Path.GetFileName(files(i))
            ' Copies go into the folder currently shown, not always the top of the cloud folder.
            Dim targetfilename_ As String = Path.Combine(LocalRealCurrentPath(), filename_)
            ' The name from FileHelper.GenNearlyFullFileName is used as the target; the copy that
            ' follows overwrites any file already at that name.
            targetfilename_ = FileHelper.GenNearlyFullFileName(targetfilename_)
            System.IO.File.Copy(files(i), targetfilename_, True)
        Next
        ' Pushes the local directory to the cloud after all copies, then reloads the view.
        OSSControl.LocalDirectoryUpdateToCloud()
        ListUpdate(LocalRealCurrentPath())

    End Sub
    ''' <summary>
    ''' Turns every item back on so the Opened handler only has to switch some off.
    ''' </summary>
    Private Sub contextMenuStrip1_ItemsEnable()
        新建ToolStripMenuItem.Enabled = True
        打开ToolStripMenuItem1.Enabled = True
        删除ToolStripMenuItem2.Enabled = True
        ToolStripMenuItemRename.Enabled = True
        导入文件ToolStripMenuItem.Enabled = True
        另存为ToolStripMenuItem.Enabled = True
        分享ToolStripMenuItem.Enabled = True
        共享编辑ToolStripMenuItem.Enabled = True
        取消共享ToolStripMenuItem.Enabled = True
        属性ToolStripMenuItem.Enabled = True
        查看历史版本ToolStripMenuItem.Enabled = True
        查看ToolStripMenuItem1.Enabled = True
    End Sub
    Private Sub contextMenuStrip1_Opened(sender As Object, e As EventArgs) Handles contextMenuStrip1.Opened
        On Error Resume Next
        Me.contextMenuStrip1_ItemsEnable()
        ' With nothing selected, only 新建, 导入文件 and 查看ToolStripMenuItem1 remain enabled.
        If lvCloundFolder.SelectedItems.Count = 0 Then
            打开ToolStripMenuItem1.Enabled = False
            删除ToolStripMenuItem2.Enabled = False
            ToolStripMenuItemRename.Enabled = False
            另存为ToolStripMenuItem.Enabled = False
            分享ToolStripMenuItem.Enabled = False
            共享编辑ToolStripMenuItem.Enabled = False
            取消共享ToolStripMenuItem.Enabled = False
            属性ToolStripMenuItem.Enabled = False
            查看历史版本ToolStripMenuItem.Enabled = False
        ElseIf lvCloundFolder.SelectedItems.Count > 1 Then
            ' With several selected, 取消共享 stays on only if at least one of them carries the shared
            ' icon.
            ToolStripMenuItemRename.Enabled = False
            共享编辑ToolStripMenuItem.Enabled = False
            取消共享ToolStripMenuItem.Enabled = False
            For Each itm As ListViewItem In lvCloundFolder.SelectedItems
                If itm.ImageKey = "excel(out).png" Then
                    取消共享ToolStripMenuItem.Enabled = True
                    Exit For
                End If
            Next
            属性ToolStripMenuItem.Enabled = False
            查看历史版本ToolStripMenuItem.Enabled = False
        Else
            ' With one item selected, 取消共享 depends only on whether that item is shared.
            If lvCloundFolder.SelectedItems(0).ImageKey = "excel(out).png" Then
                取消共享ToolStripMenuItem.Enabled = True
            Else
                取消共享ToolStripMenuItem.Enabled = False
            End If


        End If
    End Sub
    Private Sub ContextMenuStrip2_ItemsEnable()
        打开ToolStripMenuItem3.Enabled = True
        删除ToolStripMenuItem.Enabled = True
        重命名ToolStripMenuItem.Enabled = True
        另存为ToolStripMenuItem1.Enabled = True
        ToolStripMenuItem6.Enabled = True
        ToolStripMenuItem7.Enabled = True
        取消共享ToolStripMenuItem1.Enabled = True
        ToolStripMenuItem8.Enabled = True


    End Sub
    Private Sub ContextMenuStrip2_Opened(sender As Object, e As EventArgs) Handles ContextMenuStrip2.Opened
        On Error Resume Next
        Me.ContextMenuStrip2_ItemsEnable()
        ' With nothing selected, all eight items of this menu are disabled.
        If lvRecvFolder.SelectedItems.Count = 0 Then
            打开ToolStripMenuItem3.Enabled = False
            删除ToolStripMenuItem.Enabled = False
            重命名ToolStripMenuItem.Enabled = False
            另存为ToolStripMenuItem1.Enabled = False
            ToolStripMenuItem6.Enabled = False
            ToolStripMenuItem7.Enabled = False
            取消共享ToolStripMenuItem1.Enabled = False
            ToolStripMenuItem8.Enabled = False
        ElseIf lvRecvFolder.SelectedItems.Count > 1 Then
            重命名ToolStripMenuItem.Enabled = False
            ToolStripMenuItem7.Enabled = False
            取消共享ToolStripMenuItem1.Enabled = False
            For Each itm As ListViewItem In lvRecvFolder.SelectedItems
                If itm.ImageKey = "excel(out).png" Then
                    取消共享ToolStripMenuItem1.Enabled = True
                    Exit For
                End If
            Next
            ToolStripMenuItem8.Enabled = False
        ElseIf lvRecvFolder.SelectedItems.Count = 1 Then
            If lvRecvFolder.SelectedItems(0).ImageKey = "excel(out).png" Then
                ' With one item selected, ToolStripMenuItem7 is offered only for a non-shared file
                ' and 取消共享 only for a shared one, never both.
                ToolStripMenuItem7.Enabled = False
                取消共享ToolStripMenuItem1.Enabled = True
            Else
                ToolStripMenuItem7.Enabled = True
                取消共享ToolStripMenuItem1.Enabled = False
            End If

        End If
    End Sub
    Private Sub ContextMenuStrip3_ItemsEnable()
        打开ToolStripMenuItem2.Enabled = True
        共享信息ToolStripMenuItem.Enabled = True
        取消共享3ToolStripMenuItem.Enabled = True
        查看ToolStripMenuItem2.Enabled = True
    End Sub
    Private Sub ContextMenuStrip3_Opened(sender As Object, e As EventArgs) Handles ContextMenuStrip3.Opened
        On Error Resume Next
        Me.ContextMenuStrip3_ItemsEnable()
        ' 查看ToolStripMenuItem2 is never disabled here, so view switching works even with no
        ' selection.
        If lvSharedFolder.SelectedItems.Count = 0 Then
            打开ToolStripMenuItem2.Enabled = False
            共享信息ToolStripMenuItem.Enabled = False
            取消共享3ToolStripMenuItem.Enabled = False
        ElseIf lvSharedFolder.SelectedItems.Count > 1 Then
            打开ToolStripMenuItem2.Enabled = False
            共享信息ToolStripMenuItem.Enabled = False
            取消共享3ToolStripMenuItem.Enabled = False
            ' With several selected, only cancelling sharing can stay on, and only if any item is
            ' shared.
            For Each itm As ListViewItem In lvSharedFolder.SelectedItems
                If itm.ImageKey = "excel(out).png" Then
                    取消共享3ToolStripMenuItem.Enabled = True
                    Exit For
                End If
            Next
        ElseIf lvSharedFolder.SelectedItems.Count = 1 Then
            ' With one item selected, open and info stay on; cancelling is dropped only for a
            ' non-shared item.
            If lvSharedFolder.SelectedItems(0).ImageKey <> "excel(out).png" Then
                取消共享3ToolStripMenuItem.Enabled = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' Pairs a display text with any payload; ToString returns Text, so list controls that display
    ''' items through ToString show Text.
    ''' </summary>
    Class MyItem
        Public Property Text As String
        Public Property Tag As Object
        Public Sub New(text As String, tag As Object)
            Me.Text = text
            Me.Tag = tag
        End Sub

        Public Overrides Function ToString() As String
            Return Me.Text
        End Function
    End Class

    ''' <summary>
    ''' Parameterless callback type; SharedEdit passes one that sets the item's shared icon.
    ''' </summary>
    Public Delegate Sub SetLitImage()

End Class
''' <summary>
''' Owns the single task pane and the TeamworkConfig for the whole add-in through shared members.
''' </summary>
Public Class CloundFileMag
    ''' <summary>
    ''' Status bar visibility saved by SaveStateBar and restored by RecoverStateBar, so the two must
    ''' be called in that order.
    ''' </summary>
    Public Shared IsDisplayStatusBarLast As Boolean
    Private Shared m_Pane As CustomTaskPane = Nothing
    ''' <summary>
    ''' Stays False until BtnClick first runs, and IsRunning reports False until then.
    ''' </summary>
    Private Shared bClickedOnce As Boolean = False
    Private Shared m_bEvent As Boolean = False
    Public Shared TeamworkConfig As TeamworkConfigs = New TeamworkConfigs
    Private Shared IsInitConfig As Boolean = False
    ''' <summary>
    ''' 获取pane的状态，来判断菜单的state，并自动显示窗体
    ''' </summary>
    ''' <returns></returns>
    Public Shared Function IsRunning() As Boolean
        ' Before the first ribbon click, IsRunning is False even if m_Pane exists; after it, the
        ' result follows the pane's Visible flag.
        If bClickedOnce = False Then Return False
        If m_Pane IsNot Nothing Then
            Return m_Pane.Visible
        End If
        Return False
    End Function
    Public Shared Function GetPane() As CustomTaskPane
        Return m_Pane
    End Function
    Public Shared Function RetPressed() As Boolean

        Return IsRunning()
    End Function
    Public Shared Function BtnClick(ByVal pressed As Boolean)
        On Error Resume Next
        ' Set before showing so IsRunning can report the pane's state from then on.
        bClickedOnce = True

        Pane_Show2007(pressed)

    End Function
    Private Shared Sub Pane_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' Invalidating the ribbon control makes Excel query its state again, so the toggle button
        ' follows the pane when the user closes it.
        GLB.xlRibbonUI.InvalidateControl("btn_CloudMag")
    End Sub
    Private Shared Function Pane_Show2007(bRuning As Boolean)
        On Error Resume Next
        If bRuning Then
            If m_Pane Is Nothing Then
                '不操作
            Else
                ' Any old pane is disposed, so each press builds a fresh CloudFilePane.
                m_Pane.Dispose()
                m_Pane = Nothing
            End If
            Dim getConfigFail As Boolean = False
            InitTeamworkConfig(getConfigFail)
            If getConfigFail Then
                ' On config failure this returns before a pane is built and before
                ' StartExcelEvent, so the hooks stay off.
                Return Nothing
            End If
            Dim PSJC As New CloudFilePane
            m_Pane = CustomPanesMag.AddPane(PSJC, "个人文件库", GLB.xlApp.ActiveWindow)
            m_Pane.DockPosition = CTP_Position.dp_top
            ' Handler attached before Visible is set, so the ribbon is refreshed on this first
            ' show too.
            AddHandler m_Pane.VisibleChanged, AddressOf Pane_VisibleChanged
            m_Pane.Visible = True
            m_Pane.Width = 540
        Else
            If m_Pane Is Nothing Then
            Else
                ' Hiding keeps the pane object; only a new press disposes and rebuilds it.
                m_Pane.Visible = False
            End If
        End If
        If bRuning Then
            StartExcelEvent()
        Else
            StopExcelEvent()
        End If

    End Function
    Public Shared Sub HidePanel()
        On Error Resume Next
        If m_Pane Is Nothing Then
        Else
            m_Pane.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' 保存时状态栏显示
    ''' </summary>
    Public Shared Sub SaveStateBar()
        ' Saves the current visibility before forcing the bar on, so RecoverStateBar can restore
        ' it.
        IsDisplayStatusBarLast = GLB.xlApp.DisplayStatusBar
        GLB.xlApp.DisplayStatusBar = True
        GLB.xlApp.StatusBar = "云端文件保存中..."
    End Sub
    ''' <summary>
    ''' 恢复保存状态栏
    ''' </summary>
    Public Shared Sub RecoverStateBar()
        ' Setting StatusBar to False hands the status bar text back to Excel.
        GLB.xlApp.StatusBar = False
        GLB.xlApp.DisplayStatusBar = IsDisplayStatusBarLast
    End Sub
    ''' <summary>
    ''' 保存的时候，并不更新数据到服务器哦，只更新本地存储，保存更新到服务器，是在save事件中
    ''' </summary>
    ''' <param name="Wb"></param>
    ''' <param name="SaveAsUI"></param>
    ''' <param name="Cancel"></param>
    Private Shared Sub Workbook_BeforeSave(ByVal Wb As Excel.Workbook, ByVal SaveAsUI As Boolean, ByRef Cancel As Boolean)


        If Not IsRunning() Then Return
        Try
            ' Only the first window caption of the workbook being saved is checked.
            Dim fullname_ As String = Wb.Windows.Item(1).Caption
            Dim shownmae_ = Path.GetFileNameWithoutExtension(fullname_)
            ' The file name without extension must start with the four characters "[云端]"; only
            ' then is the save passed to TeamworkCommon. Errors are logged, not rethrown, so the
            ' save goes on.
            If Left(shownmae_, 4).Equals("[云端]") Then
                TeamworkCommon.TeamworkFileBeforeSaveEvent(Wb, SaveAsUI, Cancel)
            End If
        Catch ex As Exception
            Log.Err(ex.StackTrace & vbCrLf & ex.Message)
        End Try

    End Sub
    Private Shared Sub Workbook_Open(ByVal Wb As Excel.Workbook)
        ' Opens are routed to TeamworkCommon only while the pane is visible.
        If Not IsRunning() Then Return
        TeamworkCommon.TeamworkFileOpenEvent(Wb)
    End Sub

    Public Shared Sub InitTeamworkConfig(ByRef getConfigFail As Boolean, Optional forceInit As Boolean = False)
        On Error Resume Next
        ' forceInit clears the cached flag, so the server is asked again.
        If forceInit = True Then
            IsInitConfig = False
        End If
        If IsInitConfig = True Then
            Return
        End If

        Dim userConfig_str As String = ServerHelp.GetUserConfig()
        ' The literal "False" from the server marks a failed fetch. The caller sees getConfigFail
        ' and shows no pane.
        If userConfig_str = "False" Then
            getConfigFail = True
        ElseIf userConfig_str Is String.Empty Then
            ' An empty reply leaves IsInitConfig False, so the next call asks the server again.
            Return
        Else
            Dim userConfig_ As TeamworkConfigs = JsonConvert.DeserializeObject(Of TeamworkConfigs)(userConfig_str)
            ' Copies into the existing shared instance instead of replacing it, so code holding
            ' TeamworkConfig sees the new values.
            TeamworkConfig.copy(userConfig_)
            IsInitConfig = True
        End If


    End Sub

End Class
Public Class TeamworkConfigs
    ''' <summary>
    ''' Default is 10 * 60 * 1000 = 600000; the server config overwrites it through copy.
    ''' </summary>
    Public UpdateTimeIntervel As Double = 10 * 60 * 1000
    Public UpdateShowWaitForm As Boolean = False
    Public PasswordSaveSharedFile As Boolean = False
    Public Sub New()

    End Sub
    ''' <summary>
    ''' Copies all three fields from template into this instance, in place.
    ''' </summary>
    Public Sub copy(template As TeamworkConfigs)
        On Error Resume Next
        UpdateTimeIntervel = template.UpdateTimeIntervel
        UpdateShowWaitForm = template.UpdateShowWaitForm
        PasswordSaveSharedFile = template.PasswordSaveSharedFile
    End Sub
End Class
