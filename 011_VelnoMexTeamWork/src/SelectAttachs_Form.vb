' Collects file paths into a list view, from an open-file dialog or by drag and drop, and writes
' them into an Excel column starting at a cell the user picks. Each list item keeps the full path
' as its Name and shows either that path or only the file name as its Text, following the
' show-path checkbox. On confirm without matching, the paths are written in list order. With
' matching, each cell of the chosen source range is paired with an attachment, by exact name or by
' a character-overlap score, and the results go one row per source cell below the target cell.
Imports Excel = Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Core
Imports Microsoft.VisualBasic.FileIO
Imports VelnoMex.Utils
Imports VelnoMex.Constant
Imports VelnoMex.Component
Imports System.IO

Public Class SelectAttachs_Form

    ''' <summary>
    ''' Errors are ignored here, so a step that fails, such as passing the current Excel selection
    ''' to the range box, is skipped and loading goes on.
    ''' </summary>
    Private Sub SelectAttachs_Form_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next

        ListView1.View = View.Details
        With ListView1
            .Columns.Add("附件", 410)

        End With

        EnableDragFile(Me.ListView1)

        Me.Textbox_rng1.Init(GLB.xlApp.Selection)

        refreshUI()
    End Sub

    Private Sub 浏览ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles 浏览ToolStripMenuItem.Click
        Dim ddlg As New OpenFileDialog
        ddlg.Title = "请选择文件(可按住Ctrl、Shift等进行多选)"
        ddlg.Filter = "所有文件|*.*|Excel文件|*.xl*"
        ddlg.Multiselect = True

        If ddlg.ShowDialog <> Windows.Forms.DialogResult.OK Then Exit Sub

        Dim lst As List(Of String) = ddlg.FileNames.ToList
        '把文件路径加入listview
        For Each file As String In lst
            ' The full path is the item key (Name), which later steps read back; the same file
            ' added twice gives two items.
            ListView1.Items.Add(file, IIf(ckShowPath.Checked, file, Path.GetFileName(file)), 0)
        Next file

    End Sub

    '**********************************************
    '移除选中
    '*********************************************
    Private Sub 删除选中ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles 删除选中ToolStripMenuItem.Click
        On Error Resume Next
        If Not ListView1.SelectedItems.Count > 0 Then Exit Sub

        For Each item As ListViewItem In ListView1.SelectedItems
            ListView1.Items.Remove(item)
        Next

    End Sub

    '*********************************************
    '清空
    '*********************************************
    Private Sub 删除全部ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles 删除全部ToolStripMenuItem.Click
        ListView1.Items.Clear()
    End Sub

    ''' <summary>
    ''' These buttons reuse the menu handlers, which never read the sender.
    ''' </summary>
    Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click
        浏览ToolStripMenuItem_Click(Nothing, e)
    End Sub

    Private Sub btnDelSelect_Click(sender As Object, e As EventArgs) Handles btnDelSelect.Click
        删除选中ToolStripMenuItem_Click(Nothing, e)
    End Sub

    Private Sub btnDelAll_Click(sender As Object, e As EventArgs) Handles btnDelAll.Click
        删除全部ToolStripMenuItem_Click(Nothing, e)
    End Sub
    '*********************************************
    '显示/隐藏路径
    '*********************************************
    Private Sub ckShowPath_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles ckShowPath.CheckedChanged
        On Error Resume Next
        ' Text is rebuilt from the full path kept in Name, so toggling back and forth loses
        ' nothing.
        For Each item As ListViewItem In ListView1.Items
            If ckShowPath.Checked Then
                item.Text = item.Name
            Else
                item.Text = Path.GetFileName(item.Name)
            End If
        Next

    End Sub


#Region "DragDrop"
    ''' <summary>
    ''' Handlers are attached at run time, so any list view passed in accepts dropped files.
    ''' </summary>
    Sub EnableDragFile(ByVal lv As ListView)
        lv.AllowDrop = True
        AddHandler lv.DragEnter, AddressOf ListView_DragEnter
        AddHandler lv.DragOver, AddressOf ListView_DragOver
        AddHandler lv.DragDrop, AddressOf ListView_DragDrop
    End Sub

    Private Shared Sub ListView_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        ' Any data is allowed in while dragging; the drop handler then keeps only file-drop data.
        e.Effect = DragDropEffects.All
    End Sub

    Private Sub ListView_DragOver(sender As Object, e As System.Windows.Forms.DragEventArgs)
        e.Effect = DragDropEffects.All
    End Sub
    Private Sub ListView_DragDrop(sender As Object, e As System.Windows.Forms.DragEventArgs)
        On Error Resume Next
        Dim list As ListView = CType(sender, ListView)
        If e.Data.GetDataPresent(DataFormats.FileDrop, False) Then '文件
            ' Dropped folders arrive as paths too and are added like files.
            Dim fileList() As String = CType(e.Data.GetData(DataFormats.FileDrop), String())

            For Each file As String In fileList
                list.Items.Add(file, IIf(ckShowPath.Checked, file, Path.GetFileName(file)), 0)
            Next
        End If

    End Sub
