' Lets the user build a list of sort conditions for the current Excel selection in a grid, with
' one row per condition and combo boxes for the column, what to sort on and the order. Loading
' reads the selection into an array and fills the combo lists with column labels. It closes at
' once when there is no selection or only one cell. Buttons add, copy, delete and move condition
' rows. The title-row switch swaps the first grid column between plain column labels and labels
' that carry the first-row value, and records the choice in the sort model.
Imports Microsoft.Office.Interop
Imports VelnoMex.Utils

Namespace VelnoMex
Partial Public Class Multisort_Form
    Inherits Component.MyForm

    Friend WithEvents cond_up As Button
    Friend WithEvents copy_cond As Button
    Friend WithEvents del_cond As Button
    Friend WithEvents Add_cond As Button
    Friend WithEvents Check_Formula As CheckBox
    Friend WithEvents PictureInfo1 As Component.PictureInfo
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents cbBorder As CheckBox
    Friend WithEvents cbHidden As CheckBox

    ''' <summary>
    ''' Sort settings object; the title-row handler writes IsIncludeTitle to it.
    ''' </summary>
    Dim model As SortModel
    ''' <summary>
    ''' Column labels with the selection's first-row value appended; these are the items of
    ''' order_column2 and the lookup list for toTitle.
    ''' </summary>
    Dim Header_Texts2 As String()
    Dim Header_Texts As String()
    ''' <summary>
    ''' Plain column labels from GetColTexts; these are the items of order_column1 and the lookup
    ''' list for toIndex.
    ''' </summary>
    Dim Header_Texts1 As String()
    Dim Header_Texts3 As String()
    Dim Header_Texts4 As String()

    ''' <summary>
    ''' 第一列
    ''' </summary>
    ''' <remarks></remarks>
    Dim order_column1 As DataGridViewComboBoxColumn
    ''' <summary>
    ''' 第二列
    ''' </summary>
    ''' <remarks></remarks>
    Dim order_column2 As DataGridViewComboBoxColumn
    ''' <summary>
    ''' 第三列
    ''' </summary>
    ''' <remarks></remarks>
    Dim order_column3 As DataGridViewComboBoxColumn

    Dim order_column4 As DataGridViewComboBoxColumn
    ''' <summary>
    ''' The selection captured on load; arr1 holds its values, indexed from 1 as arr1(row, column).
    ''' </summary>
    Dim rng1 As Microsoft.Office.Interop.Excel.Range
    Dim arr1(,) As Object


    Private Sub Multisort_Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' With On Error Resume Next, a failing step is skipped and loading continues with the
        ' following lines.
        On Error Resume Next
        '锁定窗口尺寸
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle

        rng1 = RangeHelper.GetSelectionValid
        If rng1 Is Nothing Or rng1.Count = 1 Then
            CommHelper.MSGTT(My.Resources.MultisortRangeTip, MsgBoxStyle.Information, "")
            Me.Close()
            Exit Sub
        End If
        ' Copies the range values into arr1; the loop below reads arr1(1, n), the first selected
        ' row.
        UnUseExcelHelper.ReadRange(rng1, arr1)
        Header_Texts = RangeHelper.GetColNames(rng1)
        Header_Texts1 = RangeHelper.GetColTexts(rng1)
        Header_Texts2 = RangeHelper.GetColTexts(rng1)
        Dim col_i As Integer
        ' Each Header_Texts2 entry becomes the Space constant, the column text, a space and the
        ' first-row value. For example, text "B" with first cell "Price" gives Space & "B Price".
        ' Header_Texts2 comes from a separate GetColTexts call, so Header_Texts1 stays plain.
        For col_i = 0 To Header_Texts1.Count - 1
            Header_Texts2(col_i) = VelnoMexConst.Symbol.Space & Header_Texts2(col_i) & " " & arr1(1, col_i + 1)
        Next
        order_column1.Items.AddRange(Header_Texts1)
        order_column2.Items.AddRange(Header_Texts2)
        order_column3.Items.AddRange(Header_Texts3)
        order_column4.Items.AddRange(Header_Texts4)
        order_column1.HeaderText = My.Resources.MultisortColumnHeader
        order_column2.HeaderText = My.Resources.MultisortColumnHeader
        order_column3.HeaderText = My.Resources.MultisortSortOnHeader
        order_column4.HeaderText = My.Resources.MultisortOrderHeader
        ' Only order_column1, 3 and 4 go into the grid here; order_column2 replaces column 0 when
        ' the title-row box is checked.
        Me.DGV1.Columns.AddRange(order_column1, order_column3, order_column4)

        Dim i As Integer
        ' Splits the grid width less 4 evenly. For example, width 304 with three columns gives
        ' (304 - 4) / 3 = 100 each; the Double result is rounded when stored as an Integer.
        For i = 0 To Me.DGV1.Columns.Count - 1
            Me.DGV1.Columns(i).Width = (Me.DGV1.Width - 4) / Me.DGV1.Columns.Count
        Next
        ' order_column2 is not in the grid yet, so it gets the same one-third width now to match
        ' when it is swapped in.
        order_column2.Width = (Me.DGV1.Width - 4) / 3

        add_row(NameOf(Multisort_Form))

    End Sub

    Private Sub Add_cond_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Add_cond.Click
        add_row(NameOf(Multisort_Form))
    End Sub

    Private Sub del_condition(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles del_cond.Click
        ' Removes the last row whatever cell is selected; an empty grid is left as is.
        If Me.DGV1.Rows.Count > 0 Then Me.DGV1.Rows.RemoveAt(Me.DGV1.Rows.Count - 1)
    End Sub

    ''' <summary>
    ''' Acts only when the grid has at least one row, and passes the string "add_row" to add_row
    ''' where the other callers pass "Multisort_Form".
    ''' </summary>
    Private Sub copycond(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles copy_cond.Click
        '复制行
        If Me.DGV1.Rows.Count > 0 Then add_row(NameOf(add_row))
    End Sub
    ''' <summary>
    ''' Keeps each row's choice while swapping column 0. It saves the old column-0 values, replaces
    ''' the column, then maps each saved value to an item of the new list with toTitle or toIndex.
    ''' </summary>
    Private Sub Check_IsTitle_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        '当设置第一行为标题行时处理方式
        If Check_IsTitle.Checked Then  '数字转字母标识
            Dim y As New List(Of String)
            Dim i As Integer
            For i = 0 To Me.DGV1.Rows.Count - 1 Step 1
                ' Each saved value is wrapped in the Space and SpaceAndQuotationMark constants
                ' before toTitle matches it against Header_Texts2.
                y.Add(VelnoMexConst.Symbol.Space & Me.DGV1.Rows(i).Cells(0).Value & VelnoMexConst.Symbol.SpaceAndQuotationMark)
            Next
            ' Removing column 0 drops its cell values, which is why they were saved first.
            Me.DGV1.Columns.RemoveAt(0)
            Me.DGV1.Columns.Insert(0, order_column2)
            For i = 0 To Me.DGV1.Rows.Count - 1
                Me.DGV1.Rows(i).Cells(0).Value = toTitle(y.ElementAt(i), Header_Texts2)
            Next
        Else   '字母转数字
            Dim y As New List(Of String)
            Dim i As Integer
            For i = 0 To Me.DGV1.Rows.Count - 1
                y.Add(Me.DGV1.Rows(i).Cells(0).Value)
            Next
            Me.DGV1.Columns.RemoveAt(0)
            Me.DGV1.Columns.Insert(0, order_column1)
            For i = 0 To Me.DGV1.Rows.Count - 1
                Me.DGV1.Rows(i).Cells(0).Value = toIndex(y.ElementAt(i), Header_Texts1)
            Next
        End If
        DGV1.Refresh()
        DGV1.Invalidate()
        DGV1.Refresh()
        DGV1.Invalidate()
        model.IsIncludeTitle = Check_IsTitle.Checked
    End Sub

    ''' <summary>
    ''' Swaps every cell value of the current row with the row above and selects the upper row's
    ''' cells. Nothing changes when there is no current cell or the current row is the top row.
    ''' </summary>
    Private Sub cond_up_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cond_up.Click
        '上移
        If Me.DGV1.CurrentCell Is Nothing Then Exit Sub
        Dim i As Integer = Me.DGV1.CurrentCell.RowIndex
        If i > 0 Then
            Dim x As Integer
            For x = 0 To Me.DGV1.Columns.Count - 1 Step 1
                ' Values pass through a String variable, so the swapped cells end up holding
                ' strings.
                Dim y As String = Me.DGV1.Rows(i).Cells(x).Value
                Me.DGV1.Rows(i).Cells(x).Value = Me.DGV1.Rows(i - 1).Cells(x).Value
                Me.DGV1.Rows(i - 1).Cells(x).Value = y
                Me.DGV1.Rows(i - 1).Cells(x).Selected = True
            Next
        End If
        DGV1.Refresh()
        DGV1.Invalidate()
        DGV1.Refresh()
        DGV1.Invalidate()
    End Sub

    ''' <summary>
    ''' Mirrors cond_up_Click: swaps with the row below and stops at the last row.
    ''' </summary>
    Private Sub cond_down_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        '下移
        If Me.DGV1.CurrentCell Is Nothing Then Exit Sub
        Dim i As Integer = Me.DGV1.CurrentCell.RowIndex
        If i < DGV1.Rows.Count - 1 Then
            Dim x As Integer
            For x = 0 To Me.DGV1.Columns.Count - 1 Step 1
                Dim y As String = Me.DGV1.Rows(i).Cells(x).Value
                Me.DGV1.Rows(i).Cells(x).Value = Me.DGV1.Rows(i + 1).Cells(x).Value
                Me.DGV1.Rows(i + 1).Cells(x).Value = y
                Me.DGV1.Rows(i + 1).Cells(x).Selected = True
            Next
        End If
        Me.DGV1.Refresh()
        DGV1.Invalidate()
        DGV1.Refresh()
        DGV1.Invalidate()
    End Sub

End Class
End Namespace
