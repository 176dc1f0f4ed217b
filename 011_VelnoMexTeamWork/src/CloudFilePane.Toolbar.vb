' Handles the toolbar and menu commands of the cloud file pane, working on local copies of cloud
' files kept under OSSControl.LocalDirectory. Most commands read each list item's Name as a full
' local path, skip paths that no longer exist, and then act through the shared Excel application
' in GLB.xlApp: open, close or export the listed Excel files, filter the lists down to .xls/.xlsx
' names, move between folders, or list the stored versions of a file. Three shared helpers work on
' a workbook's ranges: one collects writable ranges per sheet from a permission array, one hides
' everything outside a range, and one unlocks ranges.
Imports NewMem.ExcelHook
Imports NewMem.Protocol
Imports VelnoMex.Component
Imports VelnoMex.Utils
Imports VelnoMex.Constant
Imports Newtonsoft.Json.Linq
Imports Microsoft.Office.Interop.Excel
Imports System.IO
Imports System.Data.SqlClient
Imports System.Web
Imports Aliyun.OSS
Imports NMWebClient
Imports Aliyun.OSS.Common

Partial Public Class CloudFilePane
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Each permission entry is an array whose element 0 is a range name and element 1 an access
    ''' code. ParseRngName splits the name into a sheet name and an address. Only entries with code
    ''' 1 are kept, and ranges on the same sheet are merged with Union, so the result holds one
    ''' Range per sheet name. For example, two code-1 entries on sheet "S" become rngs("S") = Union
    ''' of both. Under On Error Resume Next, a failing statement is skipped and nothing is reported
    ''' to the caller.
    ''' </summary>
    Public Shared Function GetSheetRangeWriteDic(ByRef tmpwb As Workbook, rangePermissions As JArray) As Dictionary(Of String, Range)
        On Error Resume Next
        Dim rngs As New Dictionary(Of String, Range)
        For wpi As Integer = 0 To rangePermissions.Count - 1
            Dim perm As JArray = rangePermissions(wpi)
            Dim rngname As String = perm(0)
            Dim pm As String()
            pm = ParseORecord.ParseRngName(rngname)
            Dim clsht As String = pm(0)
            Dim clrfs As String = pm(1)
            Dim pm_auth As Integer = perm(1)
            If pm_auth = 1 Then

                If rngs.ContainsKey(clsht) Then
                    rngs(clsht) = GLB.xlApp.Union(rngs(clsht), tmpwb.Worksheets(clsht).Range(clrfs))
                Else
                    rngs.Add(clsht, tmpwb.Worksheets(clsht).Range(clrfs))
                End If
            End If
        Next
        Return rngs
    End Function
    ''' <summary>
    ''' Hides all rows and every column except the last, shades the whole used grid with
    ''' xlThemeColorDark2, and then unhides the rows and columns crossing each area of rng. Only
    ''' those rows and columns stay visible. The last column is hidden in a separate step after the
    ''' loop, so it stays hidden even when an area reaches it. Column letters come from
    ''' RangeHelper.IntToLetter applied to cols - 1 and cols.
    ''' </summary>
    Public Shared Sub HideUnSelectedRange(rng As Range)
        On Error Resume Next
        Dim ws As Worksheet = rng.Parent
        ws.Rows.Hidden = True
        Dim cols As Integer = ws.Columns.Count
        Dim beforeLastCol = RangeHelper.IntToLetter(cols - 1)
        Dim LastCol = RangeHelper.IntToLetter(cols)
        ws.Columns($"A:{beforeLastCol}").EntireColumn.Hidden = True
        ws.Range(ws.Cells(1, 1), ws.Cells(ws.Rows.Count, ws.Columns.Count)).Interior.ThemeColor = XlThemeColor.xlThemeColorDark2
        For Each area As Range In rng.Areas
            ws.Range(area.Address()).EntireColumn.Hidden = False
            ws.Range(area.Address()).EntireRow.Hidden = False
        Next
        ws.Columns($"{LastCol}:{LastCol}").EntireColumn.Hidden = True
    End Sub
    ''' <summary>
    ''' Setting Pattern to xlNone removes a fill, such as the shading above, from each area.
    ''' Clearing Locked keeps these cells editable once the sheet is protected, because Excel
    ''' enforces Locked only on protected sheets.
    ''' </summary>
    Private Shared Sub UnLockWriteRange(rng As Range)
        On Error Resume Next
        Dim ws As Worksheet = rng.Parent
        For Each area As Range In rng.Areas
            area.Interior.Pattern = Constants.xlNone
            area.Locked = False
        Next
    End Sub

    ''' <summary>
    ''' Goes to a folder only when the active workbook is saved on disk. An unsaved workbook has a
    ''' FullName that is just its name, so File.Exists fails and the message is shown.
    ''' </summary>
    Private Sub GetIntoCurrentDir()
        Try
            Dim cwbname = GLB.xlApp.ActiveWorkbook.FullName
            If Not File.Exists(cwbname) Then
                CommHelper.MSGTT("无法进入当前工作簿所在目录", MsgBoxStyle.Information, "数据助手")
                Return
            End If
            ' The trailing separator is part of the prefix test. For a user "ab", a workbook under
            ' LocalDirectory\ab2\ therefore does not match.
            If Not cwbname.StartsWith(Path.Combine(OSSControl.LocalDirectory, ServerHelp.GetuserName()) & Path.DirectorySeparatorChar) Then
                CommHelper.MSGTT("无法进入当前工作簿所在目录", MsgBoxStyle.Information, "数据助手")
                Return
            End If
            Dim cwb = Path.GetDirectoryName(cwbname)
            ListUpdateCloudFolder(cwb, False)
        Catch ex As Exception
            Log.Err(ex.Message)
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    Private Sub OpenExcelFiles()
        If lvCloundFolder.Items.Count <= 0 Then Return
        lvCloundFolder.SelectedItems.Clear()
        For Each itm As ListViewItem In lvCloundFolder.Items
            Dim clfile As String = itm.Name
            Try
                If File.Exists(clfile) Then
                    If isExcelDataFile(clfile) Then
                        ' Open is called with no arguments afterwards, so the selection is this
                        ' loop's only output. Any earlier selection is cleared before the loop.
                        itm.Selected = True
                    End If
                End If
            Catch ex As Exception
                Log.Err(ex.Message)
                MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

            End Try
        Next
        If lvCloundFolder.SelectedItems.Count = 0 Then
            CommHelper.MSGTT("没有发现可打开的Excel文件", vbOKOnly, "数据助手")
            Return
        End If
        ' A confirmation is asked once ten or more files are selected. Answering No cancels the
        ' whole open.
        If lvCloundFolder.SelectedItems.Count >= 10 Then
            If CommHelper.MSGTT("Excel文件数量超过10个，确定全部打开?", MsgBoxStyle.YesNo, "数据助手") = MsgBoxResult.No Then
                Return
            End If
        End If
        Open()
    End Sub
    ''' <summary>
    ''' Collects the listed Excel files that exist on disk, keeps those whose path exactly equals
    ''' the FullName of an open workbook, asks for confirmation at ten or more, and then closes
    ''' them.
    ''' </summary>
    Private Sub CloseExcelFiles()
        If lvCloundFolder.Items.Count <= 0 Then Return
        Waiter.ShowMsg("Excel文件关闭中...", "", False, 0L, False, False)
        Dim flist As New List(Of String)

        For Each itm As ListViewItem In lvCloundFolder.Items
            Dim clfile As String = itm.Name
            Try
                If File.Exists(clfile) Then
                    If isExcelDataFile(clfile) Then flist.Add(clfile)
                End If
            Catch ex As Exception
                Log.Err(ex.Message)
                MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

            End Try
        Next

        Dim ofilelist As New List(Of String)
        Try
            For Each farrItm As String In flist
                For Each oIbk As Workbook In GLB.xlApp.Workbooks
                    If farrItm = oIbk.FullName Then
                        ofilelist.Add(farrItm)
                        Exit For
                    End If
                Next
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' The wait form is closed before each early message box, so the message is not left behind
        ' it.
        If ofilelist.Count <= 0 Then
            Waiter.CloseForm()
            CommHelper.MSGTT("没有发现可关闭的Excel文件", vbOKOnly, "数据助手")
            Return
        End If
        If ofilelist.Count >= 10 Then
            If CommHelper.MSGTT("需要关闭的Excel文件数量超过10个，确定全部关闭?", MsgBoxStyle.YesNo, "数据助手") = MsgBoxResult.No Then
                Waiter.CloseForm()
                Return
            End If
        End If
        Try
            ' The loop counts down because closing a workbook removes it from Workbooks and shifts
            ' the later indexes; counting up would skip the workbook after each one that closes.
            ' Finally closes the wait form even if a Close throws.
            For i As Object = GLB.xlApp.Workbooks.Count To 1 Step -1
                Dim wb As Workbook = GLB.xlApp.Workbooks(i)
                If ofilelist.Contains(wb.FullName) Then
                    wb.Close()
                End If
            Next
        Finally
            Waiter.CloseForm()
        End Try
    End Sub
    Private Sub ExportFileList()
        If lvCloundFolder.Items.Count <= 0 Then Return
        Dim flist As New List(Of String)

        For Each itm As ListViewItem In lvCloundFolder.Items
            Dim clfile As String = itm.Name
            Try
                If File.Exists(clfile) Then
                    flist.Add(clfile)
                End If
            Catch ex As Exception
                Log.Err(ex.Message)
                MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

            End Try
        Next
        ' Builds an N×1 array of bare file names for a single-column write. When no listed file
        ' exists, the upper bound is -1, so the row count given to WriteRange is 0.
        Dim flArr(flist.Count - 1, 0) As Object
        For i = 0 To flist.Count - 1
            flArr(i, 0) = Path.GetFileName(flist(i))
        Next
        Dim resultRng As Range
        ' With input type 8 the prompt returns a Range, or False on cancel; the TypeOf test turns
        ' a cancel into a plain return.
        Dim inputResult As Object = GLB.xlApp.InputBox("选择存放结果的位置(可只选一个单元格)", "存放结果", , , , , , 8)
        If TypeOf inputResult IsNot Range Then Return
        resultRng = CType(inputResult, Range)
        If resultRng Is Nothing Then Return
        Waiter.ShowMsg("导出中...", "", False, 0L, False, False)
        ' Only the top-left cell of the selection is used as the anchor. Selecting B2:D5 writes
        ' the names downward from B2.
        resultRng = resultRng.Cells(1, 1)
        Try
            UnUseExcelHelper.WriteRange(resultRng, flArr, UBound(flArr) + 1, 1)
        Catch ex As Exception
            Log.Err(ex.Message)
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Waiter.CloseForm()
    End Sub
    ''' <summary>
    ''' When no list view is passed, GetCurrentPathItem picks it: 1 is the cloud list, 2 the
    ''' received list and 3 the shared list. Items whose names do not end in .xls or .xlsx, compared
    ''' in lower case, are removed.
    ''' </summary>
    Private Sub listupdate_Filter(Optional _listview As ListView = Nothing)
        On Error Resume Next
        Dim currentItem = GetCurrentPathItem()
        If _listview Is Nothing Then
            If currentItem = 1 Then
                _listview = lvCloundFolder
            ElseIf currentItem = 2 Then
                _listview = lvRecvFolder
            ElseIf currentItem = 3 Then
                _listview = lvSharedFolder
            End If
        End If
        For Each itm As ListViewItem In _listview.Items
            If itm.Name.ToLower.EndsWith(".xls") Or itm.Name.ToLower.EndsWith(".xlsx") Then
            Else
                itm.Remove()
            End If
        Next
    End Sub

    ''' <summary>
    ''' For the received and shared lists this falls back to the flat filter. For the cloud list it
    ''' gathers Excel files from the current folder and its subfolders and hands them to
    ''' ListUpdata_ByFilelist with no list view.
    ''' </summary>
    Private Sub listupdate_FilterRecursive()
        On Error Resume Next
        If GetCurrentPathItem() = 2 Or GetCurrentPathItem() = 3 Then
            listupdate_Filter()
            Return
        End If
        Dim xlslist As New List(Of String)
        FindXls(1, Path.Combine(OSSControl.LocalDirectory, currentPath), xlslist)
        Dim lview As ListView = Nothing
        ListUpdata_ByFilelist(xlslist, lview)
    End Sub

    ''' <summary>
    ''' level is passed by value, so sibling folders share one depth. Traced from the call with 1:
    ''' the start folder is scanned at 1, its subfolders at 2, 3 and 4, and a call with 5 returns at
    ''' once. This covers the start folder plus three nested levels. The extension test is
    ''' case-sensitive, so ".XLSX" is not collected.
    ''' </summary>
    Private Sub FindXls(level As Integer, dir As String, ByRef flist As List(Of String))
        On Error Resume Next
        If level >= 5 Then Return
        level = level + 1
        Dim dinfo As DirectoryInfo = New DirectoryInfo(dir)
        Dim fileInfos() As FileInfo = dinfo.GetFiles()
        For Each fileInfo As FileInfo In fileInfos
            If fileInfo.Extension = ".xls" Or fileInfo.Extension = ".xlsx" Then
                flist.Add(fileInfo.FullName)
            End If
        Next
        For Each subdir In dinfo.GetDirectories
            FindXls(level, subdir.FullName, flist)
        Next
    End Sub
    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        GetIntoCurrentDir()
    End Sub
    Private Sub ToolStripButtonOpen_Click(sender As Object, e As EventArgs) Handles ToolStripButtonOpen.Click
        OpenExcelFiles()
    End Sub
    Private Sub ToolStripButtonClose_Click(sender As Object, e As EventArgs) Handles ToolStripButtonClose.Click
        CloseExcelFiles()
    End Sub
    Private Sub ToolStripButtonExport_Click(sender As Object, e As EventArgs) Handles ToolStripButtonExport.Click
        ExportFileList()
    End Sub
    ''' <summary>
    ''' The button text toggles between "显示" and "停止". When the text is "显示",
    ''' ToolStripMenuItem4.Checked chooses the recursive or the flat filter. When it is "停止",
    ''' ListUpdate reloads the current folder and so undoes the filter.
    ''' </summary>
    Private Sub tsMenu_ButtonClick(sender As Object, e As EventArgs) Handles tsMenu.ButtonClick
        If ToolStripMenuItem4.Checked Then
            If tsMenu.Text = "显示" Then
                listupdate_FilterRecursive()
                tsMenu.Text = "停止"
            Else
                ListUpdate(Path.Combine(OSSControl.LocalDirectory, currentPath))
                tsMenu.Text = "显示"
            End If
        Else
            If tsMenu.Text = "显示" Then
                listupdate_Filter()
                tsMenu.Text = "停止"
            Else
                ListUpdate(Path.Combine(OSSControl.LocalDirectory, currentPath))
                tsMenu.Text = "显示"
            End If
        End If


    End Sub
    ''' <summary>
    ''' The address bar text is taken as a path relative to LocalDirectory and must pass IsBadPath
    ''' before navigation.
    ''' </summary>
    Private Sub toolStripButton7_Click(sender As Object, e As EventArgs)
        On Error Resume Next
        Dim t = toolStripComboBox1.Text
        If IsBadPath(t) Then
            CommHelper.MSGTT("无效的路径", vbOKOnly, "数据助手")
            Return
        End If
        ListUpdateCloudFolder(Path.Combine(OSSControl.LocalDirectory, t), False)
    End Sub
    Private Sub ToolStripButton3_Click(sender As Object, e As EventArgs) Handles ToolStripButton3.Click
        On Error Resume Next
        If IsBadPath(currentPath) Then
            CommHelper.MSGTT("无效的路径", vbOKOnly, "数据助手")
            Return
        End If
        Dim DInfo As New DirectoryInfo(LocalRealCurrentPath())
        If DInfo.Parent Is Nothing OrElse DInfo.Parent.Parent Is Nothing Then Return
        If DInfo.Parent.Parent.FullName = OSSControl.LocalDirectory Then Return
        If DInfo.Parent.Parent.FullName.StartsWith(OSSControl.LocalDirectory) Then
            ListUpdateCloudFolder(DInfo.Parent.FullName, False)
        End If
    End Sub
    Private Sub ToolStripButton5_Click(sender As Object, e As EventArgs) Handles ToolStripButton5.Click
        CRefreash()
    End Sub
    Private Sub 刷新ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 刷新ToolStripMenuItem.Click
        CRefreash()
    End Sub
    Private Sub 打开ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 打开ToolStripMenuItem.Click
        Open()
    End Sub
    Private Sub 地址栏ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 地址栏ToolStripMenuItem.Click
        toolStrip2.Visible = Not toolStrip2.Visible
    End Sub
    Private Sub 状态栏ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 状态栏ToolStripMenuItem.Click
        statusStrip1.Visible = Not statusStrip1.Visible
    End Sub
    Private Sub 设置中心ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 设置中心ToolStripMenuItem.Click
        Dim osscf As New SettingCenterForm
        osscf.Show()
    End Sub


    Private Function SeekObjectVersions(ByRef _listview As ListView) As Boolean
        If _listview.SelectedItems.Count = 0 Then Return True
        Dim clfile As String = _listview.SelectedItems(0).Name

        If Not File.Exists(clfile) Then
            CommHelper.MSGTT("文件不存在", vbOKOnly, "数据助手")
            Return True
        End If
        Dim ossrpath As String = clfile.Substring(OSSControl.LocalDirectory.Length + 1).Replace("\", "/")
        Dim allVersion As IEnumerable(Of ObjectVersionSummary)
        Try
            allVersion = OSSControl.GetObjectVersionList(ossrpath)
        Catch ex As Exception
            CommHelper.MSGTT("获取版本文件失败，" + ex.Message, vbOKOnly, "数据助手")
            Return False

        End Try
        Dim frm As New ObjectVersions_Form(allVersion)
        frm.Show()
        Return True
    End Function

    Private Sub ToolStripMenuItem8_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem8.Click
        SeekObjectVersions(lvRecvFolder)
    End Sub

    Public Sub BtnRecvFolder_Click(sender As Object, e As EventArgs) Handles btnRecvFolder.Click
        ListViewShow(lvRecvFolder)
        ListUpdate_EnterReceiver(Nothing)
        LeftButtonBackColor(btnRecvFolder)

    End Sub
    ''' <summary>
    ''' All three side buttons are reset first, so exactly the passed button is shown white
    ''' afterwards.
    ''' </summary>
    Public Sub LeftButtonBackColor(ByRef btn As System.Windows.Forms.Button)
        On Error Resume Next
        btnRecvFolder.BackColor = Control.DefaultBackColor
        btnSharedFolder.BackColor = Control.DefaultBackColor
        btnCloudFolder.BackColor = Control.DefaultBackColor
        btn.BackColor = Color.White
    End Sub
    ''' <summary>
    ''' WithEvents is required for the Handles btnRecvFolder.Click clause above to bind.
    ''' </summary>
    Friend WithEvents btnRecvFolder As System.Windows.Forms.Button
End Class