#End Region


    '*********************************************
    '退出
    '*********************************************
    Private Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.Click
        Close()
    End Sub

    '*********************************************
    '确认添加
    '*********************************************
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        On Error Resume Next
        If Not ListView1.Items.Count > 0 Then
            CommHelper.MSGTT("请先添加附件", MsgBoxStyle.OkOnly, "办公助手")
            Exit Sub
        End If

        '是否匹配
        Dim usematch As Boolean = CheckBox1.Checked

        Dim orgrng As Excel.Range = Me.Textbox_rng1.GetRange()
        If usematch Then
            ' Trimming to the used range keeps whole-column selections short; for example, column
            ' A with used range A1:C20 becomes A1:A20. The result is Nothing when the selection
            ' lies wholly outside used cells.
            orgrng = orgrng.Application.Intersect(orgrng, orgrng.Worksheet.UsedRange)
            If orgrng Is Nothing Then
                CommHelper.MSGTT("请选择有效区域", MsgBoxStyle.OkOnly, "办公助手")
                Exit Sub
            End If
        End If

        ' Type 8 asks for a range; on cancel, the assignment fails under Resume Next, tarRng stays
        ' Nothing and the sub exits.
        Dim tarRng As Excel.Range = GLB.xlApp.InputBox("选择一个起始单元格，用于存放附件", "存放位置", , , , , , 8)
        If tarRng Is Nothing Then Exit Sub
        ' From here on, errors, including those raised in the called import methods, jump to the
        ' message at WriteFailed.
        On Error GoTo WriteFailed
        ' A multi-cell pick is reduced to its top-left cell.
        tarRng = tarRng.Cells(1, 1)
        '附件
        Dim lst As New List(Of String)
        For i As Integer = 0 To ListView1.Items.Count - 1
            lst.Add(ListView1.Items(i).Name)
        Next
        '不匹配直接粘贴到指定位置
        If Not usematch Then
            For i As Integer = 0 To lst.Count - 1
                ' Writes plain path text, one attachment per row downward.
                tarRng.Offset(i, 0).Value = lst(i) '不带超链接
            Next
            Exit Sub
        End If

        '匹配
        If ckMohu.Checked Then
            ' The fuzzy path removes matched entries from lst.
            DoImportAtts_Mohu(lst, orgrng, tarRng)
        Else
            DoImportAtts_Regular(lst, orgrng, tarRng)
        End If

        Exit Sub
