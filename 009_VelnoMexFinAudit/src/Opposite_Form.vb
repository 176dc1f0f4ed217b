' Fills an opposite-account column in a worksheet by grouping consecutive rows that share the same
' trimmed bn value and passing each group to a calculator object. Two layouts are handled: one
' with a dir column and a money column (Button1, pickers TR11–TR15), and one with separate jie and
' dai amount columns (Button2, pickers TR01–TR05). Each button checks the picked cells and then
' picks a routine. The regular routine writes results back into the source sheet. The exact
' routine copies the sheet to a new one and inserts rows when an entry splits over several
' opposite names. Every routine reads the columns into arrays in bulk, scans them to build groups,
' and calls a WriteToCells overload that runs GenRlt before it reads results. The menu handlers
' save the five picker addresses as named settings and load them back.
Imports Excel = Microsoft.Office.Interop.Excel
Imports VelnoMex.Component
Imports VelnoMex.FinAudit.AuPzAlg
Imports VelnoMex.Utils
Public Class Opposite_Form
    Private Sub Opposite_Form_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Checks the five pickers TR11–TR15 and works out the data row span. It then hands off to
    ''' RegularMode or ExactMode, depending on ckExactSameCol.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Resume Next covers the checks. If GetRange yields Nothing, the .Cells call below fails
        ' silently and the variable stays Nothing, which the next check reports as no selection.
        On Error Resume Next
        procbar.Value = 0

        Dim bnRng As Excel.Range = TR11.GetRange
        Dim yiNameRng As Excel.Range = TR12.GetRange
        Dim dirRng As Excel.Range = TR13.GetRange
        Dim moneyRng As Excel.Range = TR14.GetRange
        Dim OppRng As Excel.Range = TR15.GetRange

        ' Only the top-left cell of each pick is used, moved one row down. The picked cell itself
        ' is skipped and data starts on the next row.
        bnRng = bnRng.Cells(1, 1).Offset(1, 0)
        yiNameRng = yiNameRng.Cells(1, 1).Offset(1, 0)
        dirRng = dirRng.Cells(1, 1).Offset(1, 0)
        OppRng = OppRng.Cells(1, 1).Offset(1, 0)
        moneyRng = moneyRng.Cells(1, 1).Offset(1, 0)

        If bnRng Is Nothing Or yiNameRng Is Nothing Or dirRng Is Nothing Or OppRng Is Nothing Or moneyRng Is Nothing Then
            CommHelper.MSGTT("请选取单元格", MsgBoxStyle.OkOnly, "审计助手")
            Exit Sub
        Else
            ' Sheets are compared by name only. All five must match because every value is later
            ' read from bnRng.Worksheet.
            If bnRng.Worksheet.Name = yiNameRng.Worksheet.Name And yiNameRng.Worksheet.Name = dirRng.Worksheet.Name And dirRng.Worksheet.Name = OppRng.Worksheet.Name And OppRng.Worksheet.Name = moneyRng.Worksheet.Name Then
            Else
                CommHelper.MSGTT("必须在同一个表中", MsgBoxStyle.OkOnly, "审计助手")
                Exit Sub
            End If

            ' All five first data cells must sit on one row, because a single loop index i
            ' addresses the same sheet row in every column.
            If bnRng.Row <> yiNameRng.Row Or yiNameRng.Row <> dirRng.Row Or dirRng.Row <> OppRng.Row Or OppRng.Row <> moneyRng.Row Then
                CommHelper.MSGTT("无法继续！选择的单元格必须都在同一行。", MsgBoxStyle.OkOnly, "审计助手")
                Exit Sub
            End If

            Dim beginRow, endRow As Long
            beginRow = bnRng.Row
            ' The last row comes from the bn column alone, and the other columns are read over the
            ' same span.
            endRow = RangeHelper.GetMaxRowIndex(bnRng.Cells(1, 1))
            If endRow < 1 Then
                Exit Sub
            End If

            ' Example: data starting at row 2 with endRow 10 gives rows = 9. A single data row
            ' gives 1 and is refused.
            Dim rows As Long
            rows = endRow - beginRow + 1
            If rows <= 1 Then
                CommHelper.MSGTT("有效数据只有一行，无法继续", MsgBoxStyle.OkOnly, "审计助手")
                Exit Sub
            End If

            ' From here on, errors jump to ProcErr instead of being skipped. Any failure inside
            ' either mode, including one thrown again after its Finally block, ends in one message
            ' box.
            On Error GoTo ProcErr
            If ckExactSameCol.Checked = False Then
                RegularMode(bnRng, yiNameRng, dirRng, moneyRng, OppRng, beginRow, rows)
            Else
                ExactMode(bnRng, yiNameRng, dirRng, moneyRng, OppRng, beginRow, rows)
            End If
        End If
        ' Exit Sub keeps the normal path from falling into the error handler.
        Exit Sub
ProcErr:
        CommHelper.MSGTT("处理出错：" & Err.Description, MsgBoxStyle.OkOnly, "审计助手")
    End Sub

    ''' <summary>
    ''' 批量生成对方科目
    ''' </summary>
    Private Sub RegularMode(bnRng As Excel.Range, yiNameRng As Excel.Range, dirRng As Excel.Range, moneyRng As Excel.Range, oppRng As Excel.Range, beginRow As Long, rows As Long)
        ' Writes opposite names in place on the source sheet. A group is a run of adjacent rows
        ' with the same bn, so rows with one bn that are not adjacent form separate groups.
        Dim ws As Excel.Worksheet = bnRng.Worksheet

        Dim i As Long

        '从下到上赋值会丢掉第一个元素
        Dim recs = ws.Range(bnRng.Cells(1, 1), ws.Cells(bnRng.Row + rows, bnRng.Column)).Value
        ' Each read runs from the first data cell to row bnRng.Row + rows, which is rows + 1
        ' cells. With beginRow 2 and rows 9 that is rows 2 to 11. A multi-cell Range.Value is a
        ' 1-based two-dimensional array, indexed (i, 1) below.
        Dim yinames = ws.Range(yiNameRng.Cells(1, 1), ws.Cells(yiNameRng.Row + rows, yiNameRng.Column)).Value
        Dim dirs = ws.Range(dirRng.Cells(1, 1), ws.Cells(dirRng.Row + rows, dirRng.Column)).Value
        Dim monies = ws.Range(moneyRng.Cells(1, 1), ws.Cells(moneyRng.Row + rows, moneyRng.Column)).Value

        ' Progress and the label are updated, and the form refreshed, before the bulk work so the
        ' status shows while the sheet is processed.
        procbar.Value = 10
        lbl_stat.Text = "读取数据.."
        Refresh()

        ' Enter is paired with Quit in the Finally block, so Quit runs even when processing
        ' throws.
        Dim app As New AppFast(False)
        app.Enter()
        Try
        ' tpz holds the group being collected. An empty pz means no group has started yet.
        Dim tpz As New AuPz
        tpz.pz = ""
        Dim recCol As Integer = oppRng.Column
        ' ubcount is the array length, and element i maps to sheet row beginRow + i - 1.
        Dim ubcount As Integer = UBound(recs)

        Dim bn As String
        Dim yiName As String
        Dim dir As String
        Dim money As Object
        For i = 1 To ubcount
            ' Progress runs up to 100. For example, i = 5 of 10 gives 50.
            procbar.Value = Math.Floor(i / ubcount * 100)
            lbl_stat.Text = "正在处理第" & i & "条，共" & ubcount & "条"

            ' An empty cell reads as Nothing. A row missing bn, dir, yiName or money is skipped
            ' and joins no group.
            bn = recs(i, 1)
            If bn Is Nothing Then
                Continue For
            End If
            dir = dirs(i, 1)
            If dir Is Nothing Then
                Continue For
            End If
            yiName = yinames(i, 1)
            If yiName Is Nothing Then
                Continue For
            End If
            money = monies(i, 1)
            If money Is Nothing Then
                Continue For
            End If

            Dim r As Long
            ' r is the sheet row of this element. The result for this entry is later written back
            ' to this row.
            r = beginRow + i - 1

            ' Trimming puts values that differ only by surrounding spaces into the same group.
            bn = bn.Trim
            dir = dir.Trim
            yiName = yiName.Trim
            ' A new bn closes the current group: that group is written before Clear, and the new
            ' group starts with this row. The first row only starts a group, since nothing is
            ' pending yet.
            If tpz.pz <> bn Then
                If tpz.pz = "" Then
                    tpz.Clear()
                    tpz.pz = bn
                    tpz.Add(yiName, dir, money, r)
                Else
                    WriteToCells(tpz, ws, recCol)
                    tpz.Clear()
                    tpz.pz = bn
                    tpz.Add(yiName, dir, money, r)
                End If
            Else
                '最后一笔
                If i = ubcount Then
                    ' When the last element continues the current group, the group is finished and
                    ' written here, because no later row will trigger the write.
                    tpz.Add(yiName, dir, money, r)

                    WriteToCells(tpz, ws, recCol)
                    tpz.Clear()
                Else
                    tpz.Add(yiName, dir, money, r)
                End If
            End If
        Next
        ' A group still pending after the loop is written only if yiNameList has at least two
        ' entries. A new bn on the last row therefore starts a one-entry group that gets no
        ' opposite value.
        If tpz.yiNameList.Count >= 2 Then
            WriteToCells(tpz, ws, recCol)
            tpz.Clear()
        End If

        Finally
            app.Quit()
        End Try
        procbar.Value = 100
        lbl_stat.Text = "完成"
    End Sub
    ''' <summary>
    ''' GenRlt must run before GetOpp. Each dirDic key is used as a sheet row, and the opposite
    ''' found for its value goes into oppCol on that row. Resume Next lets the remaining rows still
    ''' be written if one fails.
    ''' </summary>
    Private Sub WriteToCells(tpz As AuPz, ws As Excel.Worksheet, oppCol As Integer)
        On Error Resume Next
        tpz.GenRlt()
        For Each it In tpz.dirDic
            Dim r = it.Key
            Dim opp = tpz.GetOpp(it.Value)

            ws.Cells(r, oppCol).value = opp
        Next
    End Sub

    ''' <summary>
    ''' Reads the source sheet but writes only to a new sheet added after it. An entry whose result
    ''' splits into several opposite names becomes several rows there.
    ''' </summary>
    Private Sub ExactMode(bnRng As Excel.Range, yiNameRng As Excel.Range, dirRng As Excel.Range, moneyRng As Excel.Range, oppRng As Excel.Range, beginRow As Long, rows As Long)
        Dim ws As Excel.Worksheet = bnRng.Worksheet
        Dim wb As Excel.Workbook = ws.Parent

        Dim i As Long

        '从下到上赋值会丢掉第一个元素
        Dim recs = ws.Range(bnRng.Cells(1, 1), ws.Cells(bnRng.Row + rows, bnRng.Column)).Value
        Dim yinames = ws.Range(yiNameRng.Cells(1, 1), ws.Cells(yiNameRng.Row + rows, yiNameRng.Column)).Value
        Dim dirs = ws.Range(dirRng.Cells(1, 1), ws.Cells(dirRng.Row + rows, dirRng.Column)).Value
        Dim monies = ws.Range(moneyRng.Cells(1, 1), ws.Cells(moneyRng.Row + rows, moneyRng.Column)).Value

        procbar.Value = 10
        lbl_stat.Text = "读取数据.."
        Refresh()

        Dim app As New AppFast(False)
        app.Enter()
        Try

        Dim recCol As Integer = oppRng.Column
        Dim mCol As Integer = moneyRng.Column
        ' Worksheets.Add(, ws) places the new sheet right after ws. Its name comes from
        ' GetNearlyValidWsName with a fixed base title.
        Dim newWs As Excel.Worksheet = wb.Worksheets.Add(, ws)
        newWs.Name = WorkSheetHelper.GetNearlyValidWsName(wb, "准确对方科目结果")

        ' The used range is pasted at the same address, so row and column numbers match between ws
        ' and newWs until rows get inserted.
        ws.UsedRange.Copy(newWs.Range(ws.UsedRange.Cells(1, 1).Address))
        ' Every row of the new sheet takes the height of the opposite cell's row, and then column
        ' widths are copied across.
        newWs.Rows.RowHeight = oppRng.RowHeight
        Component.RangeHelper.CopyColWidth(ws.UsedRange, newWs.Range(ws.UsedRange.Cells(1, 1).Address))

        Dim tpz As New AuPzExact
        tpz.pz = ""

        ' offsetRow counts the rows inserted into newWs so far. It is passed ByRef and keeps
        ' growing across groups, shifting every later source row down.
        Dim offsetRow As Integer = 0

        Dim ubcount As Integer = UBound(recs)

        Dim bn As String
        Dim yiName As String
        Dim dir As String
        Dim money As Object

        ' The scan is the same as in RegularMode; only the result writer differs.
        For i = 1 To ubcount
            procbar.Value = Math.Floor(i / ubcount * 100)
            lbl_stat.Text = "正在处理第" & i & "条，共" & ubcount & "条"

            bn = recs(i, 1)
            If bn Is Nothing Then
                Continue For
            End If
            dir = dirs(i, 1)
            If dir Is Nothing Then
                Continue For
            End If

            yiName = yinames(i, 1)
            If yiName Is Nothing Then
                Continue For
            End If

            money = monies(i, 1)
            If money Is Nothing Then
                Continue For
            End If

            Dim r As Long
            r = beginRow + i - 1

            bn = bn.Trim
            dir = dir.Trim
            yiName = yiName.Trim
            If tpz.pz <> bn Then
                If tpz.pz = "" Then
                    tpz.Clear()
                    tpz.pz = bn
                    tpz.Add(yiName, dir, money, r)
                Else
                    WriteToCells(tpz, ws, newWs, mCol, recCol, offsetRow)
                    tpz.Clear()
                    tpz.pz = bn
                    tpz.Add(yiName, dir, money, r)
                End If
            Else
                '最后一笔
                If i = ubcount Then
                    tpz.Add(yiName, dir, money, r)

                    WriteToCells(tpz, ws, newWs, mCol, recCol, offsetRow)
                    tpz.Clear()
                Else
                    tpz.Add(yiName, dir, money, r)
                End If
            End If
        Next
        ' The tail rule from RegularMode applies here, counted on PzItemList.
        If tpz.PzItemList.Count >= 2 Then
            WriteToCells(tpz, ws, newWs, mCol, recCol, offsetRow)
            tpz.Clear()
        End If
        ' The result sheet is activated so it is what the user sees at the end.
        newWs.Activate()

        Finally
            app.Quit()
        End Try
        procbar.Value = 100
        lbl_stat.Text = "完成"
    End Sub

    Private Sub WriteToCells(tpz As AuPzExact, ws As Excel.Worksheet, newWs As Excel.Worksheet, mCol As Integer, oppCol As Integer, ByRef offsetRow As Integer)
        ' This overload has no Resume Next, so any error stops the whole run and reaches ProcErr
        ' in the button handler. Shifting by offsetRow assumes PzItemList is in ascending row
        ' order.
        tpz.GenRlt()

        ' firstCol and lastCol limit the shading to the columns of the source used range.
        Dim firstCol As Integer = ws.UsedRange.Column
        Dim lastCol As Integer = ws.UsedRange.Column + ws.UsedRange.Columns.Count - 1
        For Each it As PzItem In tpz.PzItemList
            Dim r As Integer = it.rowIndex + offsetRow
            ' A single split only needs its opposite name. The amount stays as copied.
            If it.splitList.Count = 1 Then
                newWs.Cells(r, oppCol).value = it.splitList(0).oppyiName
            ElseIf it.splitList.Count > 1 Then
                ' For n splits, n - 1 copies of the source row are inserted at r, pushing the
                ' original row and all later rows down. The n identical rows then fill r to r + n
                ' - 1.
                For j = 1 To it.splitList.Count - 1
                    ws.Rows(it.rowIndex).Copy()
                    newWs.Cells(r, 1).Insert(Excel.XlInsertShiftDirection.xlShiftDown, Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Next
                For j = 0 To it.splitList.Count - 1
                    ' Each row gets its split's opposite name and amount. The amount is multiplied
                    ' by -1 when isMoneyNegative, so it takes the sign of the original.
                    newWs.Cells(r + j, oppCol).value = it.splitList(j).oppyiName
                    newWs.Cells(r + j, mCol).value = it.splitList(j).money * IIf(it.isMoneyNegative, -1, 1)
                Next
                ' Only the added rows, from r + 1 on, are shaded. Example: an item at source row 5
                ' with offsetRow 0 and 3 splits fills rows 5 to 7 and shades rows 6 and 7.
                ' offsetRow becomes 2, so the next item, from source row 6, lands on row 8.
                Dim rng = newWs.Range(newWs.Cells(r + 1, firstCol), newWs.Cells(r + it.splitList.Count - 1, lastCol))
                rng.Interior.ThemeColor = Excel.XlThemeColor.xlThemeColorAccent5
                rng = Nothing
                offsetRow = offsetRow + it.splitList.Count - 1
            End If
        Next
    End Sub

#Region "二分借贷方"
    ''' <summary>
    ''' Same checks and dispatch as Button1_Click, for the layout with separate jie and dai columns
    ''' picked in TR01–TR05. The mode is chosen by ckExactTwoCol.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        On Error Resume Next
        procbar.Value = 0

        Dim bnRng As Excel.Range = TR01.GetRange
        Dim yiNameRng As Excel.Range = TR02.GetRange
        Dim jieRng As Excel.Range = TR03.GetRange
        Dim daiRng As Excel.Range = TR04.GetRange
        Dim OppRng As Excel.Range = TR05.GetRange

        bnRng = bnRng.Cells(1, 1).Offset(1, 0)
        yiNameRng = yiNameRng.Cells(1, 1).Offset(1, 0)
        jieRng = jieRng.Cells(1, 1).Offset(1, 0)
        daiRng = daiRng.Cells(1, 1).Offset(1, 0)
        OppRng = OppRng.Cells(1, 1).Offset(1, 0)

        If bnRng Is Nothing Or yiNameRng Is Nothing Or jieRng Is Nothing Or OppRng Is Nothing Or daiRng Is Nothing Then
            CommHelper.MSGTT("请选取单元格", MsgBoxStyle.OkOnly, "审计助手")
            Exit Sub
        Else
            If bnRng.Worksheet.Name = yiNameRng.Worksheet.Name And yiNameRng.Worksheet.Name = jieRng.Worksheet.Name And jieRng.Worksheet.Name = OppRng.Worksheet.Name And OppRng.Worksheet.Name = daiRng.Worksheet.Name Then
            Else
                CommHelper.MSGTT("必须在同一个表中", MsgBoxStyle.OkOnly, "审计助手")
                Exit Sub
            End If

            If bnRng.Row <> yiNameRng.Row Or yiNameRng.Row <> jieRng.Row Or jieRng.Row <> OppRng.Row Or OppRng.Row <> daiRng.Row Then
                CommHelper.MSGTT("无法继续！选择的单元格必须都在同一行。", MsgBoxStyle.OkOnly, "审计助手")
                Exit Sub
            End If

            Dim beginRow, endRow As Long
            beginRow = bnRng.Row
            endRow = RangeHelper.GetMaxRowIndex(bnRng.Cells(1, 1))
            If endRow < 1 Then
                Exit Sub
            End If

            Dim rows As Long
            rows = endRow - beginRow + 1
            If rows <= 1 Then
                CommHelper.MSGTT("有效数据只有一行，无法继续", MsgBoxStyle.OkOnly, "审计助手")
                Exit Sub
            End If

            On Error GoTo ProcErr
            If ckExactTwoCol.Checked = False Then
                RegularMode_TwoCol(bnRng, yiNameRng, jieRng, daiRng, OppRng, beginRow, rows)
            Else
                ExactMode_TwoCol(bnRng, yiNameRng, jieRng, daiRng, OppRng, beginRow, rows)
            End If
        End If
        Exit Sub
