' A form control lets the user choose which part of an Excel worksheet to work on. The choices are
' the whole used area (optionally with header and tail rows trimmed off), a rectangle between two
' typed cell addresses, or a band of rows counted from the top or the bottom. On Load the
' direction combos are filled and the panels enabled to match the selected option, and each radio
' button change raises OptionChanged so the host can react. A caller is expected to run CheckValid
' first and then GetTargetRange, which reads the control's state and hands it to a private
' overload that builds the Excel range. GetHeaderRange and GetTailRange return the trimmed-off
' rows, and all header/tail logic is ignored unless EnableHeaderTail is true.
Imports VelnoMex.Constant
Imports VelnoMex.Utils
Imports Microsoft.Office.Interop

Public Class AreaSelect

    Public Delegate Sub OptionChangedHandler(sender As Object, e As EventArgs)

    ''' <summary>
    ''' The field initializer does not update GroupBox1, so this default reaches the caption only
    ''' after Title is assigned.
    ''' </summary>
    Private _Title As String = "表格 "

    ''' <summary>
    ''' 标题： 如 “选择提取区域”
    ''' </summary>
    Public Property Title As String
        Get
            Return _Title
        End Get
        Set(value As String)
            _Title = value
            GroupBox1.Text = _Title
        End Set
    End Property


    ''' <summary>
    ''' 是否启用 表头、表尾功能,表头表尾功能包括： 表头、表尾的设置控件、数据提取时的表头表尾行行数
    ''' </summary>
    Private _EnableHeaderTail As Boolean = False
    Public Property EnableHeaderTail As Boolean
        Get
            Return _EnableHeaderTail
        End Get
        Set(value As Boolean)
            _EnableHeaderTail = value
            ' Re-applies the panel visibility and the caption of the whole-table option so the UI
            ' follows the flag at once.
            DisableHeaderTail()
        End Set
    End Property


    ''' <summary>
    ''' 表头表尾的设置是否已选中
    ''' </summary>
    Public ReadOnly Property isHeaderTailChecked As Boolean
        Get
            Return ckHeadTail.Checked
        End Get
    End Property


    ''' <summary>
    ''' When the feature is on, the whole-table option reads "整个表格". Otherwise it takes its text
    ''' from GLB.UsedRange.
    ''' </summary>
    Private Sub DisableHeaderTail()
        '如果选择 ‘ 整个表格 ’，且启用 表头、表尾功能
        PContainHeaderTail.Visible = _EnableHeaderTail
        If _EnableHeaderTail = True Then
            rdarea_all.Text = "整个表格"
        Else
            rdarea_all.Text = GLB.UsedRange
        End If
    End Sub



    '表格范围
    Public ReadOnly Property isAreaAll As Boolean
        Get
            Return rdarea_all.Checked
        End Get
    End Property


    Public ReadOnly Property isAreaCells As Boolean
        Get
            Return rdarea_cells.Checked
        End Get
    End Property

    Public ReadOnly Property isAreaRows As Boolean
        Get
            Return rdarea_rows.Checked
        End Get
    End Property


    Private Sub ControlInit(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Any error in the steps below is swallowed and execution continues with the next
        ' statement.
        On Error Resume Next
        cmbDir1.Items.Clear()
        cmbDir1.Items.Add("正逆批次")
        cmbDir1.Items.Add("倒逆批次")
        cmbDir1.Text = "正逆批次"

        cmbDir2.Items.Clear()
        cmbDir2.Items.Add("正逆批次")
        cmbDir2.Items.Add("倒逆批次")
        cmbDir2.Text = "正逆批次"

        ' Syncs visibility and enabled state with the initial flag and radio selection.
        DisableHeaderTail()
        DisableControl()


    End Sub

    ''' <summary>
    ''' 检查输入是否有效，如果只的话，返回true，否则false
    ''' </summary>
    Public Function CheckValid(ByRef errMsg As String) As Boolean
        ' Only the currently selected mode is checked, so whole-table mode always passes. errMsg
        ' is set only on failure, and the first failing check wins.
        If rdarea_rows.Checked Then
            If NumericUpDown1.Value <= 0 Or NumericUpDown2.Value <= 0 Then
                errMsg = "批次不能小于1"
                Return False
            End If

            If cmbDir1.Text = "" Then
                errMsg = "请选择第一批次的方向"
                Return False
            End If
            If cmbDir2.Text = "" Then
                errMsg = "请选择第二批次的方向"
                Return False
            End If
            ' Of the four direction pairs, only a backward first batch with a forward second is
            ' rejected.
            If cmbDir1.Text = "倒逆批次" And cmbDir2.Text = "正逆批次" Then
                errMsg = "第一批次必须正向"
                Return False
            End If


        ElseIf rdarea_cells.Checked Then
            '起止单元格
            If tbStart.Text = "" Or tbEnd.Text = "" Then
                errMsg = "请填写完整的起止单元格"
                Return False
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' 获取目标区域, 必须保证,目标范围有效
    ''' </summary>
    Public Function GetTargetRange(ws As Microsoft.Office.Interop.Excel.Worksheet, Optional isOnlyUsedRange As Boolean = False) As Excel.Range
        Dim r As Microsoft.Office.Interop.Excel.Range = Nothing
        Dim isAreaAll As Boolean = rdarea_all.Checked
        Dim isAreaCells As Boolean = rdarea_cells.Checked
        Dim isAreaRows As Boolean = rdarea_rows.Checked
        Dim isHeaderTail As Boolean = ckHeadTail.Checked
        ' A checked header/tail box counts only while the feature is enabled.
        If _EnableHeaderTail = False Then
            isHeaderTail = False
        End If

        Dim head As Integer = CInt(b1.Value)
        Dim tail As Integer = CInt(b2.Value)
        Dim cellStart As String = tbStart.Text.Trim
        Dim cellEnd As String = tbEnd.Text.Trim
        Dim batchStart As Integer = CInt(NumericUpDown1.Value)
        Dim batchEnd As Integer = CInt(NumericUpDown2.Value)
        Dim isForword1 As Boolean = True
        Dim isForwrd2 As Boolean = True
        ' Any text not containing "倒逆批次", including an empty one, is treated as forward.
        If cmbDir1.Text.IndexOf("倒逆批次") >= 0 Then
            isForword1 = False
        End If
        If cmbDir2.Text.IndexOf("倒逆批次") >= 0 Then
            isForwrd2 = False
        End If

        r = GetTargetRange(ws, isAreaAll, isHeaderTail, head,
                           tail, isAreaCells, cellStart, cellEnd, isAreaRows, batchStart, batchEnd,
                           isForword1, isForwrd2, isOnlyUsedRange)
        Return r
    End Function

    Private Function GetTargetRange(ws As Microsoft.Office.Interop.Excel.Worksheet, isAreaAll As Boolean, isHeaderTail As Boolean, head As Integer, tail As Integer, isAreaCells As Boolean,
                         cellStart As String, cellEnd As String, isAreaRows As Boolean, batchStart As Integer, batchEnd As Integer, isForword1 As Boolean, isForwrd2 As Boolean, Optional isOnlyUsedRange As Boolean = False) As Object
        Dim ret As Microsoft.Office.Interop.Excel.Range = Nothing
        ' Whole-table and row-batch modes index rows relative to this range, so row 1 means its
        ' first row, not necessarily worksheet row 1.
        Dim allrange As Microsoft.Office.Interop.Excel.Range = RangeHelper.GetUsedRange(ws, GLB.onlyDataArea)
        If isAreaAll = True Then
            ret = allrange
            If isHeaderTail Then
                ' With 20 rows, head 2 and tail 3, the result is rows 3 to 17. With 5 rows and the
                ' same counts nothing remains, so Nothing is returned and the caller must handle
                ' it.
                If (allrange.Rows.Count > head + tail) Then
                    Dim formRow As Integer = head + 1
                    Dim toRow As Integer = allrange.Rows.Count - tail
                    ret = ws.Range(allrange.Rows(formRow), allrange.Rows(toRow))
                Else
                    ret = Nothing
                End If
            End If
        ElseIf isAreaCells Then
            ' The two addresses may be given in either corner order. The optional clip uses the
            ' sheet's own UsedRange, and Intersect yields Nothing when there is no overlap.
            ret = ws.Range(ws.Range(cellStart), ws.Range(cellEnd))
            If isOnlyUsedRange Then
                ret = ws.Application.Intersect(ret, ws.UsedRange)
            End If
        ElseIf isAreaRows Then
            Dim startRow As Integer = 0
            Dim endRow As Integer = 0
            Dim rowCount As Integer = allrange.Rows.Count
            'batchstart
            If isForword1 Then
                If batchStart <= rowCount Then
                    startRow = batchStart
                Else
                    startRow = 0
                End If
            Else
                If batchStart <= rowCount Then
                    startRow = rowCount - batchStart + 1
                Else
                    startRow = 0
                End If
            End If

            'batchend
            If isForwrd2 Then
                If batchEnd <= rowCount Then
                    endRow = batchEnd
                Else
                    endRow = rowCount
                End If
            Else
                If batchEnd <= rowCount Then
                    endRow = rowCount - batchEnd + 1
                Else
                    endRow = 1
                End If
            End If

            ' Keeps startRow no greater than endRow. With 15 rows, forward 10 and backward 10 give
            ' 10 and 6, which become rows 6 to 10.
            If startRow > endRow Then
                exchangeRow(startRow, endRow)
            End If

            ' An out-of-range start left 0 here, so the whole selection becomes Nothing instead of
            ' being clamped.
            If startRow = 0 Or endRow = 0 Then
                Return Nothing
            End If

            ret = ws.Range(allrange.Rows(startRow), allrange.Rows(endRow))
            ' The rows were taken from allrange, so this intersection stays within it.
            If isOnlyUsedRange Then
                ret = ws.Application.Intersect(ret, allrange)
            End If
        Else
            ' Reached when no radio button is checked. The full range is returned without
            ' header/tail trimming.
            ret = allrange
        End If

        Return ret
    End Function

    ''' <summary>
    ''' Swaps the two caller variables through ByRef.
    ''' </summary>
    Private Sub exchangeRow(ByRef a As Integer, ByRef b As Integer)
        Dim t As Integer = a
        a = b
        b = t
    End Sub

    ''' <summary>
    ''' Raised only by the three radio handlers, not by the checkbox, combos or numeric inputs.
    ''' Switching options fires CheckedChanged on both the old and the new button, so listeners get
    ''' two notifications.
    ''' </summary>
    Public Event OptionChanged As OptionChangedHandler


    ''' <summary>
    ''' 置灰控件
    ''' </summary>
    Private Sub DisableControl()
        ' Enables only the panel that belongs to the selected mode. With no radio checked, the
        ' enabled states are left as they were.
        If rdarea_all.Checked Then
            PContainHeaderTail.Enabled = True
            Panel1.Enabled = False
            Panel2.Enabled = False
        ElseIf rdarea_cells.Checked Then
            PContainHeaderTail.Enabled = False
            Panel1.Enabled = True
            Panel2.Enabled = False
        ElseIf rdarea_rows.Checked Then
            PContainHeaderTail.Enabled = False
            Panel1.Enabled = False
            Panel2.Enabled = True
        End If
        ' The count inputs and their labels follow the checkbox even while their panel is
        ' disabled.
        If ckHeadTail.Checked Then
            L1.Visible = True
            L2.Visible = True
            L3.Visible = True
            b1.Visible = True
            b2.Visible = True
        Else
            L1.Visible = False
            L2.Visible = False
            L3.Visible = False
            b1.Visible = False
            b2.Visible = False
        End If
    End Sub


    Private Sub rdarea_all_CheckedChanged(sender As Object, e As EventArgs) Handles rdarea_all.CheckedChanged
        DisableControl()
        RaiseEvent OptionChanged(Me, EventArgs.Empty)
    End Sub


    Private Sub rdarea_cells_CheckedChanged(sender As Object, e As EventArgs) Handles rdarea_cells.CheckedChanged
        DisableControl()
        RaiseEvent OptionChanged(Me, EventArgs.Empty)
    End Sub
    Private Sub rdarea_rows_CheckedChanged(sender As Object, e As EventArgs) Handles rdarea_rows.CheckedChanged
        DisableControl()
        RaiseEvent OptionChanged(Me, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Only refreshes the UI and does not raise OptionChanged.
    ''' </summary>
    Private Sub ckHeadTail_CheckedChanged(sender As Object, e As EventArgs) Handles ckHeadTail.CheckedChanged
        DisableControl()
    End Sub


    ''' <summary>
    ''' 表名是否有表头
    ''' </summary>
    Public Function hasHeader() As Boolean
        ' True only when the feature is enabled, the box is checked and b1 is at least 1.
        If Me._EnableHeaderTail = False Then
            Return False
        End If
        If ckHeadTail.Checked Then
            If b1.Value >= 1 Then
                Return True
            End If
        End If
        Return False
    End Function

    ''' <summary>
    ''' 获取表头范围
    ''' </summary>
    Public Function GetHeaderRange(ws As Microsoft.Office.Interop.Excel.Worksheet) As Microsoft.Office.Interop.Excel.Range
        If hasHeader() = False Then
            Return Nothing
        End If
        Dim head As Integer = CInt(b1.Value)
        Dim range As Microsoft.Office.Interop.Excel.Range = RangeHelper.GetUsedRange(ws, GLB.onlyDataArea)
        ' Returns the first head rows of the used range. Unlike GetTargetRange, a head equal to
        ' the row count still returns the whole range.
        If head > range.Rows.Count Then
            Return Nothing
        Else
            Return ws.Range(range.Rows(1), range.Rows(head))
        End If
    End Function

    ''' <summary>
    ''' 表名是否有表尾
    ''' </summary>
    Public Function hasTail() As Boolean
        ' Same gating as hasHeader, using b2 for the tail count.
        If Me._EnableHeaderTail = False Then
            Return False
        End If
        If ckHeadTail.Checked Then
            If b2.Value >= 1 Then
                Return True
            End If
        End If
        Return False
    End Function

    ''' <summary>
    ''' 获取表尾范围
    ''' </summary>
    Public Function GetTailRange(ws As Microsoft.Office.Interop.Excel.Worksheet) As Microsoft.Office.Interop.Excel.Range
        If hasTail() = False Then
            Return Nothing
        End If
        Dim tail As Integer = CInt(b2.Value)
        Dim range As Microsoft.Office.Interop.Excel.Range = RangeHelper.GetUsedRange(ws, GLB.onlyDataArea)
        If tail > range.Rows.Count Then
            Return Nothing
        Else
            ' With 20 rows and a tail of 3, this gives rows 18 to 20.
            Dim from As Integer = range.Rows.Count - tail + 1
            Dim [to] As Integer = range.Rows.Count
            Return ws.Range(range.Rows(from), range.Rows([to]))
        End If
    End Function

    Private Sub GroupBox1_SizeChanged(sender As Object, e As EventArgs) Handles GroupBox1.SizeChanged
        ' Errors, such as those during early layout, are swallowed.
        On Error Resume Next
        Dim h As Double = GroupBox1.Height
        ' Spaces the three options evenly below a fixed top of 28. A height of 100 gives r1 = 51
        ' and r2 = 76.
        Dim r1 As Double = 28 + (h - 28) / 3 - 1
        Dim r2 As Double = 28 + (h - 28) / 3 * 2
        rdarea_all.Location = New Drawing.Point(25, 28)
        rdarea_cells.Location = New Drawing.Point(25, CInt(r1))
        rdarea_rows.Location = New Drawing.Point(25, CInt(r2))
        ' Panels sit at x 90, shifted up a few pixels to line up with their radio buttons.
        Panel1.Location = New Drawing.Point(90, CInt(r1 - 3 - 1))
        Panel2.Location = New Drawing.Point(90, CInt(r2 - 5))

    End Sub
End Class
