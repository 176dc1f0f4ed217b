' Turns a selected Excel block, with header rows on top and property columns on the left, into a
' flat table bound to dgCols. GetSortData unpivots every data cell into one row made of its
' property values, its header values and the cell value. GenerateData lays values out in groups,
' either across several data columns or down several rows. It relies on SetMergeArrayValue to fill
' merged-cell gaps and rebuild g_dt's columns and title row, then on FillEmptyPropertyValues to
' append the body rows. Both paths share g_rngSel, g_t_SelData, g_t_Data, g_SumCols, g_SumRows and
' g_ListLink, and Option Compare Text makes every = string test here case-insensitive.
Option Compare Text

Imports Aspose.Words
Imports ExcelClipboard
Imports VelnoMex.Component
Imports VelnoMex.Constant
Imports VelnoMex.Native
Imports VelnoMex.Utils
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop

Namespace VelnoMex
Partial Public Class Dimension_Form
    Inherits Component.MyForm

    '-----------------------------------变-----------量--------
    Dim g_t_SelData(,) As Object                 '选择数据
    ''' <summary>
    ''' In GenerateData, row 0 holds the title row and data starts at row 1; GetSortData fills from
    ''' row 0.
    ''' </summary>
    Dim g_t_Data(,) As Object                    '加工数据
    Dim g_rngSel As Excel.Range                  '选择的区域
    Dim g_dt As DataTable                        '加工后的数据,在加工数据过程中,会根据加工方式不停的添加列
    Dim g_SumCols As Integer                     '加工后的列数
    Dim g_SumRows As Integer                     '加工后的行数
    ''' <summary>
    ''' When this list is non-empty, the source address of each written data cell is passed to
    ''' Updateslstcell together with its target row and column.
    ''' </summary>
    Dim g_ListLink As List(Of String())          '关联节点的坐标列表

    '-----------------------------------方-----------法--------
    ''' <summary>
    ''' 清除所有listview
    ''' </summary>
    Private Sub ClearControls()
        ' With On Error Resume Next, a failing step such as reading an invalid range is skipped
        ' rather than aborting the reset.
        On Error Resume Next
        Me.lvAll.Items.Clear()
        Me.lvRow.Items.Clear()
        Me.lvCol.Items.Clear()
        Me.lvData.Items.Clear()

        Dim rngTitle As Excel.Range
        rngTitle = Textbox_rng3.GetRange()
        If rngTitle Is Nothing Then Exit Sub

        '获取excel表所有列头
        rngTitle = rngTitle.Application.Intersect(rngTitle.Worksheet.UsedRange, rngTitle)
        ' Intersecting with UsedRange limits the loop to columns that hold content; with no
        ' overlap the result is Nothing and the list stays empty.
        If rngTitle Is Nothing Then Exit Sub

        ' Only the first row's text is used. Blank names are skipped, and because each name is
        ' also the item key, a repeated name is added once.
        For i = 1 To rngTitle.Columns.Count
            Dim scolName As String = rngTitle.Cells(1, i).Text
            If scolName Is Nothing Then Continue For
            If scolName.Trim = "" Then Continue For
            If Not Me.lvAll.Items.ContainsKey(scolName) Then
                Me.lvAll.Items.Add(scolName, scolName, -1)
            End If
        Next

    End Sub

    ''' <summary>
    ''' 更具行区域和列区域对选中数据的顺序进行调整
    ''' </summary>
    Private Sub GetSortData()

        ' TextBox_Num1 gives the number of property columns on the left, and TextBox_Num2 gives
        ' the number of header rows on top.
        Dim p_numProp As Integer = TextBox_Num1.GetNum()        '属性列数
        Dim p_numAttr As Integer = TextBox_Num2.GetNum()          '属性行数

        Dim p_iColumn As Long = g_rngSel.Columns.Count         '列数
        Dim p_iRow As Long = g_rngSel.Rows.Count               '行数

        ' For a 3x4 selection with 1 header row and 2 property columns, this gives 2 real rows and
        ' 2 real columns, so 4 output rows with 4 columns each.
        Dim p_iRealRow As Integer = p_iRow - p_numAttr         '实际表格行数
        Dim p_iRealColumn As Integer = p_iColumn - p_numProp                              '实际表格列数
        Dim p_bIsOmit As Boolean = CheckBox1.Checked               '省略空行数据

        '处理后的行数 = 实际行 * 实际列
        Dim p_iRowCount As Integer = p_iRealRow * p_iRealColumn
        g_SumCols = p_numAttr + p_numProp + 1
        '初始化将存储处理后的数组
        ReDim g_t_Data(p_iRowCount, g_SumCols - 1)
        '初始化将选中的数据到数组中
        UnUseExcelHelper.ReadRange(g_rngSel, g_t_SelData)
        ' The ReDim upper bound of p_iRowCount leaves one spare row beyond the p_iRowCount rows
        ' that are later copied into g_dt.
        Try
            '先将所有的合并单元格隐藏的内容赋值到行区域
            Dim rngRowTitle As Excel.Range = g_rngSel.Resize(p_numAttr)
            ' MergeCells is DBNull when merged and unmerged cells are mixed and True when all are
            ' merged. Either way, blanks in each header row take the last non-blank value to their
            ' left, so "Q1", "", "", "Q2" becomes "Q1", "Q1", "Q1", "Q2".
            If IsDBNull(rngRowTitle.MergeCells) OrElse rngRowTitle.MergeCells = True Then
                For iR As Integer = 1 To p_numAttr
                    Dim vv As String = ""
                    For iC As Long = 1 To p_iColumn
                        If g_t_SelData(iR, iC) Is Nothing Then
                            If vv <> "" Then g_t_SelData(iR, iC) = vv
                            Continue For
                        End If
                        If g_t_SelData(iR, iC).ToString() = "" Then
                            If vv <> "" Then g_t_SelData(iR, iC) = vv
                            Continue For
                        End If
                        vv = g_t_SelData(iR, iC)
                    Next
                Next
            End If

            '先将所有的合并单元格隐藏的内容赋值到属性区域
            Dim rngPropertyTitle As Excel.Range = g_rngSel.Resize(, p_numProp)
            ' The same fill runs down each property column, so a merged label applies to every row
            ' it covers.
            If IsDBNull(rngPropertyTitle.MergeCells) OrElse rngPropertyTitle.MergeCells = True Then
                For iC As Integer = 1 To p_numProp
                    Dim vv As String = ""
                    For iR As Long = 1 To p_iRow
                        If g_t_SelData(iR, iC) Is Nothing Then
                            If vv <> "" Then g_t_SelData(iR, iC) = vv
                            Continue For
                        End If
                        If g_t_SelData(iR, iC).ToString() = "" Then
                            If vv <> "" Then g_t_SelData(iR, iC) = vv
                            Continue For
                        End If
                        vv = g_t_SelData(iR, iC)
                    Next
                Next
            End If

            ' numindex counts written output rows. A skipped empty cell does not advance it, which
            ' leaves unused rows at the end of g_t_Data.
            Dim numindex As Integer = 0
            For i = 1 To p_iRealRow
                For j = 1 To p_iRealColumn

                    ' For header row 1 and property columns 1-2, cell (2,3) becomes the output row
                    ' [sel(2,1), sel(2,2), sel(1,3), sel(2,3)].
                    Dim strCellText As String = g_t_SelData(p_numAttr + i, p_numProp + j)   '获取单元格的值
                    If strCellText Is Nothing And p_bIsOmit Then Continue For                 '如果单元格为空,则不生成数据
                    numindex += 1          '维度行计数


                    For k = 1 To p_numProp
                        g_t_Data(numindex - 1, k - 1) = g_t_SelData(p_numAttr + i, k)
                    Next                       '将属性列数据拷贝到加工后的数组中
                    For k = 1 To p_numAttr
                        g_t_Data(numindex - 1, p_numProp + k - 1) = g_t_SelData(k, p_numProp + j)
                    Next                     '将属性行数据拷贝到加工后的数组中
                    g_t_Data(numindex - 1, p_numProp + p_numAttr) = strCellText            '再将单元坐标值拷贝到加工后的数组中

                    '生成链接的地址
                    If g_ListLink.Count > 0 Then
                        ' The address is built from the selection's sheet position plus the
                        ' offsets, so it points at the source cell on the worksheet. It is paired
                        ' with the output row and the value column.
                        Dim strAddress As String = Component.RangeHelper.GenerateCellAddress(g_rngSel.Column + p_numProp + j - 1,
                            g_rngSel.Row + p_numAttr + i - 1, True)
                        Updateslstcell(g_ListLink, strAddress, numindex - 1, p_numProp + p_numAttr, 0)
                    End If
                Next
            Next

            '给g_dt赋值
            g_dt = New DataTable
            ' Columns are numbered 1..g_SumCols through the resource format, and every caption
            ' uses the property caption prefix.
            For i = 1 To g_SumCols
                Dim dc As New DataColumn
                dc.ColumnName = ResText.FormatArray(ResText.TXT_DIMENSION_COLUMN, "0", i.ToString)
                dc.Caption = ResText.COLUMN_CAPTION_PROPERTY & i.ToString
                g_dt.Columns.Add(dc)
            Next

            ' All p_iRowCount rows are copied, including rows left unfilled by skipped cells;
            ' trailing ones are dropped by RemoveEmptyRowsFromEnd.
            For m = 0 To p_iRowCount - 1
                Dim dr As DataRow = g_dt.NewRow
                For n = 0 To g_SumCols - 1
                    dr.Item(n) = g_t_Data(m, n)
                Next
                g_dt.Rows.Add(dr)
            Next

            ' This is the full product, taken before trailing blank rows are removed, so it can
            ' exceed g_dt.Rows.Count.
            g_SumRows = p_iRowCount

            '删除空行
            RemoveEmptyRowsFromEnd(g_dt)

            dgCols.DataSource = g_dt

        Catch ex As Exception
            ' Errors are only logged; dgCols then keeps whatever it was bound to before.
            Log.Err(ex.ToString())
        End Try
    End Sub

    ''' <summary>
    ''' 删除空行
    ''' </summary>
    Private Sub RemoveEmptyRowsFromEnd(ByRef dt As DataTable)
        '参数为空或没有行时直接退出
        If dt Is Nothing OrElse dt.Rows.Count = 0 Then
            Exit Sub
        End If

        '从末尾定位最后一个非空行的位置
        Dim firstNonEmptyRowIndex As Integer = -1
        ' With 5 rows where indexes 3 and 4 are blank, the scan stops at index 2 and the later
        ' loop removes 4 and then 3. Blank rows in the middle are kept.
        For i As Integer = dt.Rows.Count - 1 To 0 Step -1
            If Not IsRowEmpty(dt.Rows(i)) Then
                firstNonEmptyRowIndex = i
                Exit For
            End If
        Next

        '删除该非空行之后的所有行
        If firstNonEmptyRowIndex = -1 Then
            dt.Rows.Clear() ' 如果没有非空行，则清空所有行
        Else
            ' Removing from the highest index down keeps the remaining indexes valid during the
            ' loop.
            For i As Integer = dt.Rows.Count - 1 To firstNonEmptyRowIndex + 1 Step -1
                dt.Rows.RemoveAt(i)
            Next
        End If
    End Sub

    ''' <summary>
    ''' 判断单行是否为空
    ''' </summary>
    Private Function IsRowEmpty(row As DataRow) As Boolean
        ' A row counts as empty only when every column is DBNull or whitespace text; a table with
        ' no columns makes every row empty.
        For Each column As DataColumn In row.Table.Columns
            Dim value As Object = row(column)
            If Not IsDBNull(value) AndAlso Not String.IsNullOrWhiteSpace(value.ToString()) Then
                Return False
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' 将目标数组中的内容复制到加工后的数组中
    ''' </summary>
    Private Sub GenerateData()

        ' In this mode TextBox_Num4 gives the property columns and TextBox_Num3 gives the header
        ' rows, unlike GetSortData.
        Dim p_numProp As Integer = TextBox_Num4.GetNum()   '属性列数
        Dim p_numAttr As Integer = TextBox_Num3.GetNum()    '属性行数

        Dim p_iColumn As Long = g_rngSel.Columns.Count     '列数
        Dim p_iRow As Long = g_rngSel.Rows.Count           '行数
        Dim p_numData As Integer = tnumData.GetNum()
        Dim p_numDJ As Integer = tnumDJ.GetNum()
        ' The group width p_numDJ is raised to at least p_numData, and the control is updated too.
        ' From here on, the max() expressions below always resolve to p_numDJ.
        If p_numDJ < p_numData Then
            tnumDJ.Value = p_numData
            p_numDJ = p_numData
        End If

        '计算重复的类型名数
        Dim p_numDJtp As Integer
        If chkR2C.Checked Then
            ' Across-rows mode has one data column per group of p_numDJ source columns. For
            ' example, 10 columns with 2 property columns and a group width of 4 give ceil(8/4) =
            ' 2 data columns.
            p_numDJtp = Math.Ceiling((p_iColumn - p_numProp) / (If(p_numData > p_numDJ, p_numData, p_numDJ)))
        Else
            p_numDJtp = p_numData
        End If

        Dim p_numtpi As Integer
        Dim p_numtpj As Integer
        ' Header rows above the last become attribute columns (p_numtpi). Type columns (p_numtpj)
        ' match the data column count only when ckDataTitle is checked.
        If chkTitleData.Checked Then
            p_numtpi = p_numAttr - 1
            p_numtpj = If(ckDataTitle.Checked, p_numDJtp, 0)
        Else
            p_numtpi = 0
            p_numtpj = 0
        End If
        Try
            '将选中的数据复制到数组中
            UnUseExcelHelper.ReadRange(g_rngSel, g_t_SelData)
            ' This must run before the title copy below. It replaces g_dt with the new columns and
            ' title row and sets g_SumCols, which the ReDim uses.
            SetMergeArrayValue(p_numProp, p_numAttr, p_iRow, p_iColumn, p_numDJ, p_numData, p_numDJtp, p_numtpj, p_numtpi)


            Dim p_bIsOmit As Boolean = CheckBox2.Checked           '省略空行数据
            Dim p_iRealRow As Integer = p_iRow - p_numAttr         '实际表格行数
            Dim p_iRealColumn As Integer = p_iColumn - p_numProp   '实际表格列数
            '计算加工后的行数,为行数*列数
            If chkR2C.Checked Then
                ' The size is an upper bound. In across-rows mode each source row reserves p_numDJ
                ' rows but fills only p_numData, and the surplus is trimmed after the loop.
                g_SumRows = p_iRealRow * If(p_numData > p_numDJ, p_numData, p_numDJ)
            Else
                g_SumRows = Math.Round(p_iRealRow * Math.Ceiling(p_iRealColumn / (If(p_numData > p_numDJ, p_numData, p_numDJ))))
            End If
            '初始化将存储处理后的数组
            ReDim g_t_Data(g_SumRows, g_SumCols - 1)

            Dim p_numSumTp As Integer = p_numtpi + p_numtpj

            '标题行复制
            For k = 0 To g_SumCols - 1
                ' The title row built by SetMergeArrayValue becomes row 0, so data output starts
                ' at row 1.
                g_t_Data(0, k) = g_dt.Rows(0)(k)              '先将标题数组拷贝到加工后的数组中
            Next

            ' p_numIRow and p_numColumn are the write cursor. p_numColumn starts at the first data
            ' column, and p_numFlagColumn counts values already placed down the current block.
            Dim p_numIRow As Integer = 1         '加工数组 -行                    '初始化   0行1列
            Dim p_numColumn As Integer = p_numProp + p_numSumTp            '加工数组 -列      0行2列
            Dim p_numFlagColumn As Integer = 1    '标记生成的数据中,每行初始的偏移

            For I = 1 To p_iRealRow

                For J = 1 To p_iRealColumn

                    Dim strCellText As String = g_t_SelData(p_numAttr + I, p_numProp + J) '获取单元格的值
                    If strCellText Is Nothing And p_bIsOmit Then Continue For            '如果单元格为空,则不生成数据,继续下一个
                    ' Property values are written only the first time a target row is touched,
                    ' because several source cells share one output row.
                    If g_t_Data(p_numIRow, 0) Is Nothing Then
                        '先将属性数组拷贝到加工后的数组中
                        For k = 1 To p_numProp
                            g_t_Data(p_numIRow, k - 1) = g_t_SelData(p_numAttr + I, k)
                        Next
                    End If

                    '这里将类型拷贝到加工后的数组中（行加列单元格）
                    If chkTitleData.Checked Then
                        If g_t_Data(p_numIRow, p_numProp) Is Nothing Then
                            For k = 1 To p_numAttr - 1
                                g_t_Data(p_numIRow, p_numProp + k - 1) = g_t_SelData(k, p_numProp + J)
                            Next
                        End If
                        ' The type column is found by stepping back p_numtpj from the data column.
                        ' When p_numtpj is 0, this writes the data column itself, and the next
                        ' line overwrites it with the cell value.
                        g_t_Data(p_numIRow, p_numColumn - p_numtpj) = g_t_SelData(p_numAttr, p_numProp + J)
                    End If
                    g_t_Data(p_numIRow, p_numColumn) = strCellText      '赋值单元格的值

                    '根据设置生成链接
                    If g_ListLink.Count > 0 Then
                        Dim strAddress As String = Component.RangeHelper.GenerateCellAddress(g_rngSel.Column + p_numProp + J - 1,
                            g_rngSel.Row + p_numAttr + I - 1, True)
                        Updateslstcell(g_ListLink, strAddress, p_numIRow, p_numColumn, 0)
                    End If

                    ' With p_numData 2, p_numDJ 3 and 8 real columns, J=1 and J=2 fill one row.
                    ' The jump then skips J=3, so J=4,5 and J=7,8 fill the next rows. Changing J
                    ' inside the For loop is how the skip is made.
                    If Not chkR2C.Checked Then    '按类型列的方式处理属性数组
                        '如果当前列序号小于最大列序号-1并且坐标+1<=最大列序号,则列序号+1,否则列序号赋值为 属性列数+类型数
                        If p_numColumn < g_SumCols - 1 And J + 1 <= p_iRealColumn Then
                            p_numColumn += 1
                        Else
                            p_numColumn = p_numProp + p_numSumTp
                            p_numIRow += 1
                            If p_numDJ > p_numData Then
                                J = J + p_numDJ - p_numData
                            End If
                        End If
                    Else         '按属性列的方式处理属性数组
                        '如果当前列<重复的类型名并且重复的类型名小于数据数,并且坐标 + 1属于范围,赋值给单元格
                        If p_numFlagColumn < p_numDJ And p_numFlagColumn < p_numData And J + 1 <= p_iRealColumn Then
                            p_numFlagColumn += 1        '标记计数+1
                            p_numIRow += 1              '加工数组行号+1
                        Else
                            '否则,如果标记列序号不小于数据数,那么坐标+多余的列数
                            If p_numFlagColumn >= p_numData Then J = J + p_numDJ - p_numData
                            p_numIRow = p_numIRow - p_numFlagColumn + 1
                            '如果p_numColumn < g_SumCols - 1);p_numColumn+1;则p_numIRow = p_numProp + p_numSumTp;列序号加上类型个数，行号+1
                            If p_numColumn < g_SumCols - 1 And J + 1 <= p_iRealColumn Then
                                p_numColumn += 1
                            Else                        '否则,行号+1,列号加上类型个数,这样就赋值到下一行了
                                p_numColumn = p_numProp + p_numSumTp
                                p_numIRow += p_numData
                            End If
                            p_numFlagColumn = 1         '重置标记列序号1
                        End If
                    End If

                Next J
                ' When omitted cells stop a source row before the cursor wraps, this moves the
                ' cursor to a fresh row or block. Otherwise the next source row would continue the
                ' unfinished one.
                If p_bIsOmit And (p_numColumn <> p_numProp + p_numSumTp Or p_numFlagColumn > 1) Then
                    If chkR2C.Checked Then p_numIRow = p_numIRow - p_numFlagColumn + 1 + p_numData Else p_numIRow += 1
                    p_numColumn = p_numProp + p_numSumTp
                    p_numFlagColumn = 1
                End If
            Next

            '如果实际行数与赋值的行数不相等,那么要重置数组
            If p_numIRow - 1 <> g_SumRows Then
                g_SumRows = p_numIRow - 1

                Dim t_Title(p_numIRow - 1, g_SumCols - 1) As Object
                Array.Copy(g_t_Data, 0, t_Title, 0, p_numIRow * g_SumCols)
                g_t_Data = t_Title
            End If

            '将加工后的数组添加到数据表中
            FillEmptyPropertyValues()
        Catch ex As Exception
            ' Errors are logged and not rethrown, so g_dt may hold only the title row.
            Log.Err(ex.ToString())
        End Try
    End Sub

    ''' <summary>
    ''' 设置单元格值
    ''' </summary>
    Private Sub SetMergeArrayValue(p_numProp As Integer,
                                   p_numAttr As Integer, p_iRow As Long, p_iColumn As Long, p_numDJ As Long, p_numData As Long, p_numDJtp As Integer, p_numtpj As Integer, p_numtpi As Integer)

        '先将所有的合并单元格隐藏的内容赋值到行区域
        For iR As Integer = 1 To p_numAttr
            ' Unlike GetSortData, the forward fill runs whether or not the cells are merged.
            Dim vv As String = ""
            For iC As Long = 1 To p_iColumn
                If g_t_SelData(iR, iC) Is Nothing Then
                    If vv <> "" Then g_t_SelData(iR, iC) = vv
                    Continue For
                End If
                If g_t_SelData(iR, iC).ToString() = "" Then
                    If vv <> "" Then g_t_SelData(iR, iC) = vv
                    Continue For
                End If
                vv = g_t_SelData(iR, iC)
            Next
        Next

        '先将所有的合并单元格隐藏的内容赋值到属性区域
        For iC As Integer = 1 To p_numProp
            Dim vv As String = ""
            For iR As Long = 1 To p_iRow
                If g_t_SelData(iR, iC) Is Nothing Then
                    If vv <> "" Then g_t_SelData(iR, iC) = vv
                    Continue For
                End If
                If g_t_SelData(iR, iC).ToString() = "" Then
                    If vv <> "" Then g_t_SelData(iR, iC) = vv
                    Continue For
                End If
                vv = g_t_SelData(iR, iC)
            Next
        Next

        ' The columns are the property columns, then the attribute columns, then the type columns,
        ' then the data columns, in that order, and the loops below add them in the same order.
        g_SumCols = p_numProp + p_numtpi + p_numtpj + p_numDJtp

        '将标题数组拷贝到加工后的数组中
        Dim colType As DataColumn
        ' The previous table is kept so that title values already present can be carried over to
        ' columns with the same name.
        Dim oldDataTable As DataTable = g_dt
        ' Column names are numbered continuously across the four groups, while each caption
        ' restarts its index at 1 within its group.
        Dim p_numColumn As Integer = 1
        g_dt = New DataTable
        For i = 1 To p_numProp
            colType = New DataColumn

            With colType
                .ColumnName = ResText.FormatArray(ResText.TXT_DIMENSION_COLUMN, "0", p_numColumn.ToString)
                .Caption = ResText.COLUMN_CAPTION_PROPERTY & i.ToString
            End With

            g_dt.Columns.Add(colType)
            p_numColumn = p_numColumn + 1
        Next

        For i = 1 To p_numtpi
            colType = New DataColumn

            With colType
                .ColumnName = ResText.FormatArray(ResText.TXT_DIMENSION_COLUMN, "0", p_numColumn.ToString)
                .Caption = ResText.COLUMN_CAPTION_ATTRIBUTE & i.ToString
            End With

            g_dt.Columns.Add(colType)
            p_numColumn = p_numColumn + 1
        Next

        For i = 1 To p_numtpj
            colType = New DataColumn

            With colType
                .ColumnName = ResText.FormatArray(ResText.TXT_DIMENSION_COLUMN, "0", p_numColumn.ToString)
                .Caption = ResText.COLUMN_CAPTION_TYPE & i.ToString
            End With
            g_dt.Columns.Add(colType)
            p_numColumn = p_numColumn + 1
        Next

        For i = 1 To p_numDJtp
            colType = New DataColumn

            With colType
                .ColumnName = ResText.FormatArray(ResText.TXT_DIMENSION_COLUMN, "0", p_numColumn.ToString)
                .Caption = ResText.COLUMN_CAPTION_DATA & i.ToString
            End With
            g_dt.Columns.Add(colType)
            p_numColumn = p_numColumn + 1
        Next
        Dim rowEach As DataRow = g_dt.NewRow()
        '给第一行复制不为空得值
        '将目标数组中的属性数组复制到加工后的数组属性列及现有列中
        p_numColumn = 0
        Dim p_numColumn2 As Integer = 0
        For p_numColumn = 0 To g_dt.Columns.Count - 1
            ' When ckResetTtl is unchecked, a non-empty title from the previous table with the
            ' same column name is reused. Otherwise a title is taken from the sheet according to
            ' the caption group.
            If Not ckResetTtl.Checked AndAlso oldDataTable IsNot Nothing AndAlso oldDataTable.Rows.Count > 0 AndAlso
                oldDataTable.Columns.Contains(g_dt.Columns(p_numColumn).ColumnName) AndAlso
                oldDataTable.Rows(0)(g_dt.Columns(p_numColumn).ColumnName).ToString() <> "" Then
                rowEach.Item(p_numColumn) = oldDataTable.Rows(0)(g_dt.Columns(p_numColumn).ColumnName)
            Else
                If g_dt.Columns(p_numColumn).Caption.Contains(ResText.COLUMN_CAPTION_PROPERTY) Then
                    ' A property column takes the top cell of the matching source column.
                    rowEach.Item(p_numColumn) = g_t_SelData(1, p_numColumn + 1)
                ElseIf g_dt.Columns(p_numColumn).Caption.Contains(ResText.COLUMN_CAPTION_ATTRIBUTE) Then
                    ' Attribute column t, counted from 1, takes header row t of the first data
                    ' column.
                    rowEach.Item(p_numColumn) = g_t_SelData(1 + p_numColumn - p_numProp, p_numProp + 1)
                Else
                    If g_dt.Columns(p_numColumn).Caption.Contains(ResText.COLUMN_CAPTION_TYPE) Then
                        If chkR2C.Checked Then
                            ' In across-rows mode, type column t takes the last header row at
                            ' column t*p_numDJ. For example, with p_numDJ 3, the second type
                            ' column reads column 6.
                            rowEach.Item(p_numColumn) = g_t_SelData(p_numAttr, (p_numColumn - p_numtpi - p_numProp + 1) * If(p_numDJ > p_numData, p_numDJ, p_numData))
                        Else
                            ' Non-grouped mode maps type column t to source column p_numProp+t.
                            ' For example, with 1 property and 1 attribute column, the first type
                            ' column reads column 2.
                            rowEach.Item(p_numColumn) = g_t_SelData(p_numAttr, p_numColumn - p_numtpi + 1)
                        End If
                    Else
                        If chkR2C.Checked Then
                            ' Data columns use the same mapping as type columns after stepping
                            ' over the type columns as well.
                            rowEach.Item(p_numColumn) = g_t_SelData(p_numAttr, (p_numColumn - p_numtpi - p_numtpj - p_numProp + 1) * If(p_numDJ > p_numData, p_numDJ, p_numData))
                        Else
                            rowEach.Item(p_numColumn) = g_t_SelData(p_numAttr, p_numColumn - p_numtpj - p_numtpi + 1)
                        End If
                    End If
                End If
            End If
        Next

        ' This row becomes row 0, which GenerateData copies into g_t_Data before filling it.
        g_dt.Rows.Add(rowEach)
        dgCols.DataSource = g_dt
    End Sub

    ''' <summary>
    ''' 将加工后的数组添加到数据表中
    ''' </summary>
    Private Sub FillEmptyPropertyValues()
        Dim rowEach As DataRow
        ' Rows start at 1 because row 0 of g_t_Data is the title row already added to g_dt.
        For i = 1 To g_SumRows
            rowEach = g_dt.NewRow()
            For j = 0 To g_SumCols - 1
                rowEach.Item(j) = g_t_Data(i, j)
            Next
            g_dt.Rows.Add(rowEach)
        Next
    End Sub

    Private Class DimensionCellReader
        ''' <summary>
        ''' 返回指定表头所在列（1开始计算）
        ''' </summary>
        Public Shared Function GetTitleColumn(ByVal rng As Excel.Range, ByVal scolName As String) As Integer
            ' Returns the 1-based index of the first column whose top cell text equals scolName,
            ' ignoring case, or 0 when none matches or an error occurs.
            On Error Resume Next
            Dim p_iLastColumn As Integer = 0
            For i = 1 To rng.Columns.Count
                Dim Cname As String = rng.Cells(1, i).Text

                If Cname Is Nothing Then
                    Continue For
                End If

                If Cname = scolName Then
                    Return i
                End If
            Next
            Return 0
        End Function

        ''' <summary>
        ''' 获取指定列的单元格的值
        ''' </summary>
        Public Shared Function GetCellValue(ByVal rng As Excel.Range, ByVal v_numCol As Integer) As String
            On Error Resume Next
            ' A column beyond the range gives "", and so does a missing text.
            If v_numCol > rng.Columns.Count Then
                Return ""
            End If
            Dim Cname As String = rng.Cells(1, v_numCol).Text
            If Not (Cname Is Nothing) Then
                Return Cname
            End If
            Return ""
        End Function
    End Class

    Partial Private Class DimensionDataBuffer

        ''' <summary>
        ''' Data returns this list itself, so callers can change its contents directly.
        ''' </summary>
        Private m_Data As New List(Of List(Of Object))
        Private m_RowCount As Integer = 0

        Public ReadOnly Property Data As List(Of List(Of Object))
            Get
                Return m_Data
            End Get
        End Property

        Public ReadOnly Property Rows As Integer
            Get
                ' Rows reports m_RowCount, which the shown code never changes from 0.
                Return m_RowCount
            End Get
        End Property
    End Class

End Class
End Namespace
