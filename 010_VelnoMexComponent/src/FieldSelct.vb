' Lets the user build two field lists for a collection step: key fields, and target fields each
' tagged with an aggregation type. Host code calls Init with a file picker and a sheet picker
' first. ReadAllFields then opens the first Excel file from the picker in the shared GLB.xlApp,
' takes the first matching worksheet and fills lvAll with its titles. The user copies entries from
' lvAll into lv1 (keys) and lv2 (targets), and callers read the result through GetKeyFields,
' GetTarFields and GetTitleRowIndex. _FieldMode switches between reading a title row and listing
' columns, and every mode change clears all three lists.
Imports System.IO
Imports VelnoMex.Constant
Imports VelnoMex.Utils
Imports Microsoft.Office.Interop

''' <summary>
''' 字段选择组件
''' </summary>
Public Class FieldSelct
    ''' <summary>
    ''' 文件选择组件
    ''' </summary>
    Dim _FileSelect1 As FileSelect = Nothing

    ''' <summary>
    ''' 表单选择组件
    ''' </summary>
    Dim _SheetSelect1 As WsCond = Nothing

    ''' <summary>
    ''' Holds VB Boolean values as an Integer: -1 (True) is title-row mode and 0 is free mode. The
    ''' start value -1 already means title mode.
    ''' </summary>
    Dim _FieldMode As Integer = -1

    Private Sub FieldSelct_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Goes through the property setter rather than the field, so labels are also updated and
        ' the lists cleared.
        isModeFieldName = True

    End Sub

    ''' <summary>
    ''' 获取关键字段
    ''' </summary>
    ''' <returns></returns>
    Public Function GetKeyFields() As List(Of String)
        Dim tmpArr As New List(Of String)
        ' Order follows lv1's display order, and entries are unique because Button1 keys items by
        ' their text.
        For Each it As ListViewItem In lv1.Items
            tmpArr.Add(it.Text)
        Next
        Return tmpArr
    End Function

    ''' <summary>
    ''' 获取目标字段
    ''' </summary>
    ''' <returns></returns>
    Public Function GetTarFields() As List(Of CollectAlg.FieldObj)
        Dim tmpArr As New List(Of CollectAlg.FieldObj)
        For Each it As ListViewItem In lv2.Items
            Dim tmpObj As New CollectAlg.FieldObj
            tmpObj.name = it.Text
            ' SubItems(1) is the aggregation type: Button3 and Button4 set it to 求和 on creation,
            ' and the context menu handlers change it.
            tmpObj.ftype = it.SubItems(1).Text
            tmpArr.Add(tmpObj)
        Next
        Return tmpArr
    End Function

    ''' <summary>
    ''' 获取用户设置的标题行序号
    ''' </summary>
    ''' <returns></returns>
    Public Function GetTitleRowIndex() As Integer
        ' NumericUpDown yields a Decimal. ReadWsTitle uses the same value as a 1-based row inside
        ' the used range.
        Return CInt(NumericUpDown1.Value)
    End Function

    ''' <summary>
    ''' 初始化组件
    ''' </summary>
    ''' <param name="_FileSelect1">文件选择组件</param>
    ''' <param name="_SheetSelect1">表单选择组件</param>
    Public Sub Init(_FileSelect1 As FileSelect, _SheetSelect1 As WsCond)
        Me._FileSelect1 = _FileSelect1
        Me._SheetSelect1 = _SheetSelect1
    End Sub

    ''' <summary>
    ''' 读取所有字段列表
    ''' </summary>
    Public Function ReadAllFields() As Boolean
        ' With Resume Next, a failed Open or sheet lookup leaves the variable Nothing instead of
        ' throwing. The Is Nothing checks and the Err.Description messages below rely on this.
        On Error Resume Next


        Dim ret As Boolean = False
        Dim tmpFullPath As String
        Dim tat As Excel.Workbook = Nothing
        Dim ws0 As Excel.Worksheet = Nothing

        ' Init must have been called before this.
        If _FileSelect1 Is Nothing Or _SheetSelect1 Is Nothing Then
            CommHelper.MSGTT("没有设置文件选择组件或表单选择组件，无法读取标题！")
            Return False
        End If

        ' Only the first Excel-type path from the picker is used, and other selected files are
        ' ignored.
        tmpFullPath = GetTemplBamStoreUrl(_FileSelect1.GetFileList())
        If tmpFullPath = "" Then
            CommHelper.MSGTT("请选择一个文件")
            Return False
        End If

        With GLB.xlApp
            ' Alerts are off so that opening does not stop on Excel prompts. Both settings are
            ' restored below on every path that reaches Open.
            .ScreenUpdating = False
            .DisplayAlerts = False
            tat = .Workbooks.Open(tmpFullPath) '打开文件
            If tat Is Nothing Then
                CommHelper.MSGTT("无法打开文件：" & tmpFullPath & vbCrLf & Err.Description)
            Else
                ' Only the first worksheet returned by the sheet picker's filter is read.
                ws0 = _SheetSelect1.GetFitWs(tat)(0) '拿到工作表

                If ws0 Is Nothing Then
                    CommHelper.MSGTT("无法打开文件：" & tmpFullPath & vbCrLf & Err.Description)
                Else
                    ret = ReadWsTitle(ws0)
                End If
            End If

            If Not tat Is Nothing Then
                ' Closing with False discards changes, so reading titles never saves the source
                ' file.
                tat.Close(False)
            End If
            ' Returns focus to the form hosting this control after the Excel work. FindForm gives
            ' Nothing when the control sits on no form, hence the check.
            Dim tmpFm As Form = Me.FindForm()
            If Not tmpFm Is Nothing Then
                tmpFm.Activate()
            End If
            .ScreenUpdating = True
            .DisplayAlerts = True

        End With

        If ret Then
            CommHelper.MSGTT("读取完毕，共读到标题：" & lvAll.Items.Count & "个")
        End If

        Return ret
    End Function

    ''' <summary>
    ''' 获取文件的URL
    ''' </summary>
    ''' <param name="Filelist">文件列表</param>
    ''' <returns>第一行文件Url</returns>
    Private Shared Function GetTemplBamStoreUrl(Filelist As List(Of String)) As String
        ' Returns the first path whose extension matches case-insensitively. For {"a.pptx",
        ' "b.XLSX"} it returns "b.XLSX", and an empty list gives "".
        For Each lf In Filelist
            Select Case Path.GetExtension(lf).ToLower()
                Case ".xls", ".xlsx", ".xlsm", ".xlsb", ".xlt"
                    Return lf
                ' PowerPoint files are skipped explicitly. Any other unmatched extension also
                ' falls through to the next path.
                Case ".ppt", ".pptx"
                    Continue For
            End Select
        Next
        Return ""
    End Function

    ''' <summary>
    ''' 读取工作表中的所有标题
    ''' </summary>
    ''' <param name="ws">工作表</param>
    ''' <returns>是否成功</returns>
    Private Function ReadWsTitle(ws As Excel.Worksheet) As Boolean
        On Error Resume Next
        Dim tmpRow As Integer = 0
        Dim tmpWs As Excel.Worksheet
        Dim tmpCellRange As Excel.Range

        ' The lists are cleared before the range check, so a failed read still leaves all three
        ' empty and no keys or targets from an earlier sheet remain.
        lvAll.Items.Clear()
        lv1.Items.Clear()
        lv2.Items.Clear()

        tmpWs = ws

        ' GLB.onlyDataArea is passed through to RangeHelper to decide which area counts as used.
        tmpCellRange = RangeHelper.GetUsedRange(tmpWs, GLB.onlyDataArea)
        If tmpCellRange Is Nothing Then
            CommHelper.MSGTT("无法创建单元格区域：" & Err.Description)
            Return False
        End If

        If _FieldMode = 0 Then
            '自由模式，将所有单元格填写到引用列表，无需指定行
            Dim tmpColCount As Integer = tmpCellRange.Columns.Count
            ' Free mode adds one entry per column of the used range, named from that column's
            ' first-row cell via RangeHelper.GetColName, whatever the cells contain.
            For i = 1 To tmpColCount
                Dim tmpCell As Excel.Range = tmpCellRange.Cells(1, i)
                lvAll.Items.Add(RangeHelper.GetColName(tmpCell))
            Next

        Else

            ' The row counts from the top of the used range, not the sheet. If the used range
            ' starts at sheet row 3 and the value is 2, sheet row 4 is read.
            tmpRow = CInt(NumericUpDown1.Value)

            If tmpRow <= 0 Then
                CommHelper.MSGTT("必须设置行号")
                Return False
            End If
            If tmpCellRange.Rows.Count < tmpRow Then
                CommHelper.MSGTT("单元格区域行数小于标题行索引（" & tmpRow & "）")
                Return False
            End If

            Dim tmpColCount As Integer = tmpCellRange.Columns.Count
            For i = 1 To tmpColCount
                ' Value is converted to String on assignment. An empty cell gives Nothing and is
                ' skipped, so lvAll can hold fewer entries than there are columns.
                Dim tmpV As String = tmpCellRange.Cells(tmpRow, i).Value
                '将每一个单元格值添加到lvAll中
                If tmpV IsNot Nothing Then
                    lvAll.Items.Add(tmpV)
                End If
            Next
        End If

        Return True
    End Function

    Private Sub LinkLabel2_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        ' The status label is shown only while ReadAllFields runs and is hidden again afterwards.
        lblStat.Text = "正在读取标题"
        lblStat.Visible = True
        ReadAllFields()
        lblStat.Text = "正在统计"
        lblStat.Visible = False
    End Sub

    ''' <summary>
    ''' true为用标题的字段选择模式（将标题放到可选框）；false为自由选择模式（可以在文件任意区域选择）
    ''' </summary>
    Public Property isModeFieldName As Boolean
        Set(value As Boolean)
            ' In VB, CInt(True) is -1 and CInt(False) is 0, the same two values the Not toggle in
            ' LinkLabel1 produces.
            _FieldMode = CInt(value)
            ResetControlState()
            RemoveAllSelect()
        End Set
        Get
            ' Any nonzero value, including the initial -1, reads as title mode.
            Return _FieldMode <> 0
        End Get
    End Property

    ''' <summary>
    ''' 重置控制状态
    ''' </summary>
    Private Sub ResetControlState()
        ' The Integer is used as a condition, so any nonzero value (title mode) shows the row
        ' selector and its labels.
        If _FieldMode Then
            lblMode.Text = "当前模式："
            lvAll.Columns(0).Text = "可选字段(从前面选项卡中选择)"
            lbl1.Visible = True
            lbl2.Visible = True
            NumericUpDown1.Visible = True
        Else
            lblMode.Text = "切换到："
            lvAll.Columns(0).Text = "可选字段(必须自行在可选字段中手动录入)"
            lbl1.Visible = False
            lbl2.Visible = False
            NumericUpDown1.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' 删除所有选定的
    ''' </summary>
    Private Sub RemoveAllSelect()
        lvAll.Items.Clear()
        lv1.Items.Clear()
        lv2.Items.Clear()
    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' Not on an Integer is bitwise: Not -1 = 0 and Not 0 = -1, so the flag stays within the
        ' two values the setter uses.
        _FieldMode = Not _FieldMode
        ResetControlState()
        RemoveAllSelect()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        On Error Resume Next

        If lvAll.SelectedItems.Count < 1 Then Return

        For Each it As ListViewItem In lvAll.SelectedItems
            Dim t As String = it.Text
            ' Each item's text is also its key, so ContainsKey stops the same key field from being
            ' added twice.
            If Not lv1.Items.ContainsKey(t) Then
                lv1.Items.Add(t, t, 0)
            End If
        Next
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

        On Error Resume Next

        ControlHelper.ListViewHelper.RemoveSelect(lv1)

    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click

        On Error Resume Next

        If lvAll.SelectedItems.Count < 1 Then Return

        For Each it As ListViewItem In lvAll.SelectedItems
            Dim t As String = it.Text
            ' Unlike lv1, lv2 has no duplicate check. The same field can appear several times,
            ' each with its own type, starting as 求和.
            Dim ti As ListViewItem = lv2.Items.Add(t)
            ti.SubItems.Add("求和")
            ti = Nothing
        Next

    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        On Error Resume Next
        ' Copies every available field, selected or not, with the default type 求和.
        For Each it As ListViewItem In lvAll.Items
            Dim t As String = it.Text
            Dim ti As ListViewItem = lv2.Items.Add(t)
            ti.SubItems.Add("求和")
            ti = Nothing
        Next
    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click

        On Error Resume Next
        ControlHelper.ListViewHelper.RemoveSelect(lv2)

    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click

        On Error Resume Next
        lv2.Items.Clear()

    End Sub

    Private Sub 手动录入ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 手动录入ToolStripMenuItem.Click
        On Error Resume Next
        ' Cancelling InputBox returns an empty string, which the blank check below catches.
        Dim t As String = InputBox("请输入要录入的内容，多个项目用逗号隔开", "输入后，将自动添加到可选框中")

        If t.Trim() = "" Then
            Return
        End If

        ' Full-width commas are normalised so either separator works: "a，b, c" yields a, b and c.
        t = t.Replace("，", ",")
        Dim tArr As String() = t.Split(","c)
        For Each ti In tArr
            If ti.Trim() <> "" Then
                ' Manual entries get image index 1 and are not checked against existing items.
                lvAll.Items.Add(ti.Trim(), 1)
            End If
        Next
    End Sub

    Private Sub 清空ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 清空ToolStripMenuItem.Click
        ' Clears only the available list. Keys and targets already chosen stay.
        lvAll.Items.Clear()
    End Sub

    Private Sub 设为求和ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 设为求和ToolStripMenuItem.Click
        On Error Resume Next
        If lv2.SelectedItems.Count < 1 Then Return

        For Each it As ListViewItem In lv2.SelectedItems
            ' Changes only the type text in column 1, which GetTarFields passes on as ftype.
            it.SubItems(1).Text = "求和"
        Next
    End Sub

    Private Sub 设为连接ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 设为连接ToolStripMenuItem.Click
        On Error Resume Next

        If lv2.SelectedItems.Count < 1 Then Return

        For Each it As ListViewItem In lv2.SelectedItems
            ' Each type handler below follows the same pattern and touches only the selected lv2
            ' items.
            it.SubItems(1).Text = "连接"
        Next
    End Sub

    Private Sub 设为连接保留唯一值ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 设为连接保留唯一值ToolStripMenuItem.Click
        On Error Resume Next

        If lv2.SelectedItems.Count < 1 Then Return

        For Each it As ListViewItem In lv2.SelectedItems
            it.SubItems(1).Text = "去重连接"
        Next
    End Sub

    Private Sub 设为连接统计个数ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 设为连接统计个数ToolStripMenuItem.Click
        On Error Resume Next

        If lv2.SelectedItems.Count < 1 Then Return

        For Each it As ListViewItem In lv2.SelectedItems
            it.SubItems(1).Text = "重复统计"
        Next
    End Sub

    Private Sub 设为首个出现的值ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 设为首个出现的值ToolStripMenuItem.Click
        On Error Resume Next

        If lv2.SelectedItems.Count < 1 Then Return

        For Each it As ListViewItem In lv2.SelectedItems
            it.SubItems(1).Text = "首选"
        Next
    End Sub

    Private Sub 设为计数ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 设为计数ToolStripMenuItem.Click
        On Error Resume Next

        If lv2.SelectedItems.Count < 1 Then Return

        For Each it As ListViewItem In lv2.SelectedItems
            ' Any selected item's earlier type is overwritten, not combined.
            it.SubItems(1).Text = "计数"
        Next
    End Sub
End Class
