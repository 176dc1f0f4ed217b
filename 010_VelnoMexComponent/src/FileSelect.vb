' Keeps an ordered list of workbook file paths in a ListView, filled from a file dialog, a folder
' scan, drag and drop, or a range of worksheet cells, and emptied by removing selected or all
' entries. Each item's key holds the full path and its text shows either the path or just the file
' name, according to ckShowPath. GetFileList reads the keys back in display order, so reordering
' items by the move and sort commands changes the order callers receive. Most paths that add or
' remove items also rewrite the column header with the item count and raise FileListChanged.
' Sorting works on file names only, through three nested comparers, and rebuilds the list from the
' sorted result.
Imports System.ComponentModel
Imports VelnoMex.Constant
Imports VelnoMex.Utils
Imports Microsoft.Office.Interop.Excel

''' <summary>
''' Every item must keep its full path in Name, since GetFileList, the sort and the show-path toggle
''' all rebuild what they need from that key rather than from the displayed text.
''' </summary>
Public Class FileSelect
    Public Sub New()
        '添加任何初始化之类
        InitializeComponent()
    End Sub

    Private Sub FileSelect_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        On Error Resume Next

        Me.ListView1.View = View.Details
        ' The single column is sized from the control's width at load time, leaving a small
        ' margin.
        Me.ListView1.Columns.Add("文件名", Me.ListView1.Width - 10)

        ' Drag-and-drop is wired here rather than in the designer, so dropping files and folders
        ' works as soon as the control loads.
        EnableDragFile(Me.ListView1)
    End Sub

    ''' <summary>
    ''' 获取文件地址
    ''' </summary>
    Public Function GetFileList() As List(Of String)
        On Error Resume Next
        GetFileList = New List(Of String)
        ' Item Name holds the full path even when the text shows only the file name, so callers
        ' always get full paths in current display order.
        For Each m As ListViewItem In Me.ListView1.Items
            GetFileList.Add(m.Name)
        Next
    End Function

    ''' <summary>
    ''' Subscribers receive ListView1 as sender, not this control.
    ''' </summary>
    Public Delegate Sub FileListChangedHandler(ByVal sender As Object, ByVal e As EventArgs)

    Public Event FileListChanged As FileListChangedHandler

    ''' <summary>
    ''' 浏览文件
    ''' </summary>
    Private Sub 浏览ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 浏览ToolStripMenuItem.Click

        Dim dialog As New OpenFileDialog()
        dialog.Title = "请指定要读取的Excel文件"
        ' The first filter entry accepts both extensions, so it is the default choice.
        dialog.Filter = "全部Excel文件(*.xls;*.xlsx)|*.xls;*.xlsx|Excel 97-2003 Workbook(*.xls)|*.xls|Excel Workbook(*.xlsx)|*.xlsx"
        dialog.Multiselect = True
        Dim isok = dialog.ShowDialog()
        If isok <> DialogResult.OK Then
            Return
        End If

        Dim lst = dialog.FileNames.ToList
        For Each m In lst
            ' Names starting with "~$" are skipped, such as the owner files Excel keeps beside
            ' open workbooks; the length check keeps Substring(0, 2) from failing on one-character
            ' names.
            If System.IO.Path.GetFileName(m).Length >= 2 Then
                If System.IO.Path.GetFileName(m).Substring(0, 2) = "~$" Then
                    Continue For
                End If
            End If
            ' Key is the full path; the image index is always 0. Adding the same path twice gives
            ' two items, since nothing checks for duplicates.
            Me.ListView1.Items.Add(m, IIf(ckShowPath.Checked, m, IO.Path.GetFileName(m)), 0)
        Next

        ' The header shows the total count after the addition, e.g. 3 existing plus 2 picked gives
        ' "文件名(5个)".
        Me.ListView1.Columns(0).Text = "文件名(" & Me.ListView1.Items.Count & "个)"

        RaiseEvent FileListChanged(Me.ListView1, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' 添加文件夹下的文件
    ''' </summary>
    Private Sub 添加文件夹ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 添加文件夹ToolStripMenuItem.Click
        Dim dialog = New FolderBrowserDialog()
        dialog.Description = "遍历目录"
        Dim isok = dialog.ShowDialog()
        If isok <> DialogResult.OK Then
            Return
        End If

        Dim dirctory = dialog.SelectedPath
        ' Guards against a path that vanished between picking and scanning.
        If Not IO.Directory.Exists(dirctory) Then
            Return
        End If

        Dim allfile As Boolean = False
        ' The answer is passed to DirFileList as its last argument, choosing whether subfolders
        ' are included.
        If CommHelper.MSGTT("是否包含子文件夹?", MsgBoxStyle.YesNo, "温馨提示") = MsgBoxResult.Yes Then
            allfile = True
        End If


        Dim lst As New List(Of String)
        ' The "*.*" pattern lets any file type through; only the "~$" rule below filters the
        ' result.
        FileHelper.DirFileList(dirctory, "*.*", lst, allfile)

        For Each m In lst
            If System.IO.Path.GetFileName(m).Length >= 2 Then
                If System.IO.Path.GetFileName(m).Substring(0, 2) = "~$" Then
                    Continue For
                End If
            End If
            Me.ListView1.Items.Add(m, IIf(ckShowPath.Checked, m, IO.Path.GetFileName(m)), 0)
        Next

        Me.ListView1.Columns(0).Text = "文件名(" & Me.ListView1.Items.Count & "个)"
        RaiseEvent FileListChanged(Me.ListView1, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' 删除选中的文件
    ''' </summary>
    Private Sub 删除选中ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 删除选中ToolStripMenuItem.Click
        On Error Resume Next
        ' With nothing selected the handler returns before the header and event, so no change is
        ' reported.
        If Me.ListView1.SelectedItems.Count <= 0 Then
            Return
        End If

        For Each m As ListViewItem In Me.ListView1.SelectedItems
            Me.ListView1.Items.Remove(m)
        Next

        Me.ListView1.Columns(0).Text = "文件名(" & Me.ListView1.Items.Count & "个)"
        RaiseEvent FileListChanged(Me.ListView1, EventArgs.Empty)
    End Sub


    ''' <summary>
    ''' 清空文件列表
    ''' </summary>
    Private Sub 删除全部ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 删除全部ToolStripMenuItem.Click
        ' Clearing still raises FileListChanged, with a count of 0 in the header.
        Me.ListView1.Items.Clear()
        Me.ListView1.Columns(0).Text = "文件名(" & Me.ListView1.Items.Count & "个)"
        RaiseEvent FileListChanged(Me.ListView1, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' 浏览文件
    ''' </summary>
    Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click
        浏览ToolStripMenuItem_Click(Nothing, e)
    End Sub

    ''' <summary>
    ''' 删除选中的文件
    ''' </summary>
    Private Sub btnDelSelect_Click(sender As Object, e As EventArgs) Handles btnDelSelect.Click
        删除选中ToolStripMenuItem_Click(Nothing, e)
    End Sub

    ''' <summary>
    ''' 清空文件列表
    ''' </summary>
    Private Sub btnDelAll_Click(sender As Object, e As EventArgs) Handles btnDelAll.Click
        删除全部ToolStripMenuItem_Click(Nothing, e)
    End Sub

    ''' <summary>
    ''' 展示地址/文件名
    ''' </summary>
    Private Sub ckShowPath_CheckedChanged(sender As Object, e As EventArgs) Handles ckShowPath.CheckedChanged
        On Error Resume Next

        ' Only the displayed text changes; Name keeps the full path, so toggling back restores it
        ' without loss.
        For Each m As ListViewItem In Me.ListView1.Items
            If ckShowPath.Checked Then
                m.Text = m.Name
            Else
                m.Text = System.IO.Path.GetFileName(m.Name)
            End If
        Next
    End Sub


    Private Sub btnUp_Click(sender As Object, e As EventArgs) Handles btnUp.Click
        上移ToolStripMenuItem_Click(Nothing, EventArgs.Empty)
    End Sub
    Private Sub btnDown_Click(sender As Object, e As EventArgs) Handles btnDown.Click
        下移ToolStripMenuItem_Click(Nothing, EventArgs.Empty)
    End Sub
    Private Sub 上移ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 上移ToolStripMenuItem.Click
        On Error Resume Next
        ' Moving needs exactly one selected item; multi-selection is ignored.
        If Me.ListView1.SelectedItems.Count <> 1 Then
            Return
        End If

        ' Index 0 is already at the top, so nothing moves.
        Dim x As Integer = Me.ListView1.SelectedItems(0).Index
        If x <= 0 Then
            Return
        End If

        ' Name and text are copied because the move inserts a new item and removes the old one
        ' instead of relocating it; e.g. for x = 3 the copy goes to index 2, pushing the original
        ' to index 4, which is then removed.
        Dim itemName = Me.ListView1.SelectedItems(0).Name
        Dim itemText = Me.ListView1.SelectedItems(0).Text

        '前面插入元素
        Me.ListView1.Items.Insert(x - 1, itemName, itemText, 0)
        '删除后面的
        Me.ListView1.Items.RemoveAt(x + 1)
        '选中当前操作对象
        Me.ListView1.Items(x - 1).Selected = True

    End Sub

    Private Sub 下移ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 下移ToolStripMenuItem.Click
        On Error Resume Next
        If Me.ListView1.SelectedItems.Count <> 1 Then
            Return
        End If

        Dim x As Integer = Me.ListView1.SelectedItems(0).Index
        ' The last item cannot move down.
        If x >= Me.ListView1.Items.Count - 1 Then
            Return
        End If

        ' Moving down inserts the copy after the next item, e.g. for x = 1 at index 3; removing
        ' index 1 then leaves the copy at index 2, which is selected.
        Dim itemName = Me.ListView1.SelectedItems(0).Name
        Dim itemText = Me.ListView1.SelectedItems(0).Text

        '插入一个
        Me.ListView1.Items.Insert(x + 2, itemName, itemText, 0)
        '删除原来的
        Me.ListView1.Items.RemoveAt(x)
        '选中当前操作对象
        Me.ListView1.Items(x + 1).Selected = True

    End Sub


    ''' <summary>
    ''' Can be applied to any ListView; dropped items go into the list that raised the drop, but the
    ''' event still names ListView1.
    ''' </summary>
    Public Sub EnableDragFile(ByVal lv As ListView)
        lv.AllowDrop = True
        AddHandler lv.DragEnter, AddressOf LV_DragEnter
        AddHandler lv.DragOver, AddressOf LV_DragOver
        AddHandler lv.DragDrop, AddressOf LV_DragDrop
    End Sub

    Private Shared Sub LV_DragEnter(ByVal sender As Object, ByVal e As DragEventArgs)
        ' Every effect is accepted on entry and while hovering, so the cursor never shows a
        ' refused drop; filtering happens in LV_DragDrop.
        e.Effect = DragDropEffects.All
    End Sub

    Private Sub LV_DragOver(ByVal sender As Object, ByVal e As DragEventArgs)
        e.Effect = DragDropEffects.All
    End Sub

    Private Sub LV_DragDrop(ByVal sender As Object, ByVal e As DragEventArgs)
        On Error Resume Next

        Dim lv As ListView = DirectCast(sender, ListView)
        ' Only file-system drops are handled; other data is ignored and raises no event.
        If e.Data.GetDataPresent(DataFormats.FileDrop, False) Then
            Dim files() As String = DirectCast(e.Data.GetData(DataFormats.FileDrop), String())
            For Each f In files
                ' Dropped files are added directly; dropped folders are scanned like the folder
                ' menu command, with one subfolder question per folder.
                If IO.File.Exists(f) Then

                    If System.IO.Path.GetFileName(f).Length >= 2 Then
                        If System.IO.Path.GetFileName(f).Substring(0, 2) = "~$" Then
                            Continue For
                        End If
                    End If
                    lv.Items.Add(f, IIf(ckShowPath.Checked, f, IO.Path.GetFileName(f)), 0)
                ElseIf IO.Directory.Exists(f) Then
                    Dim allfile As Boolean = False
                    If CommHelper.MSGTT("是否包含文件夹" & f & "下的子文件夹?", MsgBoxStyle.YesNo, "温馨提示") = MsgBoxResult.Yes Then
                        allfile = True
                    End If

                    Dim lst As New List(Of String)
                    FileHelper.DirFileList(f, "*.*", lst, allfile)

                    For Each m In lst
                        If System.IO.Path.GetFileName(m).Length >= 2 Then
                            If System.IO.Path.GetFileName(m).Substring(0, 2) = "~$" Then
                                Continue For
                            End If
                        End If
                        lv.Items.Add(m, IIf(ckShowPath.Checked, m, IO.Path.GetFileName(m)), 0)
                    Next
                End If
            Next
            ' Header and event are updated once after all dropped entries are processed, not per
            ' file.
            lv.Columns(0).Text = "文件名(" & lv.Items.Count & "个)"
            RaiseEvent FileListChanged(Me.ListView1, EventArgs.Empty)
        End If
    End Sub


    ''' <summary>
    ''' Plain ordering with Visual Basic's string operators, so the project's Option Compare setting
    ''' decides case handling; "A10" sorts before "A9".
    ''' </summary>
    Class StringComparer1
        Implements IComparer(Of String)

        Public Function Compare(x As String, y As String) As Integer Implements IComparer(Of String).Compare
            On Error Resume Next

            ' The comparison uses the strings' own relational operators.
            If x > y Then
                Return 1
            ElseIf x < y Then
                Return -1
            Else
                Return 0
            End If

        End Function
    End Class

    ''' <summary>
    ''' Compares names with embedded numbers by value, also looking at the character right after
    ''' each digit run.
    ''' </summary>
    Class StringComparer_Smart
        Implements IComparer(Of String)

        Public Function Compare(x As String, y As String) As Integer Implements IComparer(Of String).Compare
            On Error Resume Next

            ' Both strings are uppercased first, so letter case never decides the order.
            x = x.ToUpper
            y = y.ToUpper

            Dim minLen As Integer = x.Length
            ' minLen becomes the shorter length, so indexing x(i) and y(i) stays in range.
            If x.Length < y.Length Then minLen = x.Length Else minLen = y.Length

            Dim c1, c2 As Char
            Dim result As Integer = 0
            For i As Integer = 0 To minLen - 1
                c1 = x(i)
                c2 = y(i)
                ' Number handling starts only where both names have a digit at the same index.
                If c1 >= "0" And c1 <= "9" And c2 >= "0" And c2 <= "9" Then

                    ' CalNum_Pos returns the digit run plus the first character after it, e.g.
                    ' "FILE12B" at index 4 gives "12B".
                    Dim s1 = CalNum_Pos(x, i)
                    Dim s2 = CalNum_Pos(y, i)

                    ' When both runs end the string they are compared as numbers and the
                    ' comparison stops, equal or not. Otherwise the pure digit runs from CalcNum
                    ' decide, e.g. "FILE12B" against "FILE3B" compares 12 with 3 and returns 1; on
                    ' equal values the trailing-character cases follow.
                    If IsNumeric(s1) And IsNumeric(s2) Then
                        If CDbl(s1) > CDbl(s2) Then
                            result = 1
                            Exit For
                        ElseIf CDbl(s1) < CDbl(s2) Then
                            result = -1
                            Exit For
                        Else
                            Exit For
                        End If

                    ElseIf CDbl(CalcNum(x, i)) > CDbl(CalcNum(y, i)) Then
                        result = 1
                        Exit For
                    ElseIf CDbl(CalcNum(x, i)) < CDbl(CalcNum(y, i)) Then
                        result = -1
                        Exit For
                    ElseIf IsNumeric(s1) And Not IsNumeric(s2) Then
                        result = -1
                        Exit For
                    ElseIf Not IsNumeric(s1) And IsNumeric(s2) Then
                        result = 1
                        Exit For
                    Else
                        If s1 > s2 Then
                            result = 1
                            Exit For
                        ElseIf s1 < s2 Then
                            result = -1
                            Exit For
                        Else

                        End If

                    End If

                    ' After equal numbers the index jumps past the shorter run; with the loop's
                    ' own increment the next compared character is the one after it.
                    Dim jmp As Integer = 0
                    If s1.Length > s2.Length Then
                        jmp = s2.Length - 1
                    Else
                        jmp = s1.Length - 1
                    End If

                    If jmp >= 0 Then
                        i += jmp
                    End If

                Else

                    ' Non-digit positions are compared as single characters, the first difference
                    ' deciding.
                    If c1 > c2 Then
                        result = 1
                        Exit For
                    ElseIf c1 < c2 Then
                        result = -1
                        Exit For
                    Else

                    End If

                End If

            Next

            ' A tie over the shared length is broken by length, the longer name sorting after; any
            ' negative value places x first.
            If result = 0 Then
                If x.Length > y.Length Then
                    result = 1
                ElseIf x.Length < y.Length Then
                    result = -11
                End If
            End If


            Return result

        End Function
        ''' <summary>
        ''' Collects the consecutive digits of a starting at index b, stopping at the first
        ''' non-digit; returns an empty string if a(b) is not a digit.
        ''' </summary>
        Private Function CalcNum(ByVal a As String, ByVal b As Integer) As String
            On Error Resume Next

            Dim s As String = ""
            Dim c As Char
            For i As Integer = b To a.Length - 1
                c = a(i)
                If c >= "0" And c <= "9" Then
                    s += c
                Else
                    Exit For
                End If
            Next
            Return s
        End Function

        ''' <summary>
        ''' Like CalcNum but keeps the first non-digit character too, so a run followed by more text
        ''' is not numeric.
        ''' </summary>
        Private Function CalNum_Pos(ByVal a As String, ByVal b As Integer) As String
            On Error Resume Next

            Dim s As String = ""
            Dim c As Char
            For i As Integer = b To a.Length - 1
                c = a(i)
                If c >= "0" And c <= "9" Then
                    s += c
                Else
                    s += c
                    Exit For
                End If
            Next
            Return s
        End Function


        ''' <summary>
        ''' Returns the digit run of a starting at index c, the same scan as the two-argument
        ''' CalcNum.
        ''' </summary>
        Private Function CalcNum(ByVal a As String, b As String, ByVal c As Integer, ByRef startpos As String, ByRef endpos As String) As String
            On Error Resume Next
            Dim s As String = ""
            Dim m As Char
            For i As Integer = c To a.Length - 1
                m = a(i)
                If m >= "0" And m <= "9" Then
                    s += m
                Else

                    Exit For
                End If
            Next

            Return s
        End Function
    End Class

    ''' <summary>
    ''' Natural ordering: digit runs at the same index compare by numeric value, so "A9" sorts
    ''' before "A10".
    ''' </summary>
    Class StringComparer_Num
        Implements IComparer(Of String)

        Public Function Compare(x As String, y As String) As Integer Implements IComparer(Of String).Compare
            On Error Resume Next

            x = x.ToUpper
            y = y.ToUpper

            Dim minLen As Integer = x.Length
            If x.Length < y.Length Then minLen = x.Length Else minLen = y.Length

            Dim c1, c2 As Char
            Dim result As Integer = 0
            For i As Integer = 0 To minLen - 1
                c1 = x(i)
                c2 = y(i)

                If c1 >= "0" And c1 <= "9" And c2 >= "0" And c2 <= "9" Then

                    ' Each run is taken whole, e.g. "A10" and "A9" at index 1 give "10" and "9".
                    Dim s1 = DCalcNum(x, i)
                    Dim s2 = DCalcNum(y, i)
                    ' Decimal conversion allows runs longer than Integer or Long can hold.
                    If Convert.ToDecimal(s1) > Convert.ToDecimal(s2) Then
                        result = 1
                        Exit For    '没有比较出来大小，就继续依次比较下面的字符，如果没有比较出大小，说明一致，则进行截断 s1.Length - 1
                    ElseIf Convert.ToDecimal(s1) < Convert.ToDecimal(s2) Then
                        result = -1
                        Exit For
                    Else

                    End If

                    ' Equal values let the scan skip the shorter run; e.g. "A12B" against "A12C"
                    ' jumps from index 1 to 2, then compares 'B' with 'C' and returns -1.
                    Dim jmp As Integer = 0
                    If s1.Length > s2.Length Then
                        jmp = s2.Length - 1
                    Else
                        jmp = s1.Length - 1
                    End If

                    If jmp >= 0 Then
                        i += jmp
                    End If

                Else
                    If c1 > c2 Then
                        result = 1
                        Exit For
                    ElseIf c1 < c2 Then
                        result = -1
                        Exit For
                    Else

                    End If
                End If

            Next

            ' Names equal over their shared length order by length, the shorter first.
            If result = 0 Then
                If x.Length > y.Length Then
                    result = 1
                ElseIf x.Length < y.Length Then
                    result = -11
                End If
            End If


            Return result

        End Function
        ''' <summary>
        ''' Returns the digits of a from index b up to the first non-digit, or an empty string when
        ''' a(b) is not one.
        ''' </summary>
        Private Function DCalcNum(ByVal a As String, ByVal b As Integer) As String
            On Error Resume Next

            Dim s As String = ""
            Dim c As Char
            For i As Integer = b To a.Length - 1
                c = a(i)
                If c >= "0" And c <= "9" Then
                    s += c
                Else
                    Exit For
                End If
            Next
            Return s
        End Function
    End Class


    ''' <summary>
    ''' Code 2 selects the smart comparer, 1 plain alphabetical and 0 numeric, as read by
    ''' CImproveFileListClick.
    ''' </summary>
    Private Sub 智能排序ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 智能排序ToolStripMenuItem.Click
        On Error Resume Next
        CImproveFileListClick(2)
    End Sub

    Private Sub 按字母排序ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 按字母排序ToolStripMenuItem.Click
        On Error Resume Next
        CImproveFileListClick(1)
    End Sub

    Private Sub 按数字排序ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 按数字排序ToolStripMenuItem.Click
        On Error Resume Next
        CImproveFileListClick(0)
    End Sub

    ''' <summary>
    ''' 重新排列文件排列顺序
    ''' </summary>
    ''' <param name="lst">排序后的文件地址</param>
    Private Function CDaoluanFileListClick(ByVal lst As List(Of String))
        ' The list is rebuilt from scratch in the given order, keeping the "~$" filter and the
        ' current show-path setting.
        On Error Resume Next

        Me.ListView1.Items.Clear()

        For Each m In lst

            If System.IO.Path.GetFileName(m).Length >= 2 Then
                If System.IO.Path.GetFileName(m).Substring(0, 2) = "~$" Then
                    Continue For
                End If
            End If
            Me.ListView1.Items.Add(m, IIf(ckShowPath.Checked, m, IO.Path.GetFileName(m)), 0)
        Next

        ' No FileListChanged is raised here, so a reorder alone is not reported to subscribers.
        Me.ListView1.Columns(0).Text = "文件名(" & Me.ListView1.Items.Count & "个)"

    End Function


    ''' <summary>
    ''' 排序
    ''' </summary>
    ''' <param name="t">0 按数字，1 按字母，其他 智能</param>
    Private Sub CImproveFileListClick(ByVal t As Integer)
        On Error Resume Next

        '文件名
        Dim lst As New List(Of String)
        '文件名（文件地址）
        Dim d As New Dictionary(Of String, String)

        ' Sorting works on file names alone, so the folder part of each path has no effect on the
        ' order.
        For Each m As ListViewItem In Me.ListView1.Items
            Dim fileName = System.IO.Path.GetFileName(m.Name)
            Dim fulname = m.Name

            lst.Add(fileName)
            ' The name-to-path map needs unique names to turn sorted names back into paths; two
            ' files with the same name in different folders stop the sort with a message and leave
            ' the list unchanged.
            If Not d.ContainsKey(fileName) Then
                d.Add(fileName, fulname)
            Else
                CommHelper.MSGTT("重名的文件：" & fileName, MsgBoxStyle.OkOnly, "温馨提示")
                Return
            End If
        Next

        '根据文件名排序
        If t = 0 Then
            ' List.Sort is not stable, but the unique-name rule above means no two entries are
            ' exactly equal.
            lst.Sort(New StringComparer_Num)
        ElseIf t = 1 Then
            lst.Sort(New StringComparer1)
        Else
            lst.Sort(New StringComparer_Smart)
        End If

        '排序后的文件地址
        Dim IFileDir As New List(Of String)
        ' Each sorted name maps back to exactly one full path through the dictionary.
        For Each m In lst
            IFileDir.Add(d(m))
        Next

        CDaoluanFileListClick(IFileDir)
    End Sub

    Private Sub 导出到单元格ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 导出到单元格ToolStripMenuItem.Click
        On Error Resume Next

        ' InputBox with Type 8 asks Excel for a cell reference and returns it as a Range.
        Dim rng As Range = GLB.xlApp.InputBox(Prompt:="请选择导出的单元格区域", Title:="导出到单元格", Type:=8)

        If rng Is Nothing Then
            Return
        End If

        ' Only the top-left cell of the selection anchors the output, whatever size was picked.
        rng = rng.Cells(1, 1)

        Dim ifile = GetFileList()
        Dim i As Integer = 0
        ' Paths are written downward one per row, e.g. three files with A1 chosen fill A1:A3,
        ' overwriting any existing values.
        For Each m In ifile
            rng.Offset(i, 0).Value = m
            i += 1
        Next

    End Sub

    Private Sub 从单元格导入ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 从单元格导入ToolStripMenuItem.Click

        On Error Resume Next


        ' Same Type 8 cell reference prompt as the export command.
        Dim rng As Range = GLB.xlApp.InputBox(Prompt:="请选择导入的单元格区域", Title:="从单元格导入", Type:=8)

        If rng Is Nothing Then
            Return
        End If

        ' Intersecting with the used range limits the loop to filled cells, so selecting a whole
        ' column does not walk every row.
        rng = rng.Application.Intersect(rng.Worksheet.UsedRange, rng)

        Dim lst As New List(Of String)
        For Each m As Range In rng.Cells
            ' Empty cells yield Nothing and blank text is skipped; values are not checked as
            ' existing files.
            Dim s As String = m.Value
            If s Is Nothing Then Continue For
            If s.Trim() = "" Then
                Continue For
            End If

            lst.Add(s)
        Next

        ' If no usable cell was found the list, header and event are left untouched.
        If lst.Count <= 0 Then
            Return
        End If

        ' Cell values go through the same "~$" filter and key/text rule as files added from
        ' dialogs.
        For Each m In lst
            If System.IO.Path.GetFileName(m).Length >= 2 Then
                If System.IO.Path.GetFileName(m).Substring(0, 2) = "~$" Then
                    Continue For
                End If
            End If
            Me.ListView1.Items.Add(m, IIf(ckShowPath.Checked, m, IO.Path.GetFileName(m)), 0)
        Next

        Me.ListView1.Columns(0).Text = "文件名(" & Me.ListView1.Items.Count & "个)"
        RaiseEvent FileListChanged(Me.ListView1, EventArgs.Empty)
    End Sub
End Class
