' Shows one validation report in a dialog and lets the user browse, filter, copy, export and jump
' to its messages. The constructor only stores the report; Form_Load sets the summary label and
' icon from the report's error, warning and info counts, sizes the columns, then calls Bind to
' fill ListView1. Bind rebuilds the list from _Report.MsgLst and skips any level whose menu item
' is unchecked, so each toggle handler flips its check and calls Bind again. The copy, export,
' tooltip and jump actions read the rows back by sub-item position, so they rely on the column
' order that Bind writes.
Imports System.ComponentModel
Imports VelnoMex.Constant
Imports VelnoMex.Utils
Partial Public Class ReportDetail_Form
    ''' <summary>
    ''' Held for the form's lifetime; only Form_Load checks it for Nothing, and the other handlers
    ''' read it without a check.
    ''' </summary>
    Dim _Report As Report = Nothing
    ''' <summary>
    ''' The report is only stored here and is not read until Load, after InitializeComponent has
    ''' created the controls.
    ''' </summary>
    Public Sub New(rpt As Report)
        InitializeComponent()
        _Report = rpt
    End Sub
    Private Sub Form_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If _Report Is Nothing Then Exit Sub
        ' An empty message falls back to a fixed placeholder text, so the label is never left
        ' blank.
        If _Report.Msg = "" Then
            Me.lblDescript.Text = "Label4"
        Else
            Me.lblDescript.Text = _Report.Msg
        End If
        Me.PictureBoxIcon.Image = My.Resources.ok_32
        ' Counts are checked by severity: errors first, then warnings, then info, so a report with
        ' both errors and warnings shows only the error count and the error icon.
        If _Report.ErrorMsgCount > 0 Then
            Me.PictureBoxIcon.Image = My.Resources.error_32
            Me.lblError.Text = "共发现" & _Report.ErrorMsgCount & "个错误。"
            Me.lblError.ForeColor = Color.DarkRed
        ElseIf _Report.WarningMsgCount > 0 Then
            Me.PictureBoxIcon.Image = My.Resources.warning
            Me.lblError.Text = "共发现" & _Report.WarningMsgCount & "个警告。"
            Me.lblError.ForeColor = Color.Orange
        ElseIf _Report.InfoMsgCount > 0 Then
            Me.PictureBoxIcon.Image = My.Resources.ok_32
            Me.lblError.Text = "共发现" & _Report.InfoMsgCount & "个提示信息。"
            Me.lblError.ForeColor = Color.Gray
        Else
            Me.PictureBoxIcon.Image = My.Resources.ok_32
            Me.lblError.Text = ""
            Me.lblError.ForeColor = SystemColors.ControlText
        End If
        ' Columns are sized before Bind fills the rows.
        AutoColumnWidth()
        Bind()
    End Sub

    Private Sub Form_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
        ' Lets resizing go on even if setting a column width fails here.
        On Error Resume Next
        AutoColumnWidth()
    End Sub
    Private Sub AutoColumnWidth()
        Me.ListView1.Columns(0).Width = 20
        Me.ListView1.Columns(1).Width = 40 'serialNum
        ' The message column takes whatever width the other four fixed columns and a 25 px margin
        ' leave: a 600 px list gives 600 - 20 - 40 - 120 - 120 - 25 = 275 px.
        Me.ListView1.Columns(2).Width = Me.ListView1.Width - 20 - 40 - 120 - 120 - 25 'info
        Me.ListView1.Columns(3).Width = 120 'range
        Me.ListView1.Columns(4).Width = 120 'filename
    End Sub

    Private Sub Copy_Click(sender As Object, e As EventArgs) Handles 复制ToolStripMenuItem.Click
        On Error Resume Next
        If Me.ListView1.SelectedItems.Count <= 0 Then
            CommHelper.MSGTT("请先选择一个记录。")
            Exit Sub
        End If
        Dim sCopy As String = ""
        Dim item As ListViewItem
        For Each item In Me.ListView1.SelectedItems
            ' item.Name holds the numeric level that Bind sets as the item key, so it is mapped
            ' back to a label here; a level with no match keeps its number.
            Dim str As String = item.Name
            If str = ReportMsgType.Err Then
                str = "错误"
            ElseIf str = ReportMsgType.Info Then
                str = "提示"
            ElseIf str = ReportMsgType.Warning Then
                str = "警告"
            ElseIf str = ReportMsgType.Success Then
                str = "正常"
            End If
            Dim line As String = str & vbTab & item.SubItems(1).Text & vbTab & item.SubItems(2).Text & vbTab & item.SubItems(3).Text & vbTab & item.SubItems(4).Text
            ' The first line gets no leading break, so two selected rows give "line1" & vbCrLf &
            ' "line2" with nothing trailing.
            sCopy = IIf(sCopy = "", "", sCopy & vbCrLf) & line
        Next
        Clipboard.SetText(sCopy)
    End Sub

    Private Sub TsItemJump_Click(sender As Object, e As EventArgs) Handles TsItemJump.Click
        Try
            ' Exactly one row is needed, because a jump targets a single workbook and range.
            If Me.ListView1.SelectedItems.Count <> 1 Then
                CommHelper.MSGTT("请确认且只能选中1个记录。")
                Exit Sub
            End If
            Dim filename As String = Me.ListView1.SelectedItems(0).SubItems(4).Text
            Dim range As String = Me.ListView1.SelectedItems(0).SubItems(3).Text
            Dim wb As Microsoft.Office.Interop.Excel.Workbook = WorkBookHelper.GetTargetWbFullName(filename)
            ' A Nothing workbook ends the jump with a prompt; it is never opened here.
            If wb Is Nothing Then
                CommHelper.MSGTT("必须先打开文件，再选择跳转操作。")
                Exit Sub
            End If
            ' The range column is split at its last ">", so "Sheet1>B3" gives sheet "Sheet1" and
            ' address "B3", and "a>b>C5" gives sheet "a>b" and address "C5".
            Dim index As Integer = range.LastIndexOf(">")
            If index = -1 Then
                CommHelper.MSGTT("跳转参数没有找到。")
                Exit Sub
            End If
            Dim sheetname As String = range.Substring(0, index)
            Dim rng As String = range.Substring(index + 1)
            If String.IsNullOrEmpty(sheetname) Or String.IsNullOrEmpty(rng) Then
                CommHelper.MSGTT("跳转参数没有找到.")
                Exit Sub
            End If
            Dim ws As Microsoft.Office.Interop.Excel.Worksheet = WorkSheetHelper.GetWs(wb, sheetname)
            ' An address Excel cannot parse throws here and is reported by the Catch below.
            Dim targetRange As Microsoft.Office.Interop.Excel.Range = ws.Range(rng)
            If targetRange Is Nothing Then
                CommHelper.MSGTT("没有找到目标工作表。")
                Exit Sub
            End If
            ' The workbook is activated first, then the sheet, and the range is selected last,
            ' because Excel cannot select a range on a sheet that is not active.
            If GLB.xlApp.ActiveWorkbook.Name <> wb.Name Then
                wb.Activate()
            End If
            If GLB.xlApp.ActiveSheet.Name <> ws.Name Then
                ws.Activate()
            End If
            targetRange.Select()
            targetRange.Activate()
        Catch ex As Exception
            CommHelper.MSGTT("发生错误：" & ex.Message)
        End Try
    End Sub


    Private Sub OpenFile(sender As Object, e As EventArgs) Handles 打开文件ToolStripMenuItem.Click
        On Error Resume Next
        If Me.ListView1.SelectedItems.Count <> 1 Then
            CommHelper.MSGTT("请确认且只能选中1个记录。")
            Exit Sub
        End If
        Dim filename As String = Me.ListView1.SelectedItems(0).SubItems(4).Text
        If Not IO.File.Exists(filename) Then
            CommHelper.MSGTT("文件不存在：" + filename)
            Exit Sub
        End If
        ' The "/select," switch opens the file's folder with the file highlighted; the path is
        ' quoted so that spaces survive.
        System.Diagnostics.Process.Start("explorer.exe", "/select,""" + filename + """")
    End Sub

    Private Sub ExportAll(sender As Object, e As EventArgs) Handles 全部导出ToolStripMenuItem.Click
        On Error Resume Next
        Dim savefile As New SaveFileDialog()
        savefile.Filter = "CSV文件|*.csv;"
        savefile.FileName = "导出全部数据"
        If savefile.ShowDialog() <> DialogResult.OK Then Exit Sub
        Dim filename As String = savefile.FileName
        Dim sCopy As String = ""
        Dim item As ListViewItem
        ' Every row currently in the list is exported, so hidden levels are left out, in the same
        ' tab-separated layout as Copy.
        For Each item In Me.ListView1.Items
            Dim str As String = item.Name
            If str = ReportMsgType.Err Then
                str = "错误"
            ElseIf str = ReportMsgType.Info Then
                str = "提示"
            ElseIf str = ReportMsgType.Warning Then
                str = "警告"
            ElseIf str = ReportMsgType.Success Then
                str = "正常"
            End If
            Dim line As String = str & vbTab & item.SubItems(1).Text & vbTab & item.SubItems(2).Text & vbTab & item.SubItems(3).Text & vbTab & item.SubItems(4).Text
            sCopy = IIf(sCopy = "", "", sCopy & vbCrLf) & line
        Next
        ' Clearing Err here means the check below reports only a failure from the write, not one
        ' from building the text.
        Err.Clear()
        ' The writer opens in overwrite mode, so picking an existing file replaces its contents.
        Using src As New IO.StreamWriter(filename, False, System.Text.Encoding.UTF8)
            src.Write(sCopy)
        End Using
        If Err.Number <> 0 Then
            CommHelper.MSGTT("导出失败：" & Err.Description)
        End If
    End Sub


    Private Sub Bind()
        On Error Resume Next
        ' Every call rebuilds the list from the full report, so toggling a level's visibility
        ' re-applies all four filters at once.
        Me.ListView1.Items.Clear()
        Me.ListView1.Items.Clear()
        For Each item As ReportMessageItem In _Report.MsgLst
            If item.lv = ReportMsgType.Success Then
                If Not 显示正常信息ToolStripMenuItem.Checked Then Continue For
            ElseIf item.lv = ReportMsgType.Tip Then
                If Not 显示提示信息ToolStripMenuItem.Checked Then Continue For
            ElseIf item.lv = ReportMsgType.Warning Then
                If Not 显示警告信息ToolStripMenuItem.Checked Then Continue For
            ElseIf item.lv = ReportMsgType.Err Then
                If Not 显示错误信息ToolStripMenuItem.Checked Then Continue For

            End If
            ' The key is the level's integer text, later read back as item.Name, and the level
            ' also serves as the image index for the row icon.
            With Me.ListView1.Items.Add(Convert.ToInt32(item.lv).ToString, "", item.lv)
                .SubItems.Add(item.sn)
                .SubItems.Add(item.info)
                .SubItems.Add(item.range)
                .SubItems.Add(item.file)
            End With
        Next
        Me.ListView1.EnsureVisible(Me.ListView1.Items.Count - 1)
        ' The tooltip depends only on the report's total message count reaching 5000, not on how
        ' many rows the filters let through.
        If _Report.MsgLst.Count >= 5000 Then
            Me.ToolTip1.SetToolTip(Me.lblError, "注意：由于数据量过大，已过滤。")
        End If

    End Sub
    ''' <summary>
    ''' Each of the four toggle handlers flips its own check and then rebinds; the menu does not
    ''' change the check state by itself.
    ''' </summary>
    Private Sub 显示正常信息ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 显示正常信息ToolStripMenuItem.Click
        显示正常信息ToolStripMenuItem.Checked = Not 显示正常信息ToolStripMenuItem.Checked
        Bind()
    End Sub

    Private Sub 显示提示信息ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 显示提示信息ToolStripMenuItem.Click
        显示提示信息ToolStripMenuItem.Checked = Not 显示提示信息ToolStripMenuItem.Checked
        Bind()
    End Sub

    Private Sub 显示警告信息ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 显示警告信息ToolStripMenuItem.Click
        显示警告信息ToolStripMenuItem.Checked = Not 显示警告信息ToolStripMenuItem.Checked
        Bind()
    End Sub

    Private Sub 显示错误信息ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 显示错误信息ToolStripMenuItem.Click
        显示错误信息ToolStripMenuItem.Checked = Not 显示错误信息ToolStripMenuItem.Checked
        Bind()
    End Sub

    ''' <summary>
    ''' Counts are taken from the whole report each time the menu opens, so the labels show totals
    ''' even for levels that are hidden.
    ''' </summary>
    Private Sub ContextMenuStrip1_Opening(sender As Object, e As CancelEventArgs) Handles ContextMenuStrip1.Opening
        On Error Resume Next
        Dim Success_count As Integer = 0
        Dim Tip_count As Integer = 0
        Dim Warning_count As Integer = 0
        Dim Error_count As Integer = 0
        For Each item As ReportMessageItem In _Report.MsgLst
            If item.lv = ReportMsgType.Success Then
                Success_count += 1
            ElseIf item.lv = ReportMsgType.Tip Then
                Tip_count += 1
            ElseIf item.lv = ReportMsgType.Warning Then
                Warning_count += 1
            ElseIf item.lv = ReportMsgType.Err Then
                Error_count += 1
            End If
        Next
        Me.显示正常信息ToolStripMenuItem.Text = "正常（" & Success_count.ToString & "）"
        Me.显示提示信息ToolStripMenuItem.Text = "提示（" & Tip_count.ToString & "）"
        Me.显示警告信息ToolStripMenuItem.Text = "警告（" & Warning_count.ToString & "）"
        Me.显示错误信息ToolStripMenuItem.Text = "错误（" & Error_count.ToString & "）"
        ' The total counts every message, including any whose level matches none of the four menu
        ' items.
        Me.tsTotal.Text = "所有消息（" & _Report.MsgLst.Count.ToString & "）"
    End Sub
    Private Sub ListView1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListView1.SelectedIndexChanged
        On Error Resume Next
        ' The detail tooltip appears only for a single selection, and multi-select changes are
        ' ignored.
        If Me.ListView1.SelectedItems.Count <> 1 Then Exit Sub
        Dim msg As String = ""
        Dim item As ListViewItem = Me.ListView1.SelectedItems(0)
        Dim str As String = item.Name
        If str = ReportMsgType.Err Then
            str = "错误"
        ElseIf str = ReportMsgType.Info Then
            str = "提示"
        ElseIf str = ReportMsgType.Warning Then
            str = "警告"
        ElseIf str = ReportMsgType.Success Then
            str = "正常"
        End If
        msg = str & vbTab & item.SubItems(1).Text & vbCrLf & item.SubItems(2).Text & vbCrLf & item.SubItems(3).Text & vbCrLf & item.SubItems(4).Text
        ' The tooltip is placed 10 px right of and below the cursor, converted into list
        ' coordinates, and hides after 2000 ms.
        Me.ToolTip1.Show(msg, Me.ListView1, Me.ListView1.PointToClient(New Point(Control.MousePosition.X + 10, Control.MousePosition.Y + 10)), 2000)
        Me.ToolTip1.Active = True
    End Sub

    Private Sub ListView1_DoubleClick(sender As Object, e As EventArgs) Handles ListView1.DoubleClick
        ' A double-click runs the same checks and jump as the context-menu item.
        TsItemJump_Click(sender, e)
    End Sub

    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles ckTopMost.CheckedChanged
        Me.TopMost = ckTopMost.Checked
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub


End Class
