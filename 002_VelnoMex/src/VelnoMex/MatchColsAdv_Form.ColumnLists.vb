' Supports the advanced column-matching form. It writes match results into a worksheet range,
' reads column letters out of the preprocessing grid and the checked lists, validates the
' preprocessing rows, and fills the two column check lists from the chosen sheets. Changing a
' sheet picker or a header-row box rebuilds the matching list. List items have the form
' "[A]header", and the helpers take the text between the leading "[" and the first "]". Option
' Compare Text makes every "=" string test here case-insensitive, including the tag checks against
' msg.OrgData and msg.CurData.
Option Compare Text

Imports VelnoMex.AlgMatch
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Tools.Ribbon
Imports VelnoMex.Component.RichTextBox
Imports VelnoMex.Component
Imports VelnoMex.Utils
Imports VelnoMex.Utils.ControlHelper
Imports VelnoMex.Native
Imports VelnoMex.Component.RangeHelper

Namespace VelnoMex
Partial Public Class MatchColsAdv_Form
    Inherits Component.MyForm

    ''' <summary>
    ''' 写入数据区域
    ''' </summary>
    ''' <param name="rlt">底层数据写入区域</param>
    ''' <param name="matchColsBll"></param>
    Private Sub WriteDataAdv(rlt As Range, matchColsBll As AlgMatchCols)
        ' When result linking is on, the 2-D array from GetRltData is written in one block at rlt,
        ' whatever the multi-value settings are.
        If ckResultLink2.Checked() Then
            SingleAreaDatar.WriteOuterData(rlt, matchColsBll.GetRltData(ckResultLink2.Checked, ckMulRlt2.Checked()), 0, False)
        Else
            If Not ckMulRlt2.Checked() Then
                '单值模式，仍旧使用单值模式
                SingleAreaDatar.WriteOuterData(rlt, matchColsBll.GetRltData(ckResultLink2.Checked, ckMulRlt2.Checked()), 0, False)
            Else
                '多值模式
                If (cmbMulDir2.SelectedIndex = 2) Then
                    '单值模式写入
                    SingleAreaDatar.WriteOuterData(rlt, matchColsBll.GetRltData(ckResultLink2.Checked, ckMulRlt2.Checked()), 0, False)
                ElseIf cmbMulDir2.SelectedIndex() = 0 Then
                    ' In mode 0, each list of several values is spread across the row. Both loops
                    ' start at 1 and run to UBound, so rltObj is read as a 1-based array and index
                    ' 0 is never visited.
                    Dim rltObj(,) As Object = matchColsBll.GetRltObj
                    Dim rows As Integer = UBound(rltObj, 1)
                    For ri = 1 To rows
                        Dim cols As Integer = UBound(rltObj, 2)
                        For ci = 1 To cols Step 1
                            If rltObj(ri, ci) Is Nothing Then
                                Continue For
                            End If

                            ' Only cells holding a List(Of Object()) are written in this mode;
                            ' cells of any other type are skipped. From each list entry, only
                            ' element (0) is written.
                            If rltObj(ri, ci).GetType() = GetType(List(Of Object())) Then
                                If CType(rltObj(ri, ci), List(Of Object())).Count > 0 Then
                                    '将多值结果横向放置
                                    Dim colData(,) As Object = New Object(0, rltObj(ri, ci).count() - 1) {}
                                    For mi = 0 To rltObj(ri, ci).Count() - 1 Step 1
                                        colData(0, mi) = CType(rltObj(ri, ci), List(Of Object()))(mi)(0)
                                        '写入数据到第ri行，第ci列
                                        If mi = 0 Then
                                            rlt.Cells(ri, ci).Value = colData(0, mi)
                                        Else
                                            ' Each extra value jumps a whole block of written
                                            ' columns. For example, with GetWriteColCount = 3, ci
                                            ' = 2 and mi = 2, the value goes to column 2 + 3*2 = 8
                                            ' of rlt.
                                            rlt.Cells(ri, ci + matchColsBll.GetWriteColCount() * mi).Value = colData(0, mi)
                                        End If


                                    Next
                                End If
                            End If
                        Next

                    Next

                ElseIf cmbMulDir2.SelectedIndex() = 1 Then
                    ' In mode 1, the values are stacked downward, and new sheet rows are inserted
                    ' to make room for them.
                    Dim rltObj(,) As Object = matchColsBll.GetRltObj()

                    Dim colOffset As Integer = 0

                    Dim rows As Integer = UBound(rltObj, 1)
                    ' Rows and columns are walked from the bottom right. Rows inserted below row
                    ' ri then only shift rows that were already written, and rlt.Cells(ri, ci)
                    ' still points at rows that have not been written yet.
                    For ri = rows To 1 Step -1
                        ' colOffset counts the rows already inserted for this source row. It is
                        ' shared by all its columns, so the row gains (largest list count - 1) new
                        ' rows. For example, lists of 3, 2 and 4 values insert 2, then 0, then 1
                        ' rows.
                        colOffset = 0
                        Dim cols As Integer = UBound(rltObj, 2)
                        For ci = cols To 1 Step -1
                            If rltObj(ri, ci) Is Nothing Then
                                Continue For
                            End If

                            If rltObj(ri, ci).GetType() = GetType(List(Of Object())) Then
                                If CType(rltObj(ri, ci), List(Of Object())).Count > 0 Then
                                    '将多值结果纵向放置
                                    Dim colData(,) As Object = New Object(rltObj(ri, ci).Count() - 1, 0) {}
                                    For mi = 0 To rltObj(ri, ci).Count() - 1 Step 1
                                        colData(mi, 0) = CType(rltObj(ri, ci), List(Of Object()))(mi)(0)
                                        If mi <= 0 Then
                                        ElseIf colOffset < rltObj(ri, ci).Count() - 1 Then
                                            ' Inserts one entire row below the current cell and
                                            ' shifts the rows under it down. The new row copies
                                            ' its format from the row above.
                                            CType(rlt.Cells(ri, ci), Range).Offset(1, 0).EntireRow().Insert(XlInsertShiftDirection.xlShiftDown, XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                                            colOffset = colOffset + 1
                                        End If


                                    Next

                                    '存在多值
                                    If rltObj(ri, ci).Count() > 1 Then
                                        ' A list of two or more values is written as one vertical
                                        ' block that starts at the cell. A single value is written
                                        ' straight into the cell.
                                        Call SingleAreaDatar.WriteOuterData(CType(rlt.Cells(ri, ci), Range), colData, 0, False)
                                    Else
                                        rlt.Cells(ri, ci).Value = colData(0, 0)
                                    End If

                                End If
                            End If
                        Next

                    Next


                End If
            End If
        End If
    End Sub


        ''' <summary>
        ''' 获取列表框内的数据(通过，分割，取，前部后部)
        ''' </summary>
        ''' <param name="dgview"></param>
        ''' <param name="col"></param>
        ''' <returns></returns>
    Private Function GetListColConditionPre(dgview As DataGridView, col As Integer, preData As Boolean) As List(Of String)

        Dim retList = New List(Of String)()

        Try
            ' Rows are filtered by the Tag of column 0 in dgvPre, while the values come from
            ' dgview. The two grids must therefore match row for row, and dgview cannot have more
            ' rows than dgvPre.
            For curRowIndex = 0 To dgview.Rows.Count - 1 Step 1
                If preData Then
                    ' preData keeps only the rows tagged OrgData; otherwise only the rows tagged
                    ' CurData are kept. A Tag of Nothing throws, and the Catch below then returns
                    ' the items collected so far.
                    If Not dgvPre.Rows(curRowIndex).Cells(0).Tag.ToString() = msg.OrgData() Then
                        Continue For
                    End If
                Else
                    If Not dgvPre.Rows(curRowIndex).Cells(0).Tag.ToString() = msg.CurData() Then
                        Continue For
                    End If
                End If

                Dim curCol As String = dgview.Rows(curRowIndex).Cells(col).Value

                '不存在判断条件，跳过
                If String.IsNullOrEmpty(curCol) Then
                    Continue For
                End If

                '如果列名不是[xxx]，或者名称里面不包含]，跳过
                If Not curCol.Substring(0, 1) = "[" Or curCol.IndexOf("]") <= 0 Then
                    Continue For
                End If

                ' For example, "[B]>5" yields "B".
                curCol = curCol.Substring(1, curCol.IndexOf("]") - 1)
                retList.Add(curCol)

            Next

        Catch ex As Exception
            ' Errors are only logged. The caller still gets the partial list.
            Log.Err(String.Format("{0}.GetListColConditionPre时发生错误:{1}", Me.Name, ex))
        End Try

        Return retList
    End Function


        ''' <summary>
        ''' 获取列表框内的数据(通过，分割，取，后部)
        ''' </summary>
        ''' <param name="dgview"></param>
        ''' <param name="col"></param>
        ''' <returns></returns>
    Private Function GetListColConditionSuf(dgview As DataGridView, col As Integer, preData As Boolean) As List(Of String)

        Dim rlt As List(Of String) = New List(Of String)()

        Try
            For curRowIndex = 0 To dgview.Rows.Count - 1 Step 1
                If preData Then
                    If Not dgvPre.Rows(curRowIndex).Cells(0).Tag.ToString() = msg.OrgData() Then
                        Continue For
                    End If
                Else
                    If Not dgvPre.Rows(curRowIndex).Cells(0).Tag.ToString() = msg.CurData() Then
                        Continue For
                    End If
                End If

                Dim curCol As String = dgview.Rows(curRowIndex).Cells(col).Value

                '不存在判断条件，跳过
                If String.IsNullOrEmpty(curCol) Then
                    Continue For
                End If

                ' Everything after the first "]" is kept, and there is no bracket check. "[B]>5"
                ' gives ">5", and text without "]" is kept whole, because IndexOf returns -1 and
                ' -1 + 1 = 0.
                curCol = curCol.Substring(curCol.IndexOf("]") + 1)
                rlt.Add(curCol)
            Next


        Catch ex As Exception
            Log.Err(String.Format("{0}.GetListColConditionSuf时发生错误:{1}", Me.Name, ex))
        End Try

        Return rlt
    End Function


        ''' <summary>
        ''' 在数据预处理中，对滤波结果进行校验
        ''' </summary>
        ''' <param name="dgview"></param>
        ''' <returns></returns>
    Private Function GetRltConditionPre(dgview As DataGridView) As String
        '如果数据源为0: 没有数据
        '如果结果为0： 没有数据
        '如果结果为1: 可以继续
        If dgview.Rows.Count() < 2 Then
            ' A grid with fewer than two rows fails at once, since each side needs at least one
            ' row of its own.
            Return msg.VLookupReuiredData
        End If
        ' orgCount and curCount count the rows tagged OrgData and CurData. Each side needs at least one
        ' row.
        Dim orgCount As Integer = 0
        Dim curCount As Integer = 0


        ' The first problem found is returned, so rows are checked top to bottom and the reported
        ' row number is rowIndex + 1. The tag counts are read from dgvPre.
        For rowIndex = 0 To dgview.Rows.Count - 1 Step 1

            If dgvPre.Rows(rowIndex).Cells(0).Tag.ToString() = msg.OrgData() Then
                orgCount = orgCount + 1
            End If

            If dgvPre.Rows(rowIndex).Cells(0).Tag.ToString() = msg.CurData() Then
                curCount = curCount + 1
            End If


            ' Column 1 holds the expression and column 2 holds the condition. Each must look like
            ' "[x]..." with a non-blank x.
            Dim cell1Val As String = dgview.Rows(rowIndex).Cells(1).Value
            Dim cell2Val As String = dgview.Rows(rowIndex).Cells(2).Value



            If String.IsNullOrEmpty(cell1Val) Then
                Return ResText.FormatArray(msg.EtlExpInvalid, "", New Object() {rowIndex + 1})
            End If
            If String.IsNullOrEmpty(cell2Val) Then
                Return ResText.FormatArray(msg.EtlExpCondInvalid, "", New Object() {rowIndex + 1})
            End If

            '校验格式
            If Not cell1Val.Substring(0, 1) = "[" Or cell1Val.IndexOf("]") <= 0 Then
                Return ResText.FormatArray(msg.EtlExpFmtErr, "", New Object() {cell1Val})
            End If
            Dim val1 As String = cell1Val.Substring(1, cell1Val.IndexOf("]") - 1)
            ' A bracket that holds only spaces, as in "[ ]abc", trims to nothing and is rejected.
            If val1.Trim() = "" Then
                Return ResText.FormatArray(msg.EtlExpFmtErr, "", New Object() {cell1Val})
            End If


            If Not cell2Val.Substring(0, 1) = "[" Or cell2Val.IndexOf("]") <= 0 Then
                Return ResText.FormatArray(msg.EtlExpCondFmtErr, "", New Object() {cell2Val})
            End If

            Dim val2 As String = cell2Val.Substring(1, cell2Val.IndexOf("]") - 1)
            If val2.Trim() = "" Then
                Return ResText.FormatArray(msg.EtlExpCondFmtErr, "", New Object() {cell2Val})
            End If

        Next

        ' The tag counts are checked only after every row has passed, so format errors are
        ' reported before a missing side is.
        If orgCount <= 0 Then
            Return msg.OrgCondRequired()
        End If

        If curCount <= 0 Then
            Return msg.CurCondRequired()
        End If

        Return ""

    End Function


        ''' <summary>
        ''' 获取按设定条件筛选后的数据
        ''' </summary>
        ''' <param name="lb"></param>
        ''' <returns></returns>
    Private Function GetListBoxColPre(lb As CheckedListBox) As List(Of String)

        Dim rlt = New List(Of String)()
        Try
            ' Only checked items are used. "[C]Amount" yields "C", and items not in bracket form
            ' are skipped.
            For curItemIndex = 0 To lb.Items.Count - 1 Step 1
                If lb.GetItemChecked(curItemIndex) Then
                    Dim itemText As String = lb.GetItemText(lb.Items(curItemIndex))
                    If Not itemText.Substring(0, 1) = "[" Or itemText.IndexOf("]") <= 0 Then
                        Continue For
                    End If

                    itemText = itemText.Substring(1, itemText.IndexOf("]") - 1)
                    rlt.Add(itemText)

                End If
            Next


        Catch ex As Exception
            Log.Err(String.Format("{0}.GetListBoxColPre时发生错误:{1}", Me.Name, ex))
        End Try

        Return rlt
    End Function

    ''' <summary>
    ''' Turns column letters into 1-based positions inside rng and drops letters outside it. For
    ''' example, with rng = D:F and cols {"E","H"}, E is column 5, giving 5 - 4 + 1 = 2, and H is
    ''' dropped, so the result is {2}.
    ''' </summary>
    Private Function GetWriteColsHasCol(ByRef cols As List(Of String), rng As Range) As List(Of Integer)

        Dim ws As Worksheet = rng.Worksheet()
        Dim curStartCol As Integer = rng.Column()

        Dim rltList = New List(Of Integer)()
        For curRangeIndex = 0 To cols.Count() - 1 Step 1
            Dim colName = cols(curRangeIndex)
            ' The letter is resolved by building an address such as "E1" on rng's own sheet.
            Dim curCol = ws.Range(colName & "1").Column()


            If curCol >= rng.Column() And curCol <= rng.Column() + rng.Columns().Count() - 1 Then
                rltList.Add(curCol - curStartCol + 1)
            End If
        Next

        Return rltList
    End Function


    ''' <summary>
    ''' The order of items fixes the SelectedIndex values that other code tests: cmbMulDir gets 0 =
    ''' vertical, 1 = horizontal and 2 = unique result, and cmbMode gets the four lookup modes in
    ''' order.
    ''' </summary>
    Private Sub cmbMul2Dir_Init()
        cmbMulDir.DropDownStyle = ComboBoxStyle.DropDownList
        ControlHelper.ComboBoxHelper.SetComboBoxUI(cmbMulDir)
        cmbMulDir.Items.Clear()
        cmbMulDir.Items.Add(msg.Vertical())
        cmbMulDir.Items.Add(msg.Horizontal())
        cmbMulDir.Items.Add(msg.UniqueResult())
        cmbMulDir.SelectedIndex = 0


        cmbMode.DropDownStyle = ComboBoxStyle.DropDownList
        ControlHelper.ComboBoxHelper.SetComboBoxUI(cmbMode)
        cmbMode.Items.Clear()
        cmbMode.Items.Add(msg.LookupAll())
        cmbMode.Items.Add(msg.LookupFirst())
        cmbMode.Items.Add(msg.LookupLast())
        cmbMode.Items.Add(msg.LookupException())

        cmbMode.SelectedIndex = 0

    End Sub



    '初始化数据源的列选择框数据
    Private Sub InitSourceLstBox()

        ' ckLstCur gets letter-only items for the empty columns left of the used range, header
        ' items for the used columns, and up to three letter-only items to its right. With the
        ' used range in B:D, the list is [A], the headers of B to D, then [E], [F] and [G].
        Try

            ckLstCur.Items.Clear()


            Dim ws = txtCurWs.GetSheet()

            If ws Is Nothing Then
                Return
            End If

            Dim usedRange = ws.UsedRange()
            If usedRange.Column > 1 Then
                For curColIndex = 1 To usedRange.Column() - 1 Step 1
                    Dim colRng As Range = ws.Cells(1, curColIndex)
                    Dim colHead As String = String.Concat("[", RangeHelper.GetColName(colRng), "]")
                    ckLstCur.Items.Add(colHead)
                Next
            End If


            ' The header row from nbCurWs is counted inside the used range, not on the sheet. If
            ' the used range starts at row 3, a value of 1 reads sheet row 3.
            Dim curHeadRow As Integer = Convert.ToInt32(nbCurWs.Value)

            For Each column As Range In usedRange.Columns()

                Dim headCell As Range = column.Cells(curHeadRow, 1)
                Dim headValue As String = headCell.Value()
                ' Used columns with an empty header are left out, unlike the columns outside the
                ' used range, which are listed by letter alone.
                If String.IsNullOrEmpty(headValue) Then
                Else

                    ' Headers longer than 10 characters are cut to 8 characters plus "...". A
                    ' 12-character header becomes 11 characters long.
                    If headValue.Length() > 10 Then
                        headValue = headValue.Substring(0, 8) & "..."
                    End If

                    headValue = String.Concat("[", RangeHelper.GetColName(headCell), "]", headValue)

                    ckLstCur.Items.Add(headValue)
                End If
            Next

            ' The trailing letter items are added only when the used range ends before the sheet's
            ' last column.
            If usedRange.Column + usedRange.Columns.Count() - 1 < ws.Columns().Count() Then

                For curColumnIndex = usedRange.Column() + usedRange.Columns().Count() To usedRange.Column() + usedRange.Columns().Count() + 2

                    Dim colRng As Range = ws.Cells(1, curColumnIndex)
                    Dim colHead As String = String.Concat("[", RangeHelper.GetColName(colRng), "]")
                    ckLstCur.Items.Add(colHead)

                Next
            End If

        Catch ex As Exception
            Log.Err(Me.Name & vbTab & ex.ToString())
        End Try

    End Sub

    ''' <summary>
    ''' Builds ckLstSrc the same way as the header part of InitSourceLstBox, using nbDataSrc as the
    ''' header row. It adds no letter-only columns, so only used columns with a header appear.
    ''' </summary>
    Private Sub InitTargetLstBox()

        Try
            '初始化目标区域的选择框
            ckLstSrc.Items.Clear()

            Dim ws = txtSrcWs.GetSheet()

            If ws Is Nothing Then

                Return
            End If

            Dim usedRange = ws.UsedRange()

            Dim curHeadRow As Integer = Convert.ToInt32(nbDataSrc.Value)

            For Each column As Range In usedRange.Columns()

                Dim headCell As Range = column.Cells(curHeadRow, 1)
                Dim headValue As String = headCell.Value()
                If String.IsNullOrEmpty(headValue) Then
                Else

                    If headValue.Length() > 10 Then
                        headValue = headValue.Substring(0, 8) & "..."
                    End If

                    headValue = String.Concat("[", RangeHelper.GetColName(headCell), "]", headValue)

                    ckLstSrc.Items.Add(headValue)
                End If
            Next

        Catch ex As Exception
            Log.Err(Me.Name & vbTab & ex.ToString())
        End Try

    End Sub

    Private Sub ClearCondPre()
        ' Besides removing every condition row, the grid's border is turned off.
        dgvPre.BorderStyle = BorderStyle.None
        dgvPre.Rows.Clear()
    End Sub

    ''' <summary>
    ''' Each sheet picker and header-row box triggers a full rebuild of its own check list, which
    ''' drops any items that were checked.
    ''' </summary>
    Private Sub txtCurWs_SheetChanged(sender As Object, e As EventArgs) Handles txtCurWs.SheetChanged
        InitSourceLstBox()
    End Sub
    Private Sub txtSrcWs_SheetChanged(sender As Object, e As EventArgs) Handles txtSrcWs.SheetChanged
        InitTargetLstBox()
    End Sub

    Private Sub nbCurWs_ValueChanged(sender As Object, e As EventArgs) Handles nbCurWs.ValueChanged
        InitSourceLstBox()
    End Sub
    Private Sub nbDataSrc_ValueChanged(sender As Object, e As EventArgs) Handles nbDataSrc.ValueChanged
        InitTargetLstBox()
    End Sub
End Class
End Namespace
