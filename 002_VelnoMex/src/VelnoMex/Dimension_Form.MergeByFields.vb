' Rearranges the data in a worksheet range around chosen row fields, column fields and data
' fields, and writes the result into output tables. mergeIndex groups the source rows into
' "|"-joined keys that map to their row numbers. doit_by_merge uses those keys to write the header
' rows, and doit_by_byField fills each body row, joining values with "," when several source rows
' land in one cell. Whenever Slst has entries, both record where each source cell went by calling
' Updateslstcell, with oRange anchoring the sheet addresses. lvdataMerge and lvdataMergeCol each
' build a whole table from a range, with find_rowAddress and findColByDim locating target cells,
' and leave the result in myToDT. Option Compare Text makes every string "=" here
' case-insensitive.
Option Compare Text
Imports Microsoft.Office.Interop
Imports VelnoMex.Constant
Imports VelnoMex.Utils
Imports VelnoMex.Component
Namespace VelnoMex

Partial Public Class Dimension_Form

    Inherits Component.MyForm

    ''' <summary>
    ''' Passed to OutputTable and WriteToTable when myToDT is built; nothing in this file assigns
    ''' it.
    ''' </summary>
    Dim dimdata(,) As Object
    ''' <summary>
    ''' Anchor for turning 1-based data indices into sheet addresses in doit_by_merge and
    ''' doit_by_byField. lvdataMerge and lvdataMergeCol take their own oRange parameter, which hides
    ''' this field.
    ''' </summary>
    Dim oRange      As Excel.Range
    Dim myToDT      As DataTable
    ''' <summary>
    ''' Each array holds a cell address at index 0, and Updateslstcell overwrites indexes 1 to 3.
    ''' The list must not be Nothing, because its Count is read unconditionally; an empty list turns
    ''' address tracking off.
    ''' </summary>
    Dim Slst        As List(Of String())

    ''' <summary>
    ''' Writes one header row of the output. The caption row is written only when rowIndex =
    ''' rowsIsSource - 1, and on every call the rowIndex-th part of each column key is written.
    ''' </summary>
    Private Sub doit_by_merge(ByVal rlst As List(Of Integer), ByVal clst As List(Of Integer), ByVal dlst As List(Of Integer), ByVal dvlst As List(Of String), ByVal srcData As UnUseExcelDatar, ByRef outTable As DataTableEx, dicC As Dictionary(Of String, String), ByVal rowsIsSource As Integer, ByVal ToDTRowMax As Integer, ByVal rowIndex As Integer, ByVal colIndex As Integer)

        Dim k As String
        If rowIndex = rowsIsSource - 1 Then

            ' When this For loop ends, VB leaves colIndex at rlst.Count, so the data-label loop
            ' below starts right after the row-field captions.
            For colIndex = 0 To rlst.Count - 1
                outTable.SetValue(rowIndex, colIndex, srcData.data(1, rlst(colIndex)))
                If Slst.Count > 0 Then
                    ' srcData.data is 1-based within oRange, so the -1 turns a data column index into a
                    ' sheet column. Captions always come from oRange.Row.
                    Dim _Sid = VelnoMex.Component.RangeHelper.GenerateCellAddress(oRange.Column + rlst(colIndex) - 1, oRange.Row, True)
                    Updateslstcell(Slst, _Sid, rowIndex, colIndex)
                End If
            Next

            ' With several data fields, the remaining columns up to ToDTRowMax receive labels
            ' cycling through dvlst. For example, with 2 row fields, labels {Qty,Amt} and
            ' ToDTRowMax 6, columns 2 to 5 get Qty, Amt, Qty, Amt. dlst and dvlst are indexed in
            ' step.
            If dlst.Count > 1 Then
                Dim indexDv As Integer = 0
                Do Until colIndex >= ToDTRowMax
                    outTable.SetValue(rowIndex, colIndex, dvlst(indexDv))
                    If Slst.Count > 0 Then
                        Dim _Sid = VelnoMex.Component.RangeHelper.GenerateCellAddress(oRange.Column + dlst(indexDv) - 1, oRange.Row, True)
                        Updateslstcell(Slst, _Sid, rowIndex, colIndex)
                    End If
                    indexDv = If(indexDv < dvlst.Count - 1, indexDv + 1, 0)
                    colIndex = colIndex + 1
                Loop
            End If

        End If

        ' rowIndex picks which "|" part of each dicC key goes into this row. Each part repeats
        ' once per data field, so every key spans dlst.Count columns. For example, key "East|Jan"
        ' at rowIndex 1 with two data fields writes "Jan", "Jan". A key with too few parts is
        ' skipped without advancing colIndex.
        colIndex = rlst.Count
        If colIndex < ToDTRowMax Then
            For Each key In dicC.Keys

                Dim karr() As String = key.Split(CType("|", Char))
                If karr.Length > rowIndex Then
                    For indexDv = 0 To dlst.Count - 1
                        outTable.SetValue(rowIndex, colIndex, karr(rowIndex))
                        If Slst.Count > 0 Then
                            Dim varr() As String = dicC(key).Split(CType("|", Char))
                            For Each val As String In varr
                                ' Each source row stored for the key records its cell in column
                                ' clst(rowIndex), the column field that belongs to this header
                                ' row. The row numbers are stored as text, hence CInt.
                                k = VelnoMex.Component.RangeHelper.GenerateCellAddress(oRange.Column + clst(rowIndex) - 1, oRange.Row + CInt(val) - 1, True)
                                Updateslstcell(Slst, k, rowIndex, colIndex)
                            Next
                        End If
                        colIndex = colIndex + 1
                    Next
                End If

            Next
        End If

    End Sub

    ''' <summary>
    ''' Fills one body row and returns True if any cell's text gave a nonzero MatchCnt. regLst
    ''' collects those cells as output column to list of rows.
    ''' </summary>
    Private Function doit_by_byField(ByVal rlst As List(Of Integer), ByVal dlst As List(Of Integer), ByVal srcData As UnUseExcelDatar, ByRef outTable As DataTableEx, ByVal dicR As Dictionary(Of String, String), dicC As Dictionary(Of String, String), ByVal rowsIsSource As Integer, ByVal rowIndex As Integer, ByVal colIndex As Integer, ByRef regLst As Dictionary(Of Integer, List(Of Integer))) As Boolean
        Dim hasMatch As Boolean = False

        Dim sr As New List(Of String)
        ' The row key is taken at position rowIndex - rowsIsSource in dicR's key enumeration. Past
        ' the last key, no key cells are written and sr stays empty, which below means all rows
        ' are taken.
        If dicR.Count > rowIndex - rowsIsSource Then
            Dim kr = dicR.Keys(rowIndex - rowsIsSource)
            sr = dicR(kr).Split(CType("|", Char)).ToList

            Dim sarr2() As String = kr.Split(CType("|", Char))
            ' Key parts go into successive columns. The address uses rlst(colIndex), which lines
            ' part i up with row field i only when colIndex starts at 0.
            For indexR = 0 To sarr2.Count - 1

                outTable.SetValue(rowIndex, colIndex, sarr2(indexR))
                If Slst.Count > 0 Then
                    For index = 0 To sr.Count - 1
                        Dim val = sr(index)
                        Dim x As String
                        x = VelnoMex.Component.RangeHelper.GenerateCellAddress(oRange.Column + rlst(colIndex) - 1, oRange.Row + CInt(val) - 1, True)
                        Updateslstcell(Slst, x, rowIndex, colIndex)
                    Next
                End If

                colIndex = colIndex + 1
            Next
        End If

        ' With column keys, each cell takes the source rows present in both the row key and the
        ' column key, for one data field. Each column key spans dlst.Count columns, in the order
        ' doit_by_merge laid them out.
        If dicC.Count > 0 Then
            For Each key In dicC.Keys
                For index = 0 To dlst.Count - 1
                    Dim varr() As String = dicC(key).Split(CType("|", Char))
                    Dim CellValue As Object = Nothing
                    Dim MatchCnt As Integer = 0
                    Dim col As Integer
                    For Each val1 In varr
                        If sr.Count = 0 Or sr.Contains(val1) Then

                            Dim colSor As Integer = CInt(val1)
                            col = dlst(index)
                            ' A running value that is Nothing or blank is replaced rather than
                            ' appended to. So rows holding "" then "7" give "7", while rows
                            ' holding "3" then "7" give "3,7".
                            CellValue = If(CellValue Is Nothing OrElse CellValue.ToString = "", srcData.data(colSor, col), CellValue.ToString & "," & srcData.data(colSor, col).ToString)

                            '特殊数据检查
                            Dim svL = RegexHelper.RegexGetLst(CellValue, ",")
                            ' MatchCnt is recomputed after every append, so after the loop it
                            ' reflects the cell's complete text. It is also passed as the marker
                            ' for each contributing source cell.
                            MatchCnt = svL.Count
                            If MatchCnt > 0 And hasMatch = False Then hasMatch = True

                            If Slst.Count > 0 Then
                                Dim _sid = VelnoMex.Component.RangeHelper.GenerateCellAddress(oRange.Column + col - 1, oRange.Row + colSor - 1, True)
                                Updateslstcell(Slst, _sid, rowIndex, colIndex, MatchCnt)
                            End If

                        End If
                    Next

                    ' If no source row contributed, the cell stays unset but colIndex still
                    ' advances, so the columns stay aligned with the header.
                    If CellValue Is Nothing Then
                    Else
                        outTable.SetValue(rowIndex, colIndex, CellValue)
                        If MatchCnt > 0 Then
                            If regLst.ContainsKey(colIndex) Then
                                regLst(colIndex).Add(rowIndex)
                            Else
                                regLst.Add(colIndex, New List(Of Integer) From {rowIndex})
                            End If
                        End If
                    End If

                    colIndex = colIndex + 1
                Next
            Next
        Else
            ' Without column keys, each data field gets one column that joins the values of every
            ' row in sr, in the same way as above.
            For indexC = 0 To dlst.Count - 1
                Dim CellValue As Object = Nothing
                Dim index As Integer
                Dim col As Integer = dlst(indexC)
                Dim MatchCnt As Integer = 0
                For Each val1 In sr
                    index = CInt(val1)
                    CellValue = If(CellValue Is Nothing OrElse CellValue.ToString = "", srcData.data(index, col), CellValue.ToString & "," & srcData.data(index, col).ToString)

                    '特殊数据检查
                    Dim svL = RegexHelper.RegexGetLst(CellValue, ",")
                    MatchCnt = svL.Count
                    If MatchCnt > 0 And hasMatch = False Then hasMatch = True

                    If Slst.Count > 0 Then
                        Dim _sid = VelnoMex.Component.RangeHelper.GenerateCellAddress(oRange.Column + col - 1, oRange.Row + index - 1, True)
                        Updateslstcell(Slst, _sid, rowIndex, colIndex, MatchCnt)
                    End If
                Next

                If CellValue Is Nothing Then
                Else
                    outTable.SetValue(rowIndex, colIndex, CellValue)
                    If MatchCnt > 0 Then
                        If regLst.ContainsKey(colIndex) Then
                            regLst(colIndex).Add(rowIndex)
                        Else
                            regLst.Add(colIndex, New List(Of Integer) From {rowIndex})
                        End If
                    End If
                End If
                colIndex = colIndex + 1
            Next
        End If

        Return hasMatch
    End Function

    Private Sub mergeIndex(ByRef dayR As Dictionary(Of String, String), ByRef dayC As Dictionary(Of String, String), srcData As UnUseExcelDatar, rlst As List(Of Integer), clst As List(Of Integer))
        ' Row 1 of the range is the header, so grouping starts at row 2. Each key joins the field
        ' values with "|", using blank for Nothing, and maps to the "|"-joined source row numbers
        ' (the split that doit_by_merge and doit_by_byField read). For example, rows 2 and 5
        ' sharing "East|Jan" give "2|5".
        For rowS = 2 To CInt(srcData.rows)
            If rlst.Count > 0 Then
                Dim strKey As String = ""
                Dim cv As String

                For index = 0 To rlst.Count - 1
                    Dim colSor As Integer
                    colSor = rlst(index)
                    cv = srcData.data(rowS, colSor)
                    ' Empty cells become blank, so they group together with cells holding an empty
                    ' string.
                    If cv Is Nothing Then cv = ""
                    strKey = strKey & If(index = 0, "", "|") & cv
                Next

                ' The dictionary uses its default case-sensitive comparer, which Option Compare
                ' Text does not affect, so "East" and "east" become separate keys.
                If dayR.ContainsKey(strKey) Then
                    dayR(strKey) = dayR(strKey) & "|" & rowS.ToString
                Else
                    dayR.Add(strKey, rowS.ToString)
                End If
            End If

            If clst.Count > 0 Then
                Dim strKey As String = ""
                Dim cv As String

                For index = 0 To clst.Count - 1
                    Dim colSor As Integer
                    colSor = clst(index)
                    cv = srcData.data(rowS, colSor)
                    If cv Is Nothing Then cv = ""
                    strKey = strKey & If(index = 0, "", "|") & cv
                Next

                If dayC.ContainsKey(strKey) Then
                    dayC(strKey) = dayC(strKey) & "|" & rowS.ToString
                Else
                    dayC.Add(strKey, rowS.ToString)
                End If
            End If

        Next
    End Sub

    ''' <summary>
    ''' 更新动态转置索引,支持单公式多个行索引
    ''' </summary>
    ''' <param name="xlst"></param>
    ''' <param name="sid"></param>
    ''' <param name="vid"></param>
    ''' <param name="n"></param>
    Private Sub Updateslstcell(ByRef xlst As List(Of String()), ByVal sid As String, ByVal vid As Integer, ByVal n As Integer, Optional ByVal Idx As Integer = 0)
        ' Every entry whose address equals sid is updated, compared case-insensitively under
        ' Option Compare Text. If none matches, nothing is added. The integers are stored as their
        ' string forms.
        For Each xArr In xlst
            If xArr(0) = sid Then
                xArr(1) = vid
                xArr(2) = n
                xArr(3) = Idx '用于指示sid副本，特别是合并数据时的位置标志
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns, for each dvlst label, the output columns from rlst.Count onward whose header rows
    ''' match source row m's column-field values and whose label row holds that label. For example,
    ''' if row m has East/Jan and columns 3 and 4 read East/Jan/Qty and East/Jan/Amt, the result is
    ''' {{3},{4}}.
    ''' </summary>
    Private Function doit_by_rexCol(ByVal srcData As UnUseExcelDatar, ByVal m As Integer, ByVal outTable As DataTableEx, ByVal rlst As List(Of Integer), ByVal clst As List(Of Integer), ByVal dlst As List(Of Integer), ByVal dvlst As List(Of String)) As List(Of List(Of Integer))

        ' Any runtime error is skipped and execution resumes at the next statement, so a failure
        ' yields partial lists instead of an exception.
        On Error Resume Next

        Dim rowsExc As Integer = rlst.Count
        Dim lst As New List(Of Integer)
        Dim index As Integer
        Dim txt0 As String = srcData.data(m, clst(0))
        Dim j, k As Integer
        ' Columns before rlst.Count hold row-key fields. Header row i compares against clst(i).
        For k = rowsExc To outTable.Cols - 1
            If txt0 = outTable.GetValue(0, k) Then
                lst.Add(k)
            End If
        Next

        For index = 1 To clst.Count - 1
            txt0 = srcData.data(m, clst(index))
            For j = rowsExc To outTable.Cols - 1
                If txt0 = outTable.GetValue(index, j) Then
                Else
                    If lst.Contains(j) Then lst.Remove(j)
                End If
            Next
        Next

        Dim resL As New List(Of List(Of Integer))
        For indexdv As Integer = 0 To dvlst.Count - 1
            Dim cellLst As New List(Of Integer)
            ' Each label narrows its own copy of the shared matches, so one label's removals don't
            ' affect the next.
            cellLst.AddRange(lst.ToArray)

            Dim sr As String = dvlst(indexdv)
            ' The data-label row sits directly below the clst.Count column-field rows.
            Dim rowDv As Integer = clst.Count
            For j = rowsExc To outTable.Cols - 1
                Dim sv = CStr(outTable.GetValue(rowDv, j))
                If sr = sv Then

                Else
                    If cellLst.Contains(j) Then cellLst.Remove(j)

                End If
            Next

            resL.Add(cellLst)
        Next

        Return resL
    End Function

    ''' <summary>
    ''' Row-side counterpart of doit_by_rexCol. It returns the output rows whose first rlst.Count
    ''' columns equal source row m's row-field values. The search starts at clst.Count + 1, past the
    ''' column-field rows and the label row.
    ''' </summary>
    Private Function getCol(ByVal srcData As UnUseExcelDatar, ByVal m As Integer, ByVal outTable As DataTableEx, ByVal rlst As List(Of Integer), ByVal clst As List(Of Integer), ByVal dlst As List(Of Integer), ByVal dvlst As List(Of String)) As List(Of Integer)

        On Error Resume Next

        Dim rowsExc As Integer = clst.Count + 1
        Dim lst As New List(Of Integer)
        Dim index As Integer
        Dim txt0 As String = srcData.data(m, rlst(0))
        For index = rowsExc To outTable.Rows - 1
            If txt0 = outTable.GetValue(index, 0) Then
                lst.Add(index)
            End If
        Next

        For rowIn = 1 To rlst.Count - 1
            txt0 = srcData.data(m, rlst(rowIn))
            For index = rowsExc To outTable.Rows - 1
                If txt0 = outTable.GetValue(index, rowIn) Then

                Else
                    If lst.Contains(index) Then lst.Remove(index)
                End If
            Next
        Next

        Return lst
    End Function


    ''' <summary>
    ''' Builds one output row per distinct combination of the rlst fields. Each source row's data
    ''' values are then fed into its matching row, and the result ends in myToDT.
    ''' </summary>
    Private Sub lvdataMerge(oRange As Excel.Range, rlst As List(Of Integer), dlst As List(Of Integer), dvlst As List(Of String))

        On Error Resume Next
        Dim a As New UnUseExcelDatar
        a.ReadRange(oRange)

        Dim im1 As New UnionAllDataTable

        Dim ERR_Dic As New Dictionary(Of String, Integer)
        Dim m As Long, i As Integer

        ' Row 1 is the header. Keys are joined with vbCrLf, and combinations are added to im1 in
        ' the order they are first seen.
        For m = 2 To a.rows
            Dim rowkey As String = ""
            Dim _arr As New List(Of Object)
            For i = 0 To rlst.Count - 1

                Dim colSor As Integer

                colSor = rlst(i)
                rowkey = rowkey & If(rowkey = "", "", vbCrLf) & If(a.data(m, colSor) Is Nothing, "", a.data(m, colSor).ToString)
                _arr.Add(a.data(m, colSor))


            Next
            ' This dictionary compares case-sensitively, while find_rowAddress compares under
            ' Option Compare Text.
            If ERR_Dic.ContainsKey(rowkey) = False Then
                ERR_Dic.Add(rowkey, 0)
                im1.AddAset(_arr)
            End If
        Next

        ' For each source row, every data value goes to each matching im1 row in dvlst order. dlst
        ' is indexed by dvlst position, so it must have at least dvlst.Count entries.
        For m = 2 To a.rows
            Dim lst As List(Of Integer) = find_rowAddress(a, m, im1, rlst, dlst, dvlst)
            For Each resM In lst
                For index As Integer = 0 To dvlst.Count - 1
                    Dim colTo As Integer = dlst(index)
                    Dim colVal As Object = a.data(m, colTo)

                    im1.InputRU(resM, colVal)
                Next
            Next
        Next

        myToDT = im1.OutputTable(dimdata)

    End Sub

    ''' <summary>
    ''' 根据表头定位单元格，并获取其地址的行
    ''' </summary>
    ''' <param name="a">原始数据</param>
    ''' <param name="rowsIsSource">原始数据所在行索引</param>
    ''' <param name="im1">通用表</param>
    ''' <param name="rlst">源数据所用于定位表头的列索引</param>
    ''' <param name="dlst"></param>
    ''' <param name="dvlst"></param>
    ''' <returns></returns>
    Private Function find_rowAddress(srcData As UnUseExcelDatar, rowsIsSource As Integer, im1 As UnionAllDataTable, rlst As List(Of Integer), dlst As List(Of Integer), dvlst As List(Of String)) As List(Of Integer)
        ' rowsIsSource receives the source row number. With VB's string "=", Nothing equals "", so
        ' empty source cells match blank table entries.
        On Error Resume Next
        Dim iEnd As Integer = 0
        Dim resAdr As New List(Of Integer)
        Dim iStart As Integer = rlst(0)
        Dim s0 As String = srcData.data(rowsIsSource, iStart)

        ' The candidates start as every row whose first column matches the first field.
        For indexR = iEnd To im1.Rows - 1
            If s0 = im1.GetValue(indexR, 0) Then
                resAdr.Add(indexR)
            End If
        Next

        ' Loop through the columns to remove any non-matching rows from resAdr
        For j = 1 To rlst.Count - 1
            iStart = rlst(j)
            s0 = srcData.data(rowsIsSource, iStart)
            For k = iEnd To im1.Rows - 1
                If s0 = im1.GetValue(k, j) Then
                Else
                    If resAdr.Contains(k) Then resAdr.Remove(k)
                End If
            Next
        Next

        Return resAdr

    End Function

    ''' <summary>
    ''' 根据表头定位单元格，并获取其地址的列
    ''' </summary>
    ''' <param name="oRange">原始数据</param>
    ''' <param name="rlst">源数据所用于定位表头的列索引集合</param>
    ''' <param name="dlst"></param>
    ''' <param name="dvlst"></param>
    Private Sub lvdataMergeCol(oRange As Excel.Range, rlst As List(Of Integer), dlst As List(Of Integer), dvlst As List(Of String))

        On Error Resume Next

        Dim a As New UnUseExcelDatar
        a.ReadRange(oRange)
        ' Collects each rlst field's distinct values from row 2 down, with Nothing becoming blank,
        ' in first-seen order.
        Dim vKey As New List(Of Dictionary(Of String, Integer))
        For i = 0 To rlst.Count - 1
            Dim l As New Dictionary(Of String, Integer)
            For iX = 2 To a.rows
                Dim cv = CStr(a.data(iX, rlst(i)))
                If cv Is Nothing Then cv = ""
                If l.ContainsKey(cv) Then

                Else
                    l.Add(cv, 0)
                End If
            Next
            vKey.Add(l)
        Next

        ' The column count is the product of the distinct counts times the number of data fields.
        ' For example, 2 regions times 3 months with 2 data fields gives 12 columns.
        Dim dtRowMax As Integer = 1
        For Each dr In vKey
            dtRowMax = dtRowMax * dr.Count
        Next
        Dim ToDTRowMax As Integer = dtRowMax * dlst.Count


        Dim im1 As DyRowsDataTable = New DyRowsDataTable(ToDTRowMax)
        Dim dlsts As New List(Of List(Of Object))
        For Each dr In vKey
            Dim dr1 As New List(Of Object)
            dr1.AddRange(dr.Keys.ToArray)
            dlsts.Add(dr1)
        Next
        Dim dv As New List(Of Object)
        dv.AddRange(dvlst.ToArray)
        dlsts.Add(dv)
        ' Starts at -1 so that the first combination lands in column 0.
        Dim indexTo As Integer = -1


        Dim rr As List(Of Object)
        Dim iDyIndex As New DyIndex(dlsts)

        ' The body runs before HasNextR is checked, so NextR is called at least once. Each
        ' combination is written down one column: field values in rlst order, then the data label
        ' in row rlst.Count.
        Do
            rr = iDyIndex.NextR
            indexTo = indexTo + 1
            For index = 0 To rr.Count - 1
                im1.SetValue(index, indexTo, rr(index))
            Next

        Loop Until iDyIndex.HasNextR = False

        ' For each source row, the value of data field i is appended to every column whose header
        ' matches that row's fields and label dvlst(i).
        For m = 2 To a.rows

            Dim rowsIsSource As Integer = m
            Dim lst As List(Of List(Of Integer)) = findColByDim(a, rowsIsSource, im1, rlst, dlst, dvlst)
            For indexdv As Integer = 0 To dvlst.Count - 1

                Dim lstdv As List(Of Integer) = lst(indexdv)
                Dim colVal As Object = a.data(rowsIsSource, dlst(indexdv))
                For Each resM In lstdv
                    im1.AppendValueToCol(resM, colVal)
                Next

            Next
        Next

        ' With a single data field, the label row at index rlst.Count is removed, leaving only the
        ' field header rows.
        If dlst.Count = 1 Then
            im1.RemoveRow(rlst.Count)
        End If
        myToDT = im1.WriteToTable(dimdata)

    End Sub

    ''' <summary>
    ''' Same matching as doit_by_rexCol, but the search starts at column 0 because this table has no
    ''' leading row-key columns. clst receives lvdataMergeCol's rlst here.
    ''' </summary>
    Private Function findColByDim(ByVal srcData As UnUseExcelDatar, ByVal m As Integer, ByVal outTable As DyRowsDataTable, ByVal clst As List(Of Integer), ByVal dlst As List(Of Integer), ByVal dvlst As List(Of String)) As List(Of List(Of Integer))

        On Error Resume Next

        Dim colStart As Integer = 0
        Dim lst As New List(Of Integer)
        Dim index As Integer
        Dim txt0 As String = srcData.data(m, clst(0))
        Dim j, k As Integer
        For k = colStart To outTable.Cols - 1
            If txt0 = outTable.GetValue(0, k) Then
                lst.Add(k)
            End If
        Next

        For index = 1 To clst.Count - 1
            txt0 = srcData.data(m, clst(index))
            For j = colStart To outTable.Cols - 1
                If txt0 = outTable.GetValue(index, j) Then
                Else
                    If lst.Contains(j) Then lst.Remove(j)
                End If
            Next
        Next

        Dim resL As New List(Of List(Of Integer))
        For indexdv As Integer = 0 To dvlst.Count - 1
            Dim cellLst As New List(Of Integer)
            cellLst.AddRange(lst.ToArray)

            Dim sr As String = dvlst(indexdv)
            Dim rowDv As Integer = clst.Count
            For j = colStart To outTable.Cols - 1
                Dim sv = CStr(outTable.GetValue(rowDv, j))
                If sr = sv Then

                Else
                    If cellLst.Contains(j) Then cellLst.Remove(j)

                End If
            Next

            resL.Add(cellLst)
        Next

        Return resL
    End Function


    ''' <summary>
    ''' Prepares lvAll, lvCol, lvRow and lvData as single-select detail lists that share
    ''' drag-and-drop handlers.
    ''' </summary>
    Private Sub initLv()

        On Error Resume Next

        Dim li As ListView()
        li = New ListView() {lvAll, lvCol, lvRow, lvData}
        For Each l In li
            l.View = View.Details
            l.Columns.Clear()
            l.FullRowSelect = True
            l.AllowDrop = True
            l.MultiSelect = False
            ' Each call attaches the handlers again, so calling this more than once would make
            ' each handler run repeatedly.
            AddHandler l.ItemDrag, AddressOf MoveMulti_ListView
            AddHandler l.DragEnter, AddressOf MoveMulti_DragEnter
            AddHandler l.DragDrop, AddressOf MoveMulti_DragDrop
        Next

        ' Each list gets one localized column, 5 pixels narrower than the control.
        lvAll.Columns.Add(LNG.String0509, lvAll.Width - 5)
        lvCol.Columns.Add(LNG.String0511, lvCol.Width - 5)
        lvRow.Columns.Add(LNG.String0510, lvRow.Width - 5)
        lvData.Columns.Add(LNG.String0512, lvData.Width - 5)
    End Sub

End Class
End Namespace
