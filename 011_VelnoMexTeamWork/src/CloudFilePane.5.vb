' Provides an Excel task-pane browser for a local mirror of a cloud folder, whose toolbar and menu
' handlers hand off to routines that close or export the listed files, toggle filtered views, show
' stored object versions and start shared editing. Each list item keeps its full local path in
' Name, and cloud keys come from stripping the local root plus one separator from that path.
' CloundFileMag holds the pane's shared state and forwards workbook save and open events to the
' team-work handlers only while IsRunning reports True. TeamworkConfigs holds configuration
' defaults.
Imports System.IO
Imports VelnoMex.Component
Imports VelnoMex.Constant
Imports VelnoMex.TeamWork.ServerHelp
Imports VelnoMex.Utils
Imports Microsoft.Office.Interop

Partial Public Class CloudFilePane
    Inherits UserControl


    ''' <summary>
    ''' Filters listed paths to existing Excel data files, matches them against open workbooks by
    ''' full path, asks before closing ten or more, then closes the matches.
    ''' </summary>
    Private Sub CloseExcelFiles()

        ' An empty list exits before the wait form appears, so there is nothing to close.
        If Not lvCloundFolder.Items.Count > 0 Then Exit Sub

        Waiter.ShowMsg("Excel文件关闭中...", "", False, 0L, False, False)
        Dim fileName As String
        Dim excelFiles As New List(Of String)
        For Each item As ListViewItem In lvCloundFolder.Items
            fileName = item.Name
            ' A failure on one item is logged and shown, but the loop goes on with the remaining
            ' items.
            Try
                If File.Exists(fileName) Then
                    If isExcelDataFile(fileName) Then excelFiles.Add(fileName)
                End If
            Catch ex As Exception
                Log.Err(ex.Message)
                MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        Next

        Dim wbList As New List(Of String)
        Try
            For Each e As String In excelFiles
                For Each wb As Excel.Workbook In xlApp.Workbooks
                    ' Matching is plain string equality on the whole path, so only a workbook
                    ' opened from exactly the item's path counts.
                    If e = wb.FullName Then
                        wbList.Add(e)
                        Exit For
                    End If
                Next
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        ' The wait form is closed by hand on each early exit, because the Finally block below
        ' covers only the closing loop.
        If wbList.Count = 0 Then
            Waiter.CloseForm()
            CommHelper.MSGTT("没有发现可关闭的Excel文件", MsgBoxStyle.OkOnly, "数据工坊")
            Exit Sub
        End If
        ' The threshold is inclusive: nine matches close without asking, ten or more need a Yes.
        If wbList.Count >= 10 Then If CommHelper.MSGTT("需要关闭的Excel文件数量超过10个，确定全部关闭?", MsgBoxStyle.YesNo, "数据工坊") = vbNo Then Waiter.CloseForm() : Exit Sub

        Try
            ' Walks backwards because each Close removes a workbook from the collection and shifts
            ' later indexes; a forward loop would skip entries.
            For i = xlApp.Workbooks.Count To 1 Step -1
                Dim wb As Excel.Workbook = xlApp.Workbooks.Item(i)
                If wbList.Contains(wb.FullName) Then wb.Close()
            Next
        Finally
            Waiter.CloseForm()
        End Try
    End Sub

    ''' <summary>
    ''' Writes the bare file names of the listed files that exist as a single column, starting at a
    ''' cell the user picks.
    ''' </summary>
    Private Sub ExportFileList()

        If Not lvCloundFolder.Items.Count > 0 Then Exit Sub
        Dim fileName As String
        Dim excelFiles As New List(Of String)
        Dim UpdateAry(,) As Object
        For Each item As ListViewItem In lvCloundFolder.Items
            fileName = item.Name
            Try
                If File.Exists(fileName) Then excelFiles.Add(fileName)
            Catch ex As Exception
                Log.Err(ex.Message)
                MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        Next

        ' The array has one row per existing file and one column; with three files it is 3×1, and
        ' UBound(…,1)+1 below gives 3 rows.
        ReDim UpdateAry(excelFiles.Count - 1, 0)
        For i = 0 To excelFiles.Count - 1
            UpdateAry(i, 0) = Path.GetFileName(excelFiles(i))
        Next

        Dim rRange As Excel.Range
        ' Type 8 makes Excel's InputBox return a Range; on cancel it returns False, so TryCast
        ' gives Nothing and the routine exits before showing the wait form.
        Dim inputResult As Object = xlApp.InputBox("选择存放结果的位置(可只选一个单元格)", "存放结果", Type:=8)
        rRange = TryCast(inputResult, Excel.Range)
        If rRange Is Nothing Then Exit Sub

        Waiter.ShowMsg("导出中...", "", False, 0L, False, False)

        ' Only the top-left cell of the selection is kept as the anchor, so the written block's
        ' size comes from the array, not from the selection.
        rRange = rRange.Cells(1, 1)
        Try
            UnUseExcelHelper.WriteRange(rRange, UpdateAry, UBound(UpdateAry, 1) + 1, 1)
        Catch ex As Exception
            Log.Err(ex.Message)
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


        Waiter.CloseForm()
    End Sub

    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs)
        GetIntoCurrentDir()
    End Sub


    Private Sub ToolStripButtonOpen_Click(sender As Object, e As EventArgs)
        OpenExcelFiles()
    End Sub

    Private Sub ToolStripButtonClose_Click(sender As Object, e As EventArgs)
        CloseExcelFiles()
    End Sub

    Private Sub ToolStripButtonExport_Click(sender As Object, e As EventArgs)
        ExportFileList()
    End Sub

    ''' <summary>
    ''' The button text doubles as the state flag: "显示" applies a filter (recursive when
    ''' ToolStripMenuItem4 is checked) and switches to "停止", while "停止" reloads the plain current
    ''' directory and switches back.
    ''' </summary>
    Private Sub tsMenu_ButtonClick(sender As Object, e As EventArgs)
        If Not ToolStripMenuItem4.Checked Then

            If tsMenu.Text = "显示" Then
                listupdate_Filter(Nothing)
                tsMenu.Text = "停止"
            Else
                ListUpdate(Path.Combine(OSSControl.LocalDirectory, currentPath))
                tsMenu.Text = "显示"
            End If
        Else
            If tsMenu.Text = "显示" Then
                listupdate_FilterRecursive()
                tsMenu.Text = "停止"
            Else
                ListUpdate(Path.Combine(OSSControl.LocalDirectory, currentPath))
                tsMenu.Text = "显示"
            End If
        End If
    End Sub

    Private Sub ToolStripButton5_Click(sender As Object, e As EventArgs)
        CRefreash()
    End Sub

    Private Sub 刷新ToolStripMenuItem_Click(sender As Object, e As EventArgs)
        CRefreash()
    End Sub

    Private Sub 打开ToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Open()
    End Sub

    Private Sub 地址栏ToolStripMenuItem_Click(sender As Object, e As EventArgs)
        toolStrip2.Visible = Not toolStrip2.Visible
    End Sub

    Private Sub 状态栏ToolStripMenuItem_Click(sender As Object, e As EventArgs)
        statusStrip1.Visible = Not statusStrip1.Visible
    End Sub

    ''' <summary>
    ''' Each click creates and shows a new non-modal settings form.
    ''' </summary>
    Private Sub 设置中心ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 设置中心ToolStripMenuItem.Click
        Dim f As New SettingCenterForm
        f.Show()
    End Sub

    ''' <summary>
    ''' Returns True on no selection, a missing file or success, and False only when fetching the
    ''' version list throws.
    ''' </summary>
    Private Function SeekObjectVersions(ByRef _listview As ListView) As Boolean
        Dim fn As String

        If _listview.SelectedItems.Count = 0 Then Return True

        fn = _listview.SelectedItems.Item(0).Name
        If Not File.Exists(fn) Then
            CommHelper.MSGTT("文件不存在", MsgBoxStyle.OkOnly, "数据工坊")
            Return True
        End If

        ' The key is the path minus the local root and one separator; with root C:\cloud and
        ' C:\cloud\a\b.xlsx it is a\b.xlsx. The path must lie under the root, or Substring gives a
        ' wrong key or throws.
        Dim key = fn.Substring(OSSControl.LocalDirectory.Length + 1)
        Dim v As IEnumerable(Of Aliyun.OSS.ObjectVersionSummary)
        Try
            v = OSSControl.GetObjectVersionList(key)
        Catch ex As Exception
            CommHelper.MSGTT("获取版本文件失败，" + ex.Message, MsgBoxStyle.OkOnly, "数据工坊")
            Return False
        End Try

        Dim frm As New ObjectVersions_Form(v)
        frm.Show()

        Return True
    End Function

    Private Sub ToolStripMenuItem8_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem8.Click
        SeekObjectVersions(lvRecvFolder)
    End Sub

    ''' <summary>
    ''' Swaps in the receive-folder list, reloads it and highlights its left-hand button.
    ''' </summary>
    Public Sub BtnRecvFolder_Click(sender As Object, e As EventArgs) Handles btnRecvFolder.Click
        ListViewShow(lvRecvFolder)
        ListUpdate_EnterReceiver(Nothing)
        LeftButtonBackColor(btnRecvFolder)
    End Sub

    Private Sub BtnCloudFolder_Click(sender As Object, e As EventArgs) Handles btnCloudFolder.Click
        ListViewShow(lvCloundFolder)
        ' The cloud list reopens at the last path visited in it, resolved under the local root.
        ListUpdateCloudFolder(Path.Combine(OSSControl.LocalDirectory, lvCloundFolder_LastPath), False)
        LeftButtonBackColor(btnCloudFolder)
    End Sub

    Private Sub 共享编辑ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 共享编辑ToolStripMenuItem.Click
        SharedEdit(lvCloundFolder)
    End Sub

    Public Delegate Sub SetLitImage()

    ''' <summary>
    ''' Opens the selected file in Excel if it is not already open, fetches its password by cloud
    ''' key and hands the workbook to the shared-edit form.
    ''' </summary>
    Private Sub SharedEdit(ByRef _listview As ListView)

        ' Refuses when nothing is selected or when the given list is hidden.
        If _listview.SelectedItems.Count = 0 Or Not _listview.Visible Then
            CommHelper.MSGTT("未选择文件", MsgBoxStyle.OkOnly, "数据工坊")
            Exit Sub
        End If
        Dim litem As ListViewItem = _listview.SelectedItems(0)

        Dim isAlreadyOpen As Boolean = False
        For Each wb In xlApp.Workbooks
            If CType(wb, Excel.Workbook).FullName = litem.Name Then
                isAlreadyOpen = True
                Exit For
            End If
        Next

        If Not isAlreadyOpen Then Open(_listview)


        ' Builds the cloud key as above, with backslashes turned into forward slashes, to look up
        ' the file's password.
        Dim pwd = ServerHelp.GetFilePwd(litem.Name.Substring(OSSControl.LocalDirectory.Length + 1).Replace("\", "/"))
        Dim wb1 = xlApp.Workbooks.Open(litem.Name, Password:=pwd)

        Dim delegateSetLitImage As SetLitImage
        ' The lambda captures this list item, so the form can later switch the item's icon to the
        ' shared one by calling the delegate.
        delegateSetLitImage = Sub()
                                  litem.ImageKey = sharedOutImageKey   '变为wps-share 文件图标
                              End Sub

        Dim f2 = New FileSharedEdit_New(wb1, delegateSetLitImage)
        f2.Show()
    End Sub

    ''' <summary>
    ''' Sets every item of one context menu back to enabled; the next two methods do the same for
    ''' the other menus.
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
    Private Sub ContextMenuStrip3_ItemsEnable()
        打开ToolStripMenuItem2.Enabled = True
        共享信息ToolStripMenuItem.Enabled = True
        取消共享3ToolStripMenuItem.Enabled = True
        查看ToolStripMenuItem2.Enabled = True
    End Sub

    ''' <summary>
    ''' Pairs display text with an arbitrary tag; ToString returns Text, so list and combo controls
    ''' display the text.
    ''' </summary>
    Public Class MyItem
        Public Sub New(ByVal text1 As String, ByVal tag1 As Object)
            Text = text1
            Tag = tag1
        End Sub
        Public Property Text As String
        Public Property Tag As Object
        Public Overrides Function ToString() As String
            Return Text
        End Function
    End Class

End Class


''' <summary>
''' Shared, process-wide state for the cloud task pane, plus the status-bar and workbook event hooks
''' that depend on it.
''' </summary>
Public Class CloundFileMag

    ''' <summary>
    ''' Set by SaveStateBar and read by RecoverStateBar, so calls must come in that order; a restore
    ''' without a prior save applies the default False.
    ''' </summary>
    Public Shared IsDisplayStatusBarLast As Boolean

    Private Shared m_Pane As Microsoft.Office.Tools.CustomTaskPane = Nothing
    ''' <summary>
    ''' IsRunning stays False while this is False, whatever the pane's visibility.
    ''' </summary>
    Private Shared bClickedOnce As Boolean = False
    Private Shared m_bEvent As Boolean = False

    Public Shared TeamworkConfig As New TeamworkConfigs()
    Private Shared IsInitConfig As Boolean = False


    ''' <summary>
    ''' True only when the flag is set, a pane exists and that pane is visible.
    ''' </summary>
    Public Shared Function IsRunning() As Boolean
        If Not bClickedOnce Then Return False
        If Not m_Pane Is Nothing Then Return m_Pane.Visible
        Return False
    End Function

    Public Shared Function GetPane() As Microsoft.Office.Tools.CustomTaskPane
        Return m_Pane
    End Function

    Public Shared Function RetPressed() As Boolean
        Return IsRunning()
    End Function

    ''' <summary>
    ''' Invalidating the ribbon control makes Excel query its state again, so the button follows the
    ''' pane's visibility.
    ''' </summary>
    Private Shared Sub Pane_VisibleChanged(sender As Object, e As EventArgs)
        xlRibbonUI.InvalidateControl("btn_CloudMag")
    End Sub

    Public Shared Sub SaveStateBar()
        IsDisplayStatusBarLast = xlApp.DisplayStatusBar
        xlApp.DisplayStatusBar = True
        xlApp.StatusBar = "云端文件保存中..."
    End Sub

    Public Shared Sub RecoverStateBar()
        ' Assigning False to StatusBar returns the bar to Excel's own messages before the saved
        ' visibility is restored.
        xlApp.StatusBar = False
        xlApp.DisplayStatusBar = IsDisplayStatusBarLast
    End Sub

    ''' <summary>
    ''' Passes the save to the team-work handler only for workbooks whose first window caption
    ''' starts with the four-character "[云端]" marker; errors are logged and the save goes ahead
    ''' uncancelled.
    ''' </summary>
    Private Shared Sub Workbook_BeforeSave(Wb As Excel.Workbook, SaveAsUI As Boolean, ByRef Cancel As Boolean)
        If Not IsRunning() Then Exit Sub
        Try
            Dim wCaption As String = Wb.Windows(1).Caption
            Dim curentWorkbookName As String = Path.GetFileNameWithoutExtension(wCaption)
            If Left(curentWorkbookName, 4).Equals("[云端]") Then
                TeamworkCommon.TeamworkFileBeforeSaveEvent(Wb, SaveAsUI, Cancel)
            End If
        Catch ex As Exception
            Log.Err(ex.StackTrace + vbNewLine + ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Open events are forwarded only while the pane is running.
    ''' </summary>
    Private Shared Sub Workbook_Open(ByVal Wb As Excel.Workbook)
        If Not IsRunning() Then Exit Sub

        TeamworkCommon.TeamworkFileOpenEvent(Wb)
    End Sub


End Class

Public Class TeamworkConfigs

    ''' <summary>
    ''' 10 × 60 × 1000 = 600,000, which is ten minutes when read as milliseconds.
    ''' </summary>
    Public UpdateTimeIntervel As Double = 10 * 60 * 1000
    Public UpdateShowWaitForm As Boolean = False

    Public PasswordSaveSharedFile As Boolean = False

End Class