ProcErr:
        CommHelper.MSGTT("处理出错：" & Err.Description, MsgBoxStyle.OkOnly, "审计助手")
    End Sub

    ''' <summary>
    ''' 批量生成对方科目
    ''' </summary>
    Private Sub RegularMode_TwoCol(bnRng As Excel.Range, yiNameRng As Excel.Range, jieRng As Excel.Range, daiRng As Excel.Range, oppRng As Excel.Range, beginRow As Long, rows As Long)
        ' Two-column form of RegularMode. Only rows missing bn or yiName are skipped; an empty jie
        ' or dai cell reaches Add as Nothing.
        Dim ws As Excel.Worksheet = bnRng.Worksheet

        Dim i As Long

        '从下到上赋值会丢掉第一个元素
        Dim recs = ws.Range(bnRng.Cells(1, 1), ws.Cells(bnRng.Row + rows, bnRng.Column)).Value
        Dim yinames = ws.Range(yiNameRng.Cells(1, 1), ws.Cells(yiNameRng.Row + rows, yiNameRng.Column)).Value
        Dim jies = ws.Range(jieRng.Cells(1, 1), ws.Cells(jieRng.Row + rows, jieRng.Column)).Value
        Dim dais = ws.Range(daiRng.Cells(1, 1), ws.Cells(daiRng.Row + rows, daiRng.Column)).Value

        procbar.Value = 10
        lbl_stat.Text = "读取数据.."
        Refresh()

        Dim app As New AppFast(False)
        app.Enter()
        Try

        ' AuPzTwoCol.Add takes the jie and dai amounts in place of dir and money.
        Dim tpz As New AuPzTwoCol
        tpz.pz = ""

        Dim recCol As Integer = oppRng.Column
        Dim ubcount As Integer = UBound(recs)

        Dim bn As String
        Dim yiName As String
        Dim jieMoney As Object
        Dim daiMoney As Object

        For i = 1 To ubcount
            procbar.Value = Math.Floor(i / ubcount * 100)
            lbl_stat.Text = "正在处理第" & i & "条，共" & ubcount & "条"

            bn = recs(i, 1)
            If bn Is Nothing Then
                Continue For
            End If
            yiName = yinames(i, 1)
            If yiName Is Nothing Then
                Continue For
            End If
            jieMoney = jies(i, 1)
            daiMoney = dais(i, 1)

            Dim r As Long
            r = beginRow + i - 1

            bn = bn.Trim
            yiName = yiName.Trim
            If tpz.pz <> bn Then
                If tpz.pz = "" Then
                    tpz.Clear()
                    tpz.pz = bn
                    tpz.Add(yiName, jieMoney, daiMoney, r)
                Else
                    WriteToCells(tpz, ws, recCol)
                    tpz.Clear()
                    tpz.pz = bn
                    tpz.Add(yiName, jieMoney, daiMoney, r)
                End If
            Else
                '最后一笔
                If i = ubcount Then
                    tpz.Add(yiName, jieMoney, daiMoney, r)

                    WriteToCells(tpz, ws, recCol)
                    tpz.Clear()
                Else
                    tpz.Add(yiName, jieMoney, daiMoney, r)
                End If
            End If
        Next
        ' A group still pending after the loop is written only if it has at least two entries, as
        ' in RegularMode.
        If tpz.yiNameList.Count >= 2 Then
            WriteToCells(tpz, ws, recCol)
            tpz.Clear()
        End If

        Finally
            app.Quit()
        End Try
        procbar.Value = 100
        lbl_stat.Text = "完成"
    End Sub
    ''' <summary>
    ''' Works like the single-column WriteToCells, using AuPzTwoCol results and the same per-row
    ''' error skipping.
    ''' </summary>
    Private Sub WriteToCells(tpz As AuPzTwoCol, ws As Excel.Worksheet, oppCol As Integer)
        On Error Resume Next
        tpz.GenRlt()
        For Each it In tpz.dirDic
            Dim r = it.Key
            Dim opp = tpz.GetOpp(it.Value)

            ws.Cells(r, oppCol).value = opp
        Next
    End Sub

    ''' <summary>
    ''' Two-column form of ExactMode. jieCol and daiCol are passed on so each split amount goes back
    ''' into the amount column its row used.
    ''' </summary>
    Private Sub ExactMode_TwoCol(bnRng As Excel.Range, yiNameRng As Excel.Range, jieRng As Excel.Range, daiRng As Excel.Range, oppRng As Excel.Range, beginRow As Long, rows As Long)
        Dim ws As Excel.Worksheet = bnRng.Worksheet
        Dim wb As Excel.Workbook = ws.Parent

        Dim i As Long

        '从下到上赋值会丢掉第一个元素
        Dim recs = ws.Range(bnRng.Cells(1, 1), ws.Cells(bnRng.Row + rows, bnRng.Column)).Value
        Dim yinames = ws.Range(yiNameRng.Cells(1, 1), ws.Cells(yiNameRng.Row + rows, yiNameRng.Column)).Value
        Dim jies = ws.Range(jieRng.Cells(1, 1), ws.Cells(jieRng.Row + rows, jieRng.Column)).Value
        Dim dais = ws.Range(daiRng.Cells(1, 1), ws.Cells(daiRng.Row + rows, daiRng.Column)).Value

        procbar.Value = 10
        lbl_stat.Text = "读取数据.."
        Refresh()

        Dim app As New AppFast(False)
        app.Enter()
        Try

        Dim recCol As Integer = oppRng.Column
        Dim jieCol As Integer = jieRng.Column
        Dim daiCol As Integer = daiRng.Column
        Dim newWs As Excel.Worksheet = wb.Worksheets.Add(, ws)
        newWs.Name = WorkSheetHelper.GetNearlyValidWsName(wb, "准确对方科目结果")

        ' The sheet is copied the same way as in ExactMode, so row numbers line up before any
        ' insertion.
        ws.UsedRange.Copy(newWs.Range(ws.UsedRange.Cells(1, 1).Address))
        newWs.Rows.RowHeight = oppRng.RowHeight
        Component.RangeHelper.CopyColWidth(ws.UsedRange, newWs.Range(ws.UsedRange.Cells(1, 1).Address))

        Dim tpz As New AuPzTwoColExact
        tpz.pz = ""

        Dim offsetRow As Integer = 0
        Dim ubcount As Integer = UBound(recs)

        Dim bn As String
        Dim yiName As String
        Dim jie As Object
        Dim dai As Object

        For i = 1 To ubcount
            procbar.Value = Math.Floor(i / ubcount * 100)
            lbl_stat.Text = "正在处理第" & i & "条，共" & ubcount & "条"

            bn = recs(i, 1)
            If bn Is Nothing Then
                Continue For
            End If
            yiName = yinames(i, 1)
            If yiName Is Nothing Then
                Continue For
            End If

            jie = jies(i, 1)
            dai = dais(i, 1)

            Dim r As Long
            r = beginRow + i - 1

            bn = bn.Trim
            yiName = yiName.Trim
            If tpz.pz <> bn Then
                If tpz.pz = "" Then
                    tpz.Clear()
                    tpz.pz = bn
                    tpz.Add(yiName, jie, dai, r)
                Else
                    WriteToCells(tpz, ws, newWs, recCol, jieCol, daiCol, offsetRow)
                    tpz.Clear()
                    tpz.pz = bn
                    tpz.Add(yiName, jie, dai, r)
                End If
            Else
                '最后一笔
                If i = ubcount Then
                    tpz.Add(yiName, jie, dai, r)

                    WriteToCells(tpz, ws, newWs, recCol, jieCol, daiCol, offsetRow)
                    tpz.Clear()
                Else
                    tpz.Add(yiName, jie, dai, r)
                End If
            End If
        Next
        If tpz.PzItemList.Count >= 2 Then
            WriteToCells(tpz, ws, newWs, recCol, jieCol, daiCol, offsetRow)
            tpz.Clear()
        End If
        newWs.Activate()

        Finally
            app.Quit()
        End Try
        procbar.Value = 100
        lbl_stat.Text = "完成"
    End Sub

    Private Sub WriteToCells(tpz As AuPzTwoColExact, ws As Excel.Worksheet, newWs As Excel.Worksheet, oppCol As Integer, jieCol As Integer, daiCol As Integer, ByRef offsetRow As Integer)
        tpz.GenRlt()
        Dim firstCol As Integer = ws.UsedRange.Column
        Dim lastCol As Integer = ws.UsedRange.Column + ws.UsedRange.Columns.Count - 1
        For Each it As PzItem In tpz.PzItemList
            Dim r As Integer = it.rowIndex + offsetRow
            If it.splitList.Count = 1 Then
                newWs.Cells(r, oppCol).value = it.splitList(0).oppyiName
            ElseIf it.splitList.Count > 1 Then
                For j = 1 To it.splitList.Count - 1
                    ws.Rows(it.rowIndex).Copy()
                    newWs.Cells(r, 1).Insert(Excel.XlInsertShiftDirection.xlShiftDown, Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Next
                For j = 0 To it.splitList.Count - 1
                    newWs.Cells(r + j, oppCol).value = it.splitList(j).oppyiName
                    ' isInJieCol picks which amount column gets the split amount. The other column
                    ' keeps the value copied from the source row.
                    Dim mcol As Integer = IIf(it.isInJieCol, jieCol, daiCol)
                    newWs.Cells(r + j, mcol).value = it.splitList(j).money * IIf(it.isMoneyNegative, -1, 1)
                Next
                Dim rng = newWs.Range(newWs.Cells(r + 1, firstCol), newWs.Cells(r + it.splitList.Count - 1, lastCol))
                rng.Interior.ThemeColor = Excel.XlThemeColor.xlThemeColorAccent5
                rng = Nothing
                ' offsetRow grows by the rows just inserted, so items after this one shift down by
                ' the same amount.
                offsetRow = offsetRow + it.splitList.Count - 1
            End If
        Next
    End Sub
#End Region

    ''' <summary>
    ''' Loads a named setting into the pickers of the current tab. Tab 0 fills TR01–TR05, which
    ''' Button2 reads; any other tab fills TR11–TR15, which Button1 reads. r1 to r5 are filled in
    ''' the order they were saved.
    ''' </summary>
    Private Sub 载入配置ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 载入配置ToolStripMenuItem.Click
        On Error Resume Next
        Dim dlg As New OppositeItemSelect_Form
        If dlg.ShowDialog() <> DialogResult.OK Then
            Exit Sub
        End If
        Dim it As OppositeSettingItem = OppositeSettingMag.GetItem(dlg.m_SelectName)
        If it Is Nothing Then
            CommHelper.MSGTT("无法读取选中的配置", MsgBoxStyle.OkOnly, "审计助手")
            Exit Sub
        End If
        If TabControl1.SelectedIndex = 0 Then
            TR01.Text = it.r1
            TR02.Text = it.r2
            TR03.Text = it.r3
            TR04.Text = it.r4
            TR05.Text = it.r5
        Else
            TR11.Text = it.r1
            TR12.Text = it.r2
            TR13.Text = it.r3
            TR14.Text = it.r4
            TR15.Text = it.r5
        End If
        lbl_stat.Text = "已载入配置"
    End Sub

    ''' <summary>
    ''' Saves the five picker addresses of the current tab under a typed name. An empty name, which
    ''' InputBox also returns on cancel, stops here.
    ''' </summary>
    Private Sub 保存当前配置ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 保存当前配置ToolStripMenuItem.Click
        On Error Resume Next
        Dim it As New OppositeSettingItem
        it.name = InputBox("输入配置名称", "保存当前配置")
        If it.name = "" Then
            Exit Sub
        End If
        If TabControl1.SelectedIndex = 0 Then
            ' Address(False, False) stores a relative A1 reference with no sheet name. It stores
            ' the picked range itself, not the data cell one row below.
            it.r1 = TR01.GetRange.Address(False, False)
            it.r2 = TR02.GetRange.Address(False, False)
            it.r3 = TR03.GetRange.Address(False, False)
            it.r4 = TR04.GetRange.Address(False, False)
            it.r5 = TR05.GetRange.Address(False, False)
        Else
            it.r1 = TR11.GetRange.Address(False, False)
            it.r2 = TR12.GetRange.Address(False, False)
            it.r3 = TR13.GetRange.Address(False, False)
            it.r4 = TR14.GetRange.Address(False, False)
            it.r5 = TR15.GetRange.Address(False, False)
        End If

        ' Stored settings are reread before AddItem. A non-empty return from AddItem is an error
        ' text, and then nothing is saved.
        OppositeSettingMag.ReadSetting()
        Dim re As String = OppositeSettingMag.AddItem(it)
        If re <> "" Then
            CommHelper.MSGTT("无法保存：" & re, MsgBoxStyle.OkOnly, "审计助手")
        Else
            OppositeSettingMag.SaveSettings()
            CommHelper.MSGTT("已保存", MsgBoxStyle.OkOnly, "审计助手")
        End If
    End Sub

    ''' <summary>
    ''' Show opens the settings manager without blocking, so this form stays usable while it is
    ''' open.
    ''' </summary>
    Private Sub 管理配置ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 管理配置ToolStripMenuItem.Click
        On Error Resume Next
        Dim dlg As New OppositeItemMag_Form
        dlg.Show()
    End Sub
End Class
