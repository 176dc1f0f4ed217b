' Turns a selected worksheet range into a pivoted or unpivoted table for the form's grid. DoTrans
' reads the range of the active tab and gathers the cell comments inside it. It publishes both
' under shared names, then hands off. The first tab checks its row, column and data field lists
' and rebuilds the table through CreateResult2; the other two tabs let GetSortData or GenerateData
' fill g_dt and g_t_Data and copy them back. Results land in dtView and sData, and the comment
' list is re-indexed whenever joined cell values are split into extra rows or columns.
Option Compare Text
Imports System.Text
Imports Microsoft.Office.Interop
Imports VelnoMex.Utils
Imports VelnoMex.Constant

Namespace VelnoMex
Partial Public Class Dimension_Form
    Inherits VelnoMex.Component.MyForm

    ''' <summary>
    ''' Values of the last result; ResetData clears it, and the second and third tabs replace it
    ''' from g_t_Data.
    ''' </summary>
    Dim sData(,) As Object
    Dim rngSource As Excel.Range
    ''' <summary>
    ''' Table bound to dgCols; CreateResult2 and the split helpers replace it whole rather than edit
    ''' it in place.
    ''' </summary>
    Dim dtView As DataTable

    ''' <summary>
    ''' Used extents of the source workbook, looked up again on every DoTrans.
    ''' </summary>
    Dim lstRowCount As Integer, lstColCount As Integer
    ''' <summary>
    ''' One string array per commented cell in the range; index 0 is its A1 address, and the split
    ''' helpers treat indexes 1, 2 and 3 as output row, output column and an offset within split
    ''' pieces.
    ''' </summary>
    Dim lstComment As List(Of String())

    Private Sub DoTrans()
        ' Each tab has its own range box; any index past 1 falls through to the third.
        rngSource = If(TabControl1.SelectedIndex = 0, Textbox_rng1.GetRange, If(TabControl1.SelectedIndex = 1, Textbox_rng2.GetRange, Textbox_rng3.GetRange))
        '如果选择的范围不可用
        If Not CheckCols(rngSource) Then Return


        '如果选择的范围太小
        If rngSource.Columns.Count < 2 Or rngSource.Rows.Count < 2 Then
            ' A header row plus at least one data row, and at least two columns, are needed before
            ' any transform runs.
            CommHelper.MSGTT(RM.GetString("dimens_prompt_smrng"), MsgBoxStyle.Exclamation, "")
            Return
        End If

        ' Comments are collected before dispatch, so all three tabs work from the same list.
        lstComment = GetAllCommentsInRange(rngSource)
        ' The other pieces read the range and its comment list under their own names.
        oRange = rngSource : Slst = lstComment : g_rngSel = rngSource : g_ListLink = lstComment
        ' A worksheet's Parent is its workbook, so the extents are looked up by workbook name.
        lstRowCount = WorkBookHelper.GetMaxRows(rngSource.Worksheet.Parent.Name)
        lstColCount = WorkBookHelper.GetMaxCols(rngSource.Worksheet.Parent.Name)

        If TabControl1.SelectedIndex = 0 Then
            DoTrans1()
        ElseIf TabControl1.SelectedIndex = 1 Then
            DoTrans2()
        Else
            DoTrans3()
        End If
    End Sub
    Private Sub DoTrans1()

        ' The first blank entry in any of the three field lists stops the run, with the same
        ' prompt for each list.
        For Each lvs As ListViewItem In lvRow.Items
            If lvs.Text.Trim = "" Then
                CommHelper.MSGTT(RM.GetString("dimens_prompt_emrows"), MsgBoxStyle.OkOnly, "")
                Return
            End If
        Next


        For Each lvs As ListViewItem In lvCol.Items
            If lvs.Text.Trim = "" Then
                CommHelper.MSGTT(RM.GetString("dimens_prompt_emrows"), MsgBoxStyle.OkOnly, "")
                Return
            End If
        Next
        For Each lvs As ListViewItem In lvData.Items
            If lvs.Text.Trim = "" Then
                CommHelper.MSGTT(RM.GetString("dimens_prompt_emrows"), MsgBoxStyle.OkOnly, "")
                Return
            End If
        Next

        Dim rList As New List(Of Integer)
        For Each lvs As ListViewItem In lvRow.Items
            ' Field text becomes a column number relative to the source range, which is how the
            ' in-memory reader indexes its columns.
            rList.Add(WorkBookHelper.GetRelativeNumFromString(rngSource, lvs.Text))
        Next
        Dim cList As New List(Of Integer)
        For Each lvs As ListViewItem In lvCol.Items
            cList.Add(WorkBookHelper.GetRelativeNumFromString(rngSource, lvs.Text))
        Next
        Dim dList As New List(Of Integer)
        Dim dValueList As New List(Of String)
        For Each lvs As ListViewItem In lvData.Items
            Dim lText As String = lvs.Text
            Dim lInt As Integer = WorkBookHelper.GetRelativeNumFromString(rngSource, lText)
            dList.Add(lInt)
            dValueList.Add(lText)
        Next
        ' Data fields are required; row or column fields may be empty, but not both.
        If dList.Count <= 0 Then
            CommHelper.MSGTT(RM.GetString("dimens_prompt_emdatas"), MsgBoxStyle.OkOnly, "")
            Return
        End If
        If (cList.Count <= 0 And rList.Count <= 0) Then
            CommHelper.MSGTT(RM.GetString("dimens_prompt_emrowsandcols"), MsgBoxStyle.OkOnly, "")
            Return
        End If
        ' On failure the error is logged and shown, and dgCols is cleared.
        Try
            CreateResult2(rngSource, rList, cList, dList, dValueList)
            dgCols.DataSource = dtView
        Catch ex As Exception
            Log.Err(ex.ToString)
            dgCols.DataSource = Nothing
            CommHelper.MSGTT(ex.Message, MsgBoxStyle.Exclamation, "")
        End Try
    End Sub

    ' The cross-table tabs: their readers leave the table and its values under the g_ names.
    Private Sub DoTrans2()
        GetSortData()
        dtView = g_dt : sData = g_t_Data
    End Sub

    Private Sub DoTrans3()
        GenerateData()
        dtView = g_dt : sData = g_t_Data
    End Sub

    Private Sub InitData()
        initLv()
        ResetData()
    End Sub

    ' A new range: the field list is read again from its title row and the last result is dropped.
    Private Sub ResetData()
        ClearControls()
        sData = Nothing
    End Sub

    ''' <summary>
    ''' Walks every comment on the sheet and keeps those whose anchor cell intersects rng, since
    ''' Intersect yields Nothing for disjoint ranges. A failure is logged and the entries found so
    ''' far are returned.
    ''' </summary>
    Private Function GetAllCommentsInRange(rng As Excel.Range) As List(Of String())
        Dim lstComment As New List(Of String())
        Try
            For Each cmt As Excel.Comment In rng.Worksheet.Comments
                Dim cmtParent As Excel.Range = cmt.Parent
                If cmtParent IsNot Nothing AndAlso GLB.xlApp.Intersect(rng, cmtParent) IsNot Nothing Then
                    ' Only the address is known here; the other three slots start empty.
                    Dim str() As String = {cmtParent.Address(ReferenceStyle:=Excel.XlReferenceStyle.xlA1), Nothing, Nothing, Nothing}
                    lstComment.Add(str)
                End If
            Next
        Catch ex As Exception
            Log.Err(ex.ToString)
        End Try
        Return lstComment
    End Function

    '数据透视
    Private Sub CreateResult(rng As Excel.Range, rlst As List(Of Integer),
                             clst As List(Of Integer), dlst As List(Of Integer),
                             dvlst As List(Of String), lstComm As List(Of String()))
        ' A failing statement below is skipped rather than aborting the whole build.
        On Error Resume Next
        '读取source到内存中
        Dim dataCollection As New UnUseExcelDatar
        dataCollection.ReadRange(rng)
        Dim lstRelations As New List(Of Dictionary(Of String, Integer))
        ' Distinct values of each column field, read from row 2 on because row 1 is the header;
        ' empty cells count as "" and so get a header of their own.
        For Each col In clst
            Dim dicc As New Dictionary(Of String, Integer)
            For n = 2 To dataCollection.rows
                Dim val As String = dataCollection.data(n, col)
                If val Is Nothing Then
                    val = ""
                End If
                If dicc.ContainsKey(val) Then
                    Continue For
                End If
                dicc.Add(val, 0)
            Next
            lstRelations.Add(dicc)
        Next
        ' Result width: row fields first, then one slot per combination of column values and data
        ' field. Example: column fields with 3 and 2 distinct values and 2 data fields give 3*2*2
        ' = 12 slots, and 1 row field makes 13.
        Dim sum As Integer = 1
        For Each i In lstRelations
            sum *= i.Count
        Next
        Dim newrows As Integer = rlst.Count + sum * dlst.Count

        Dim dt As New DataTableEx(newrows)


        '对于列区域，设置表头数据，一列一表头
        Dim titlesForEachCols As New List(Of List(Of Object))
        ' Title levels, one per column field, with the data field names as the last level.
        For Each dic In lstRelations
            Dim lst As New List(Of Object)
            lst.AddRange(dic.Keys.ToArray)
            titlesForEachCols.Add(lst)
        Next
        Dim rowDatas As New List(Of Object)
        rowDatas.AddRange(dvlst.ToArray)
        titlesForEachCols.Add(rowDatas)

        '不使用Table，准备写入数据，行区域，先写入标题
        Dim m = rlst.Count - 1
        Dim tem As New DyIndex(titlesForEachCols)

        '如果rlst有值，那么在结果集的左侧插入rlst，保持其计数;如果没有值，直接使用结果集的行号
        Do
            ' Each step yields one value per title level, written down the header lines of slot m;
            ' m starts one short of rlst.Count, so the first combination lands right after the
            ' row-field slots.
            Dim rdata As List(Of Object) = tem.NextR
            m += 1
            For rownum = 0 To rdata.Count - 1
                dt.SetValue(rownum, m, rdata(rownum))
            Next
        Loop While tem.HasNextR

        '创建一个字典，用于检查是否有重复的行，如果有重复的，直接不管
        Dim dicRows As New Dictionary(Of String, Integer)
        ' Each distinct combination of row field values becomes one output line, keyed by the
        ' values joined with " $"; repeats are dropped, and empty cells join as "".
        For i = 2 To dataCollection.rows
            Dim str As String = ""
            Dim rowValues = New List(Of Object)
            For j = 0 To rlst.Count - 1
                Dim colnum = rlst(j)
                str &= If(str = "", "", " $") & (If(dataCollection.data(i, colnum) Is Nothing, "", dataCollection.data(i, colnum).ToString))
                rowValues.Add(dataCollection.data(i, colnum))
            Next
            If Not dicRows.ContainsKey(str) Then
                dicRows.Add(str, 0)
                dt.AddRow(rowValues)
            End If

        Next

        '主要作用是将数据写入到相应单元格中
        For i = 2 To dataCollection.rows
            ' doit_by_rexCol gives, per data field, the output lines for this source row, and
            ' getCol gives the slots that match its column values.
            Dim dicClsNumRowNumOndlstNum = doit_by_rexCol(dataCollection, i, dt, rlst, clst, dlst, dvlst)
            Dim clsnums As List(Of Integer) = getCol(dataCollection, i, dt, rlst, clst, dlst, dvlst)

            For newDataColNum = 0 To dvlst.Count - 1
                Dim relaDtRowNums As List(Of Integer) = dicClsNumRowNumOndlstNum(newDataColNum)
                Dim datakey = dlst(newDataColNum)
                Dim thisrowValue As Object = dataCollection.data(i, datakey)

                For Each relaNum In clsnums
                    For Each row In relaDtRowNums
                        Dim nv = dt.GetValue(relaNum, row)
                        ' Several source rows that hit the same cell are joined with commas, not
                        ' summed.
                        If nv Is Nothing Then
                            dt.SetValue(relaNum, row, thisrowValue)
                        Else
                            dt.SetValue(relaNum, row, nv.ToString & "," & thisrowValue.ToString)

                        End If
                    Next
                Next
            Next
        Next
        ' With a single data field, the title level holding its name sits at index clst.Count and
        ' adds nothing, so it is removed.
        If dlst.Count = 1 Then dt.RemoveRow(clst.Count)
        dtView = dt.WriteToTable(sData)

    End Sub

    '数据还原
    Private Sub CreateResult2(rng As Excel.Range, rlst As List(Of Integer),
                              clst As List(Of Integer), dlst As List(Of Integer),
                              dvlst As List(Of String))
        ' The range is read once into memory; mergeIndex then fills the two dictionaries that size
        ' the output.
        Dim dataCollect As New UnUseExcelDatar
        dataCollect.ReadRange(rng)
        '检查列的内容
        Dim col1Dic As New Dictionary(Of String, String)
        Dim col2Dic As New Dictionary(Of String, String)
        mergeIndex(col2Dic, col1Dic, dataCollect, rlst, clst)

        ' Output height: row fields plus one line per data field for each col1Dic entry, or just
        ' the data fields when col1Dic is empty. Example: 1 row field, 3 data fields and 4 entries
        ' give 1 + 12 = 13.
        Dim rows As Integer = rlst.Count + If(col1Dic.Count = 0, dlst.Count, col1Dic.Count * dlst.Count)
        Dim dtNew As New DataTableEx(rows)
        ' Leading columns: one per column field, plus one naming the data field when there are
        ' several. Example: 2 column fields and 3 data fields give 3, and 5 col2Dic entries bring
        ' the loop to 8 columns.
        Dim DColMum As Integer = clst.Count + If(dlst.Count > 1, 1, 0)
        Dim realColNum = If(col2Dic.Count = 0, 1, col2Dic.Count) + DColMum
        Dim rowDataGo As Boolean = False
        '行区域字典
        Dim dicRelateRows As New Dictionary(Of Integer, List(Of Integer))
        For j = 0 To realColNum - 1
            Dim relRows = 0
            ' The leading columns come from doit_by_merge; the rest come from doit_by_byField,
            ' which may record columns in dicRelateRows for splitting.
            If j < DColMum Then
                doit_by_merge(rlst, clst, dlst, dvlst, dataCollect, dtNew, col1Dic, DColMum, rows, j, relRows)
            Else
                Dim rowDgo As Boolean = doit_by_byField(rlst, dlst, dataCollect, dtNew, col2Dic, col1Dic, DColMum, j, relRows, dicRelateRows)
                ' One true result is enough to run the split pass after the table is written.
                If rowDgo Then rowDataGo = rowDgo
            End If
        Next
        dtView = dtNew.WriteToTable(sData)

        ' The split follows the empty side: without column fields, values spread into extra
        ' columns; without row fields, into extra rows.
        If rowDataGo Then
            If clst.Count = 0 Then
                Comb2ColValue2(dicRelateRows)
            End If
            If rlst.Count = 0 Then
                CombColValue2(dicRelateRows)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds dtView column by column. Each column keyed in dicCols has its cells split on ";"
    ''' into consecutive columns named with a -k suffix, and the block grows as wide as its longest
    ''' split. Rows are added on demand.
    ''' </summary>
    Private Sub Comb2ColValue2(dicCols As Dictionary(Of Integer, List(Of Integer)))
        Dim newDtView As New DataTable
        Dim colNum1 As Integer = 0
        For i As Integer = 0 To dtView.Columns.Count - 1

            ' colNum1 is the first output column for source column i, one past where the previous
            ' block ended.
            colNum1 = If(i = 0, 0, colNum1 + 1)
            If newDtView.Columns.Count <= colNum1 Then newDtView.Columns.Add(dtView.Columns(i).ColumnName, dtView.Columns(i).DataType)
            For j = 0 To dtView.Rows.Count - 1
                If newDtView.Rows.Count <= j Then newDtView.Rows.Add(newDtView.NewRow)
                If dicCols.ContainsKey(i) Then '此列需拆分

                    Dim lst() As String = dtView.Rows(j)(i).ToString.Split(";")
                    For k = 0 To lst.Length - 1
                        If newDtView.Columns.Count <= colNum1 + k Then newDtView.Columns.Add(dtView.Columns(i).ColumnName & "-" & k.ToString, dtView.Columns(i).DataType)
                        newDtView.Rows(j)(colNum1 + k) = lst(k)
                    Next
                Else
                    newDtView.Rows(j)(colNum1) = dtView.Rows(j)(i)
                End If
            Next
            If dicCols.ContainsKey(i) Then
                For Each rdes In lstComment
                    ' Comments to the right shift by the columns this split added; a comment in it
                    ' moves to its piece by its offset, which is then cleared. Example: a column
                    ' starting at 2 split three ways leaves 5 columns, so later comments move by 5
                    ' - 2 - 1 = 2.
                    If CInt(rdes(2)) > colNum1 Then
                        rdes(2) = CInt(rdes(2)) + newDtView.Columns.Count - colNum1 - 1
                    ElseIf CInt(rdes(2)) = colNum1 Then
                        rdes(2) = CInt(rdes(2)) + CInt(rdes(3))
                        rdes(3) = 0
                    End If
                Next
            End If
            ' The next source column starts after the last column written, whatever width this one
            ' took.
            colNum1 = newDtView.Columns.Count - 1

        Next
        dtView = newDtView
    End Sub

    ''' <summary>
    ''' Vertical counterpart: Clone copies the schema without rows. Each source row becomes a block
    ''' of lines as tall as its longest ";" split, and unsplit columns fill only the block's first
    ''' line.
    ''' </summary>
    Private Sub CombColValue2(dicCols As Dictionary(Of Integer, List(Of Integer)))
        Dim newDtView As DataTable = dtView.Clone
        Dim colNum1 As Integer = 0
        For j = 0 To dtView.Rows.Count - 1
            colNum1 = If(j = 0, 0, colNum1 + 1)
            If newDtView.Rows.Count <= colNum1 Then newDtView.Rows.Add(newDtView.NewRow)
            Dim ishas As Boolean = False
            For i As Integer = 0 To dtView.Columns.Count - 1
                If dicCols.ContainsKey(i) Then '此列需拆分
                    Dim lst() As String = dtView.Rows(j)(i).ToString.Split(";")
                    For k = 0 To lst.Length - 1
                        If newDtView.Rows.Count <= colNum1 + k Then newDtView.Rows.Add(newDtView.NewRow)
                        newDtView.Rows(colNum1 + k)(i) = lst(k)
                    Next
                    ishas = True
                Else
                    newDtView.Rows(colNum1)(i) = dtView.Rows(j)(i)
                End If
            Next
            ' Comments below the block shift down by the lines it gained; a comment on its first
            ' line moves by its offset, which is then cleared.
            If ishas Then
                For Each rdes In lstComment
                    If CInt(rdes(1)) > colNum1 Then
                        rdes(1) = CInt(rdes(1)) + newDtView.Rows.Count - colNum1 - 1
                    ElseIf CInt(rdes(1)) = colNum1 Then
                        rdes(1) = CInt(rdes(1)) + CInt(rdes(3))
                        rdes(3) = 0
                    End If
                Next
            End If
            ' The next source row starts after the block's last line.
            colNum1 = newDtView.Rows.Count - 1
        Next
        dtView = newDtView
    End Sub

End Class
End Namespace
