' Shows log messages in a four-column ListView (level icon, serial number, info and target). Every
' message is kept in the private entries list, and the ListView shows only the levels whose filter
' menu items are checked. The Add methods and AddItem feed both stores, and RefreshItems rebuilds
' the view from entries whenever a filter is toggled. The context menu reads entries to count each
' level, and it can copy, export or locate items from the rows currently displayed.
Imports VelnoMex.Utils

Public Class OutputList

    ''' <summary>
    ''' One stored message; Level is kept in the range 0 to 3 by AddItem, so it doubles as the
    ''' ListView image index and the item key.
    ''' </summary>
    Private Class LogEntry
        Public Level As Integer
        Public SerialNo As String
        Public Info As String
        Public Target As String
    End Class
    ''' <summary>
    ''' Holds every added entry, including ones hidden by the level filters, so that RefreshItems
    ''' and the per-level counts can use it.
    ''' </summary>
    Private entries As List(Of LogEntry) = New List(Of LogEntry)
    ''' <summary>
    ''' Visible-row limit checked by AddItem; once the ListView holds more than this many rows, the
    ''' next add wipes both the view and entries.
    ''' </summary>
    Private maxRecordCount As Integer = 3000

    Public Property MaxRecords() As Integer
        Get
            Return maxRecordCount
        End Get
        Set(value As Integer)
            maxRecordCount = value
        End Set
    End Property

    Private Sub OutputList_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ResizeColumns()
    End Sub

    Private Sub OutputList_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        On Error Resume Next
        ResizeColumns()
    End Sub

    ''' <summary>
    ''' Fixed widths for level, serial number and target, with the info column taking the rest; a
    ''' 500-pixel-wide ListView gives 500 - 20 - 40 - 110 - 25 = 305. Errors are skipped, so a
    ''' missing column index does not stop the assignments after it.
    ''' </summary>
    Private Sub ResizeColumns()
        On Error Resume Next

        ListView1.Columns(0).Width = 20
        ListView1.Columns(1).Width = 40
        ListView1.Columns(3).Width = 110
        ListView1.Columns(2).Width = ListView1.Width - 20 - 40 - 110 - 25
    End Sub

    Public Sub ClearItems()
        On Error Resume Next

        ListView1.Items.Clear()
        entries.Clear()
    End Sub

    Public Sub AddNormal(ByVal snum As String, ByVal info As String, ByVal target As String)
        AddItem(0, snum, info, target)
    End Sub

    Public Sub AddTip(ByVal snum As String, ByVal info As String, ByVal target As String)
        AddItem(1, snum, info, target)
    End Sub

    Public Sub AddWarning(ByVal snum As String, ByVal info As String, ByVal target As String)
        AddItem(2, snum, info, target)
    End Sub

    Public Sub AddError(ByVal snum As String, ByVal info As String, ByVal target As String)
        AddItem(3, snum, info, target)
    End Sub

    ''' <summary>
    ''' Stores the entry first, then shows it only if its level's filter item is checked. This way
    ''' hidden entries reappear when the filter is turned back on.
    ''' </summary>
    Public Sub AddItem(ByVal lv As Integer, ByVal snum As String, ByVal info As String, ByVal target As String)

        On Error Resume Next

        ' Out-of-range levels are clamped rather than rejected: 7 becomes 3 and -2 becomes 0.
        If lv > 3 Then
            lv = 3
        End If

        If lv < 0 Then
            lv = 0
        End If

        Dim o As New LogEntry
        o.Level = lv
        o.SerialNo = snum
        o.Info = info
        o.Target = target
        entries.Add(o)

        If o.Level = 0 Then
            If 显示正常信息ToolStripMenuItem.Checked = False Then
                Exit Sub
            End If
        ElseIf o.Level = 1 Then
            If 显示提示信息ToolStripMenuItem.Checked = False Then
                Exit Sub
            End If
        ElseIf o.Level = 2 Then
            If 显示警告信息ToolStripMenuItem.Checked = False Then
                Exit Sub
            End If
        ElseIf o.Level = 3 Then
            If 显示错误信息ToolStripMenuItem.Checked = False Then
                Exit Sub
            End If
        End If

        ' The reset happens only when a row is actually being displayed. With the default 3000,
        ' adding a visible row while 3001 are shown clears everything, including hidden entries.
        ' Entries is then left holding just this new entry, which was already added above.
        If ListView1.Items.Count > maxRecordCount Then
            ListView1.Items.Clear()
            entries.Clear()
            entries.Add(o)
        End If

        ' The key argument sets the item Name to the level digit, which the copy, export and
        ' tooltip code map back to a level word. The level also selects the image.
        With ListView1.Items.Add(o.Level.ToString, "", o.Level)
            .SubItems.Add(o.SerialNo)
            .SubItems.Add(o.Info)
            .SubItems.Add(o.Target)
        End With

        ' Scrolls so the newest row is in view.
        ListView1.EnsureVisible(ListView1.Items.Count - 1)

    End Sub

    Private Sub 复制ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 复制ToolStripMenuItem.Click

        On Error Resume Next

        If ListView1.SelectedItems.Count <= 0 Then
            CommHelper.MSGTT("没有选中的项目")
            Exit Sub
        End If

        Dim txt As String = ""
        ' Only the rows currently displayed and selected are copied. Each row becomes
        ' tab-separated fields, and rows are joined by line breaks with no trailing one.
        For Each li As ListViewItem In ListView1.SelectedItems
            Dim bttext As String = li.Name
            If bttext = "0" Then
                bttext = "正常"
            ElseIf bttext = "1" Then
                bttext = "提示"
            ElseIf bttext = "2" Then
                bttext = "警告"
            ElseIf bttext = "3" Then
                bttext = "错误"
            End If

            Dim tptext As String = bttext & vbTab & li.SubItems(1).Text & vbTab & li.SubItems(2).Text & vbTab & li.SubItems(3).Text

            txt = txt & IIf(txt = "", "", vbNewLine) & tptext
        Next

        Clipboard.SetText(txt)

    End Sub

    Private Sub 清空ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 清空ToolStripMenuItem.Click
        ListView1.Items.Clear()
        entries.Clear()
    End Sub

    Private Sub 打开文件ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 打开文件ToolStripMenuItem.Click
        On Error Resume Next

        ' Requires exactly one selected row, and its target column must name an existing file.
        If ListView1.SelectedItems.Count <> 1 Then
            CommHelper.MSGTT("只能选中一个项目操作")
            Exit Sub
        End If

        Dim mb As String = ListView1.SelectedItems(0).SubItems(3).Text
        If Not System.IO.File.Exists(mb) Then
            CommHelper.MSGTT("文件不存在：" & mb)
            Exit Sub
        End If

        ' Opens Explorer with the target file highlighted; the path is quoted so spaces in it
        ' survive.
        System.Diagnostics.Process.Start("explorer.exe", "/select,""" & mb & """")

    End Sub

    Private Sub 全部导出ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 全部导出ToolStripMenuItem.Click

        On Error Resume Next
        Dim saveLog As New System.Windows.Forms.SaveFileDialog()
        saveLog.Filter = "CSV文件|*.csv"
        saveLog.FileName = "运行日志.csv"
        If saveLog.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then
            Exit Sub
        End If

        Dim logfile As String = saveLog.FileName
        Dim txt As String = ""
        ' Exports only the rows currently visible, not hidden entries, using the same
        ' tab-separated layout as the copy command.
        For Each li As ListViewItem In ListView1.Items
            Dim bttext As String = li.Name
            If bttext = "0" Then
                bttext = "正常"
            ElseIf bttext = "1" Then
                bttext = "提示"
            ElseIf bttext = "2" Then
                bttext = "警告"
            ElseIf bttext = "3" Then
                bttext = "错误"
            End If

            Dim tptext As String = bttext & vbTab & li.SubItems(1).Text & vbTab & li.SubItems(2).Text & vbTab & li.SubItems(3).Text

            txt = txt & IIf(txt = "", "", vbNewLine) & tptext
        Next

        ' The writer overwrites, so choosing an existing file replaces its current
        ' content.
        Err.Clear()
        Using sw As New System.IO.StreamWriter(logfile, False, System.Text.Encoding.UTF8)
            sw.Write(txt)
        End Using
        ' Err was cleared just before writing, so a nonzero number here comes from creating or
        ' writing the file and not from the earlier steps.
        If Err.Number <> 0 Then
            CommHelper.MSGTT("导出失败：" & Err.Description)
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the view from entries, in insertion order, applying the current level filters.
    ''' </summary>
    Private Sub RefreshItems()
        On Error Resume Next

        ListView1.Items.Clear()
        For Each x In entries
            If x.Level = 0 Then
                If 显示正常信息ToolStripMenuItem.Checked = False Then
                    Continue For
                End If
            ElseIf x.Level = 1 Then
                If 显示提示信息ToolStripMenuItem.Checked = False Then
                    Continue For
                End If
            ElseIf x.Level = 2 Then
                If 显示警告信息ToolStripMenuItem.Checked = False Then
                    Continue For
                End If
            ElseIf x.Level = 3 Then
                If 显示错误信息ToolStripMenuItem.Checked = False Then
                    Continue For
                End If
            End If

            With ListView1.Items.Add(x.Level.ToString, "", x.Level)
                .SubItems.Add(x.SerialNo)
                .SubItems.Add(x.Info)
                .SubItems.Add(x.Target)
            End With
        Next
    End Sub

    Private Sub 显示正常信息ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 显示正常信息ToolStripMenuItem.Click
        显示正常信息ToolStripMenuItem.Checked = Not 显示正常信息ToolStripMenuItem.Checked
        ' The Checked state is flipped by hand before the rebuild, so RefreshItems sees the new
        ' filter state.
        RefreshItems()
    End Sub

    Private Sub 显示提示信息ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 显示提示信息ToolStripMenuItem.Click
        显示提示信息ToolStripMenuItem.Checked = Not 显示提示信息ToolStripMenuItem.Checked
        RefreshItems()
    End Sub

    Private Sub 显示警告信息ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 显示警告信息ToolStripMenuItem.Click
        显示警告信息ToolStripMenuItem.Checked = Not 显示警告信息ToolStripMenuItem.Checked
        RefreshItems()
    End Sub

    Private Sub 显示错误信息ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 显示错误信息ToolStripMenuItem.Click
        显示错误信息ToolStripMenuItem.Checked = Not 显示错误信息ToolStripMenuItem.Checked
        RefreshItems()
    End Sub

    ''' <summary>
    ''' Counts come from entries, not the ListView, so the labels include hidden levels. Clamping in
    ''' AddItem means every entry falls into one of the four counts, and their sum equals the total
    ''' shown.
    ''' </summary>
    Private Sub ContextMenuStrip1_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening

        On Error Resume Next

        Dim normal As Integer = 0
        Dim tip As Integer = 0
        Dim warning As Integer = 0
        Dim [error] As Integer = 0

        For Each x In entries
            If x.Level = 0 Then
                normal = normal + 1
            ElseIf x.Level = 1 Then
                tip = tip + 1
            ElseIf x.Level = 2 Then
                warning = warning + 1
            ElseIf x.Level = 3 Then
                [error] = [error] + 1
            End If
        Next

        显示正常信息ToolStripMenuItem.Text = "显示正常信息【" & normal.ToString & "】"
        显示提示信息ToolStripMenuItem.Text = "显示提示信息【" & tip.ToString & "】"
        显示警告信息ToolStripMenuItem.Text = "显示警告信息【" & warning.ToString & "】"
        显示错误信息ToolStripMenuItem.Text = "显示错误信息【" & [error].ToString & "】"

        tsTotal.Text = "总共：" & entries.Count.ToString & "行"
    End Sub

    Private Sub ListView1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListView1.SelectedIndexChanged
        On Error Resume Next

        If ListView1.SelectedItems.Count = 1 Then
            Dim txt As String = ""
            Dim li As ListViewItem = ListView1.SelectedItems(0)
            Dim bttext As String = li.Name
            If bttext = "0" Then
                bttext = "正常"
            ElseIf bttext = "1" Then
                bttext = "提示"
            ElseIf bttext = "2" Then
                bttext = "警告"
            ElseIf bttext = "3" Then
                bttext = "错误"
            End If

            ' The level and serial number go on the first line, with the info and target text on
            ' separate lines below.
            txt = bttext & vbTab & li.SubItems(1).Text & vbNewLine & li.SubItems(2).Text & vbNewLine & li.SubItems(3).Text
            ' MousePosition is in screen coordinates, so it is shifted by 10 pixels and converted
            ' to ListView client coordinates. The tooltip then shows there for 5000 ms.
            ToolTip1.Show(txt, ListView1, ListView1.PointToClient(New Point(Control.MousePosition.X + 10, Control.MousePosition.Y + 10)), 5000)
            ToolTip1.Active = True
        End If
    End Sub
End Class