WriteFailed:
        CommHelper.MSGTT("写入结果失败：" & Err.Description, MsgBoxStyle.OkOnly, "办公助手")
    End Sub

    'mohu
    Private Sub DoImportAtts_Mohu(ByVal lst As List(Of String), ByVal org As Excel.Range, ByVal tar As Excel.Range)
        On Error Resume Next
        '匹配
        Dim matchresault As New List(Of String)
        ' Each source cell adds exactly one entry, blank if unmatched, so output row i lines up
        ' with the i-th cell of the range.
        For Each rng As Excel.Range In org.Cells
            Dim orgtxt As String = CType(rng.Value, String)
            If orgtxt Is Nothing Then orgtxt = ""
            If orgtxt = "" Then
                matchresault.Add("")
                Continue For
            End If

            '找最适合的
            Dim score As Double = 0
            Dim attidx% = -1
            '从后往前匹配
            For u As Integer = lst.Count - 1 To 0 Step -1

                Dim attn$ = Path.GetFileNameWithoutExtension(lst(u)).ToLower
                If orgtxt.Length > 0 Then
                    Dim rate# = Me.GetMohuMatchRate(attn, orgtxt.ToLower)
                    If rate > 0 Then
                        If rate >= score Then
                            score = rate
                            attidx = u
                        End If
                    End If

                End If
            Next
            '将找到的从匹配中去除
            If attidx >= 0 Then
                matchresault.Add(lst(attidx))
                ' Removing the match means each attachment is given to at most one cell; later
                ' cells pick from what is left.
                lst.RemoveAt(attidx)
            Else
                matchresault.Add("")
            End If

        Next
        '结果输出
        On Error GoTo 0
        For i As Integer = 0 To matchresault.Count - 1
            tar.Offset(i, 0).Value = matchresault(i)
        Next

    End Sub

    ''' <summary>
    ''' 求两个字符串相同字符的比率
    ''' </summary>
    Private Function GetMohuMatchRate(ByVal s1 As String, s2 As String) As Double
        On Error Resume Next

        If s2 Is Nothing Or s2.Length = 0 Then
            Return 0
        End If
        If s1 Is Nothing Or s1.Length = 0 Then Return 0


        Dim t1$ = ""
        Dim t2$ = ""
        If s1.Length < s2.Length Then
            t1 = s1 : t2 = s2
        Else
            t1 = s2 : t2 = s1

        End If
        Dim cnt As Integer = 0
        For i As Integer = 0 To t1.Length - 1
            If t2.IndexOf(t1.Substring(i, 1)) >= 0 Then
                cnt += 1
            End If
        Next
        Return cnt / t2.Length

    End Function

    '常规匹配
    Private Sub DoImportAtts_Regular(ByVal lst As List(Of String), ByVal org As Excel.Range, ByVal tar As Excel.Range)
        On Error Resume Next
        Dim matchresault As New List(Of String)
        For Each rng As Excel.Range In org.Cells
            Dim orgtxt As String = CType(rng.Value, String)
            If orgtxt Is Nothing Then orgtxt = ""
            If orgtxt = "" Then
                matchresault.Add("")
                Continue For
            End If
            Dim findedatt$ = ""
            '找最适合的
            For u As Integer = lst.Count - 1 To 0 Step -1
                Dim attN$ = lst(u)
                Dim nm$ = Path.GetFileNameWithoutExtension(lst(u)).ToLower
                Dim namee$ = Path.GetFileName(lst(u)).ToLower
                If orgtxt.Length > 0 Then
                    If nm = orgtxt.ToLower Or namee = orgtxt.ToLower Then
                        findedatt = attN
                        Exit For
                    End If
                End If
            Next
            If findedatt <> "" Then
                matchresault.Add(findedatt)
            Else
                matchresault.Add("")
            End If

        Next
        '结果输出
        On Error GoTo 0
        For i As Integer = 0 To matchresault.Count - 1
            tar.Offset(i, 0).Value = matchresault(i) '不加超链接
        Next
    End Sub


    ''' <summary>
    ''' Unchecking matching also clears the fuzzy option, so fuzzy matching never runs without
    ''' matching.
    ''' </summary>
    Private Sub refreshUI()
        On Error Resume Next
        If CheckBox1.Checked = True Then
            ckMohu.Enabled = True
            PanelMatchArea.Enabled = True
        Else
            ckMohu.Enabled = False : ckMohu.Checked = False
            PanelMatchArea.Enabled = False
        End If

    End Sub

    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        refreshUI()
    End Sub
End Class
