' Applies worksheet AutoFilter criteria taken from the current Excel selection.
' ApplySelectionFilter collects the displayed text of the first selected column and hands it to
' FilterByValues, or to FilterBlanks when nothing was collected. FilterEachColumnBySelection
' clears the sheet's filters and then filters every selected column by its own texts, while
' ClearActiveFilter only shows all data again. Both filtering entry points read the selection from
' GLB.xlApp, switch AutoFilter on over the selection's current region when the sheet has none, and
' turn sheet columns into 1-based field numbers relative to the filter range. On Error Resume Next
' is used throughout, so a failing Excel call just moves on to the next statement.
Imports Microsoft.Office.Interop
Imports lm = VelnoMex.Utils.CommHelper
Imports VelnoMex.Constant
Namespace ExcelAutoFilterTools
Module AutoFilterCommands

    ''' <summary>
    ''' 复制筛选项
    ''' </summary>
    Sub ApplySelectionFilter()

        On Error Resume Next
        Dim rng As Excel.Range = GLB.xlApp.Selection
        If rng Is Nothing Then Exit Sub
        If VelnoMex.RangeHelper.isEntireRowCol(rng) Then
            lm.MSGTT(LookupNames.MemberNameTable.GetText(84250), MsgBoxStyle.Information, LookupNames.MemberNameTable.GetText(852))
            Exit Sub
        End If
        Dim st As Excel.Worksheet = rng.Worksheet
        ' AutoFilter must exist before st.AutoFilter can return a range to filter; field 1 with no
        ' criteria only adds the dropdowns.
        If Not st.AutoFilterMode Then
            Dim fRng As Excel.Range = rng.CurrentRegion
            fRng.AutoFilter(Field:=1,
                            Operator:=Excel.XlAutoFilterOperator.xlAnd,
                            VisibleDropDown:=True)
        End If
        Dim af As Excel.AutoFilter = st.AutoFilter
        If af Is Nothing Then Exit Sub

        ' A single cell is left as it is, because SpecialCells on one cell searches the whole used
        ' range rather than the selection.
        If rng.Cells.Count > 1 Then
            rng = rng.SpecialCells(Excel.XlCellType.xlCellTypeVisible)
        End If

        Dim afrng As Excel.Range = af.Range
        Dim bgR = afrng.Row
        Dim bgC = afrng.Column
        ' Last row and column of the filter range, e.g. a range starting at row 2 with 10 rows
        ' ends at 2 + 10 - 1 = 11.
        Dim edR = afrng.Row + afrng.Rows.Count - 1
        Dim edC = afrng.Column + afrng.Columns.Count - 1

        Dim area1 As Excel.Range = rng.Areas(1)
        Dim col1 = area1.Column

        ' Field numbers count from the filter range's first column, e.g. a range starting in
        ' column C (3) with the selection in column E (5) gives 5 - 3 + 1 = 3.
        Dim FieldIndex = col1 - bgC + 1

        ' -- 查找符合当前筛选字段的筛选值

        Dim lst As New List(Of String)
        Dim lstBDRow As New List(Of Integer)

        For Each area As Excel.Range In rng.Areas

            For Each rs As Excel.Range In area.Cells
                If rs.Row < bgR Or rs.Row > edR Then Continue For
                If rs.Column < bgC Or rs.Column > edC Then Continue For
                ' Only cells inside the filter range and in the first area's column contribute, so
                ' other selected columns are ignored.
                If rs.Column <> col1 Then Continue For

                ' 排除空单元格
                Dim vl = rs.Value

                ' Cells whose value type name matches the looked-up text are not used as criteria;
                ' their rows are kept and unhidden after filtering.
                If TypeName(vl) = LookupNames.MemberNameTable.GetText(84272) Then
                    lstBDRow.Add(rs.Row)
                    Continue For
                End If

                ' Text is the formatted display string, so a number or date is collected as it
                ' appears on the sheet.
                Dim t As String = rs.Text

                If t Is Nothing Then t = ""

                lst.Add(t)

            Next
        Next


        ' --------- 筛选
        If lst.Count > 0 Then
            ' Duplicates are not removed, so two selected cells showing the same text still take
            ' the two-criteria branch.
            FilterByValues(afrng, FieldIndex, lst)

            For Each bdRw In lstBDRow
                st.Rows(bdRw).Hidden = False

            Next
        Else
            ' ---- > 空值时, 筛选 Blank 这里测试通过, 20240309
            FilterBlanks(afrng, FieldIndex)

            For Each bdRw In lstBDRow
                st.Rows(bdRw).Hidden = False

            Next
        End If

    End Sub

    ''' <summary>
    ''' 一次筛选大类, 忽略子类
    ''' </summary>
    Private Sub FilterByValues(afrng As Excel.Range, FieldIndex As Integer, lst As List(Of String))

        On Error Resume Next

        If lst.Count <= 0 Then Exit Sub

        ' The criteria shape depends on the count: one value is a plain criterion, two are joined
        ' with xlOr, and three or more go as an array with xlFilterValues. An empty list leaves
        ' the filter unchanged.
        If lst.Count = 1 Then

            Dim l0 = lst(0)

            afrng.AutoFilter(
                                   Field:=FieldIndex,
                                   Criteria1:=l0,
                                   Operator:=Excel.XlAutoFilterOperator.xlAnd)

        ElseIf lst.Count = 2 Then

            Dim l0 = lst(0)
            Dim l1 = lst(1)

            afrng.AutoFilter(
                                   Field:=FieldIndex,
                                   Criteria1:=l0,
                                   Operator:=Excel.XlAutoFilterOperator.xlOr,
                                   Criteria2:=l1)

        ElseIf lst.Count >= 3 Then

            afrng.AutoFilter(
                              Field:=FieldIndex,
                              Criteria1:=lst.ToArray,
                              Operator:=Excel.XlAutoFilterOperator.xlFilterValues)

        End If

    End Sub

    ''' <summary>
    ''' 空白单元格时 filter , 20240309 测试通过
    ''' </summary>
    Private Sub FilterBlanks(afrng As Excel.Range, FieldIndex As Integer)

        On Error Resume Next

        afrng.AutoFilter(
                                   Field:=FieldIndex,
                                   Criteria1:=LookupNames.MemberNameTable.GetText(19824),
                                   Operator:=Excel.XlAutoFilterOperator.xlAnd
                                   )

    End Sub

    ''' <summary>
    ''' 复制多行与多列在一起的筛选项
    ''' </summary>
    Sub FilterEachColumnBySelection()

        On Error Resume Next

        Dim rng As Excel.Range = GLB.xlApp.Selection
        If rng Is Nothing Then Exit Sub
        Dim st As Excel.Worksheet = rng.Worksheet

        If Not st.AutoFilterMode Then
            Dim fRng As Excel.Range = rng.CurrentRegion
            fRng.AutoFilter(Field:=1,
                            Operator:=Excel.XlAutoFilterOperator.xlAnd,
                            VisibleDropDown:=True)
        End If

        Dim af As Excel.AutoFilter = st.AutoFilter
        If af Is Nothing Then Exit Sub

        If rng.Cells.Count > 1 Then
            rng = rng.SpecialCells(Excel.XlCellType.xlCellTypeVisible)
        End If

        ' Existing criteria are cleared only after the visible cells have been taken, so the
        ' selection still reflects the old filter, while the new per-column criteria start from an
        ' unfiltered range.
        If st.FilterMode Then st.ShowAllData()

        Dim afrng As Excel.Range = af.Range
        Dim bgR = afrng.Row
        Dim bgC = afrng.Column
        Dim edR = afrng.Row + afrng.Rows.Count - 1
        Dim edC = afrng.Column + afrng.Columns.Count - 1

        ' -- 查找符合当前筛选字段的筛选值

        Dim dic As New Dictionary(Of Integer, List(Of String))

        Dim FieldIndex As Integer
        For Each area As Excel.Range In rng.Areas

            For Each rs As Excel.Range In area.Cells
                If rs.Row < bgR Or rs.Row > edR Then Continue For
                If rs.Column < bgC Or rs.Column > edC Then Continue For

                ' Every column of the selection gets its own list, keyed by field number.
                FieldIndex = rs.Column - bgC + 1

                Dim t As String = rs.Text
                If t Is Nothing Then t = ""
                If dic.ContainsKey(FieldIndex) Then
                    Dim li = dic(FieldIndex)
                    li.Add(t)

                Else
                    Dim ls As New List(Of String)
                    ls.Add(t)
                    dic.Add(FieldIndex, ls)
                End If

            Next
        Next

        For Each k In dic
            Dim ki = k.Key
            Dim vl = k.Value
            ' Each field is filtered in turn with positional Field, Criteria1 and Operator, and
            ' rows must meet the criteria of all filtered fields to stay visible.
            afrng.AutoFilter(ki, vl.ToArray, Excel.XlAutoFilterOperator.xlFilterValues)

        Next

    End Sub

    Sub ClearActiveFilter()
        On Error Resume Next

        Dim st As Excel.Worksheet = GLB.xlApp.ActiveSheet
        If st Is Nothing Then Exit Sub
        If Not st.AutoFilterMode Then Exit Sub
        ' ShowAllData runs only while criteria are active; the dropdowns and AutoFilter mode
        ' remain.
        If st.FilterMode Then st.ShowAllData()

    End Sub


End Module
End Namespace
