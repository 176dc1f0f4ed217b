' Splits a worksheet's used range into one copy per distinct key, placing the copies either as new
' sheets in the same workbook or as separate workbooks saved to a folder. SplitWorksheet reads the
' range once into a cache and builds a key for each data row from the chosen columns, skipping a
' count of leading header rows and trailing footer rows. Rows are grouped in a dictionary as
' "row|mergedCount" entries, and each group's copy has every other data row deleted. Optional
' steps then restore formulas, insert sums, delete columns and add serial numbers. Excel screen
' updating, alerts and calculation are switched off for the loop and restored at the end or when a
' save fails.
Option Compare Text
Imports VelnoMex.FormulaGuide
Imports VelnoMex.FormulaGuide.CompletionList
Imports VelnoMex.FormulaGuide.DocumentParser
Imports VelnoMex.Utils
Imports VelnoMex.Constant
Imports Microsoft.Office.Interop
Imports System.IO

Namespace VelnoMex
Partial Public Class WsSplit_Form
    Inherits VelnoMex.Component.MyForm

    Private Sub SplitWorksheet()
        ' With Resume Next a failing statement is skipped and the next one runs; Err is inspected
        ' only after reading the cache and after SaveAs.
        On Error Resume Next
        '获取激活工作表
        Dim ws As Excel.Worksheet = Me.ws
        If ws Is Nothing Then
            CommHelper.MSGTT(CONSTANTS.Splt125, vbInformation, CONSTANTS.Splt2)
            Exit Sub
        End If
        Dim wb As Excel.Workbook = ws.Parent
        '获取工作表已用区域
        Dim uRg = VelnoMex.Component.RangeHelper.GetUsedRange(ws, True)
        Dim idxR1 = uRg.Row
        ' Bounds are absolute sheet positions, e.g. used range B3:F20 gives rows 3..20 and columns
        ' 2..6.
        Dim idxR2 = uRg.Row + uRg.Rows.Count - 1
        Dim idxC1 = uRg.Column
        Dim idxC2 = uRg.Column + uRg.Columns.Count - 1

        Dim rCntIgnore = Convert.ToInt32(nb1.Value)
        Dim rCntInsert = Convert.ToInt32(nb2.Value)
        ' Header and footer rows must leave at least one data row, e.g. with 18 rows, 4 + 2 passes
        ' but 10 + 8 is rejected.
        If rCntIgnore + rCntInsert >= uRg.Rows.Count Then
            CommHelper.MSGTT(CONSTANTS.Splt128, vbInformation, CONSTANTS.Splt2)
            Exit Sub
        End If

        Dim needFmt As Boolean = ckFmt1.Checked
        Dim needFormula As Boolean = ckFormula1.Checked
        Dim needNote As Boolean = ckNote1.Checked
        Dim withNameKey As Boolean = cbKey.SelectedIndex = 0
        Dim fixedName = tbFixedName.Text.Trim
        Dim needMerge As Boolean = ckMerge.Checked
        Dim needSaveToWb = ckSavetoWb.Checked
        Dim excludeFol = TBFolder.Text

        Dim fileFmt = CmbFileFormat.Text
        ' The combo text is also appended to the saved file name; text equal to Splt3 saves as
        ' xlOpenXMLWorkbook and any other text saves as xlExcel8.
        Dim xlFileFmt As Excel.XlFileFormat = IIf(fileFmt = CONSTANTS.Splt3, Excel.XlFileFormat.xlOpenXMLWorkbook, Excel.XlFileFormat.xlExcel8)
        If needSaveToWb AndAlso Not Directory.Exists(excludeFol) Then
            Directory.CreateDirectory(excludeFol)
        End If

        '按关键字拆分表
        Dim errInfo As String = ""
        ' The returned indexes are positions within the used range, matching the columns of
        ' readCache.data; Nothing means errInfo holds the reason.
        Dim lstCol = GetKeyColumnIndexes(ws, errInfo)
        If lstCol Is Nothing Then
            '获取列失败
            CommHelper.MSGTT(errInfo, vbInformation, CONSTANTS.Splt2)
            Exit Sub
        End If

        '记时
        Dim startTime As Date = Date.Now()

        ' Row numbers are 1-based within the used range and stay in ascending order, e.g. key rows
        ' 5 (merged over 2) and 9 give "5|2,9|1". Keys are compared case-sensitively even under
        ' Option Compare Text.
        Dim d As New Dictionary(Of String, String) 'keyname,掩码 行号|行数,行号|行数

        '遍历原始数据区，根据行数和关键字key去拆分表
        Dim rCntPrev = uRg.Rows.Count
        Dim readCache As New SingleAreaDatar
        readCache.Read(uRg, False)
        Dim nr As Integer, nc As Integer
        ' The cache comes back empty when the read fails, so column count, row count and
        ' Err.Description are logged before aborting.
        If readCache.data Is Nothing Then
            CommHelper.PR(CONSTANTS.Splt8 & lstCol.Count.ToString & CONSTANTS.Splt7 & rCntPrev)
            CommHelper.PR(CONSTANTS.Splt9 & Err.Description)
            CommHelper.PR(CONSTANTS.Splt10 & Err.Description)
            CommHelper.MSGTT(CONSTANTS.Splt14, vbOKOnly, CONSTANTS.Splt2)
            Exit Sub
        End If
        On Error Resume Next
        UpdState(1, CONSTANTS.Splt13)

        Dim k As String
        ' Only data rows are visited, e.g. 20 rows with 4 ignored and 2 inserted gives nr = 5..18.
        For nr = rCntIgnore + 1 To rCntPrev - rCntInsert
            k = ""
            For Each nc In lstCol
                Dim tmp = readCache.data(nr, nc)
                If tmp Is Nothing Then tmp = ""
                ' Empty values are added before any non-empty one without a separator, so a row
                ' holding "", "x" gets key "x", while "x", "" gets "x|".
                k &= IIf(k = "", tmp, "|" & tmp)
            Next
            Dim mergeCnt As Integer = 1
            If needMerge Then
                Dim rowRng As Excel.Range = ws.Range(ws.Cells(idxR1 + nr - 1, idxC1), ws.Cells(idxR1 + nr - 1, idxC2))
                ' A row inside a vertical merge is widened to all merged rows, so the merge is
                ' treated as one record.
                rowRng = ExpandToMergedRows(rowRng)
                mergeCnt = rowRng.Rows.Count
            End If
            If d.ContainsKey(k) = False Then
                d.Add(k, nr.ToString & "|" & mergeCnt.ToString)
            Else
                Dim value = d(k)
                d(k) = value & "," & nr.ToString & "|" & mergeCnt.ToString
            End If
            If (mergeCnt > 1) Then
                ' Changing the loop variable skips rows already covered by the merge, e.g. row 6
                ' merged over 3 rows records "6|3" and the next row read is 9.
                nr = nr + mergeCnt - 1
            End If
        Next
        On Error Resume Next
        ' Sheet names are checked only when the copies stay in this workbook and are named by key;
        ' a missing sheet leaves t as Nothing because the error is ignored.
        If Not needSaveToWb And withNameKey Then
            '检查命名有没有相同的
            For Each k In d.Keys
                Dim t As Excel.Worksheet = wb.Worksheets(fixedName & k & txtKey.Text.Trim)
                If Not t Is Nothing Then
                    CommHelper.MSGTT($"{ResText.FormatArray(CONSTANTS.Splt74, CONSTANTS.Splt1, k)}", vbInformation, CONSTANTS.Splt2)
                    Exit Sub
                End If
            Next
            Err.Clear()
        End If

        If needSaveToWb Then Me.TopMost = True
        '开始拆分
        GLB.xlApp.ScreenUpdating = False
        GLB.xlApp.DisplayAlerts = False
        GLB.xlApp.Calculation = Excel.XlCalculation.xlCalculationManual
        Dim totCount As Integer = 0
        For Each k In d.Keys
            totCount += 1
            ' Progress uses floating division, e.g. the 3rd of 12 keys reports 25.
            UpdState(totCount / d.Count * 100,
                ResText.FormatArray(CONSTANTS.Splt12, CONSTANTS.Splt1, k))
            Dim PortionWB As Excel.Workbook = Nothing
            Dim theWs As Excel.Worksheet = Nothing
            Dim newWorksheetName As String
            If needSaveToWb Then
                ' Copy without a destination creates a new workbook, taken as the last one in the
                ' Workbooks collection; sheets from the end down to index 2 are then removed,
                ' leaving only the copy.
                ws.Copy()
                PortionWB = GLB.xlApp.Workbooks(GLB.xlApp.Workbooks.Count)
                theWs = PortionWB.Worksheets(1)
                If PortionWB.Worksheets.Count > 1 Then
                    For idx As Integer = PortionWB.Worksheets.Count To 2 Step -1
                        PortionWB.Worksheets(idx).delete
                    Next
                End If
            Else
                theWs = WorkSheetHelper.GetCopyLastSheet(ws)
            End If
            ' A key-named sheet uses Splt11 for an empty key; otherwise the running number
            ' replaces the key.
            newWorksheetName = WorkSheetHelper.GetNearlyValidWsName(theWs.Parent, IIf(withNameKey, fixedName & If(k = "", CONSTANTS.Splt11, k) & txtKey.Text.Trim, fixedName & totCount.ToString & txtKey.Text.Trim))
            theWs.Name = newWorksheetName

            Dim v = d(k).Split(","c)

            '合并删除数据/选择的行，比如 前四行是title，两行最后不是实际数据，所以不插入这几行的数据
            Dim cntDelRng As Excel.Range = Nothing
            ' preRowDel is the first sheet row not yet kept or marked for deletion, starting at
            ' the first data row. This relies on the copy keeping the source's row positions.
            Dim preRowDel As Integer = idxR1 + rCntIgnore
            Dim curDelRng As Excel.Range = Nothing
            For Each referRow1Andcnt In v
                If referRow1Andcnt.Trim = "" Then Continue For
                Dim parts As String() = referRow1Andcnt.Split("|"c)
                Dim rowidx As Integer = idxR1 + Convert.ToInt32(parts(0)) - 1
                Dim cntrows As Integer = Convert.ToInt32(parts(1))
                ' Gaps between kept rows are collected, e.g. idxR1 3 and 4 ignored give start 7;
                ' entry "5|1" (row 7) keeps row 7, and "9|2" (row 11) marks rows 8..10 and moves
                ' the start to 13.
                If rowidx = preRowDel Then
                    preRowDel += cntrows
                Else
                    curDelRng = theWs.Range(theWs.Rows(preRowDel), theWs.Rows(rowidx - 1))
                    If cntDelRng Is Nothing Then
                        cntDelRng = curDelRng
                    Else
                        cntDelRng = GLB.xlApp.Union(cntDelRng, curDelRng)
                    End If
                    preRowDel = rowidx + cntrows
                End If
            Next
            ' Remaining rows up to the footer are marked, e.g. rows 13..18 when idxR2 is 20 with 2
            ' footer rows.
            If preRowDel <= idxR2 - rCntInsert Then
                If cntDelRng Is Nothing Then
                    cntDelRng = theWs.Range(theWs.Rows(preRowDel), theWs.Rows(idxR2 - rCntInsert))
                Else
                    cntDelRng = GLB.xlApp.Union(cntDelRng, theWs.Range(theWs.Rows(preRowDel), theWs.Rows(idxR2 - rCntInsert)))
                End If
            End If
            If cntDelRng IsNot Nothing Then
                Dim allMergedRngsAppeared As Integer = 0
                ' Floating shapes anchored in a deleted area are removed with it; comment shapes
                ' are skipped.
                For Each b In cntDelRng.Areas
                    '删除区内独立的单元格插入的附属区域
                    For Each shp As Excel.Shape In theWs.Shapes
                        If shp.Type = Microsoft.Office.Core.MsoShapeType.msoComment Then Continue For
                        If GLB.xlApp.Intersect(CType(b, Excel.Range), shp.TopLeftCell) IsNot Nothing Then
                            shp.Delete()
                        End If
                    Next
                    b.delete(Excel.XlDeleteShiftDirection.xlShiftUp)
                    allMergedRngsAppeared += b.MergeArea.Rows.Count
                Next
            End If
            Dim usdRng = theWs.UsedRange
            ' The first footer row after deletion, e.g. used rows 3..12 with 2 footer rows gives
            ' 11.
            Dim firstInsertTgtRowIdx As Integer = usdRng.Row + usdRng.Rows.Count - rCntInsert
            Dim refCol = ""
            If rCntIgnore > 0 Then
                If needFormula = True Then
                    ' Header rows receive the source's formulas again after the rows below them
                    ' were deleted.
                    Dim prevRng As Excel.Range = theWs.Range(theWs.Rows(idxR1), theWs.Rows(idxR1 + rCntIgnore - 1))
                    Dim curRng As Excel.Range = ws.Range(ws.Rows(idxR1), ws.Rows(idxR1 + rCntIgnore - 1))
                    curRng.Copy()
                    prevRng.PasteSpecial(Excel.XlPasteType.xlPasteFormulas, Excel.XlPasteSpecialOperation.xlPasteSpecialOperationNone)

                End If

            End If
            If rCntInsert > 0 Then
                If needFormula = True Then
                    Dim prevRng As Excel.Range = VelnoMex.Component.RangeHelper.GetUsedRange(theWs, True)
                    ' Source footer rows are pasted at their original positions, then the rows
                    ' from the shifted-up footer down to just above the paste are deleted. For
                    ' example, a footer at 11..12 pasted to 19..20 loses rows 11..18 and lands
                    ' back at 11..12.
                    Dim rng2 As Excel.Range = theWs.Range(theWs.Rows(prevRng.Row + prevRng.Rows.Count - rCntInsert), theWs.Rows(prevRng.Row + prevRng.Rows.Count - 1))
                    Dim tgtRng As Excel.Range = theWs.Range(theWs.Rows(idxR2 - rCntInsert + 1), theWs.Rows(idxR2))
                    Dim curRng As Excel.Range = ws.Range(ws.Rows(idxR2 - rCntInsert + 1), ws.Rows(idxR2))
                    curRng.Copy()
                    tgtRng.PasteSpecial(Excel.XlPasteType.xlPasteAll, Excel.XlPasteSpecialOperation.xlPasteSpecialOperationNone)
                    If rng2.Row < tgtRng.Row Then theWs.Range(theWs.Rows(rng2.Row), theWs.Rows(tgtRng.Row - 1)).Delete(Excel.XlDeleteShiftDirection.xlShiftUp)
                End If
            End If
            '合计
            If ckAddSumfx.Checked Then

                refCol = Me.txtSumCol.Text
                If rCntInsert > 0 Then
                    Dim rngPrevGoInsert As Excel.Range = theWs.Range(theWs.Cells(firstInsertTgtRowIdx, idxC1), theWs.Cells(firstInsertTgtRowIdx, idxC2))
                    ' A blank row is inserted above the footer to hold the sums.
                    rngPrevGoInsert.Insert(Excel.XlInsertShiftDirection.xlShiftDown)
                End If
                ' The count passed is the number of data rows, e.g. 11 - 4 - 3 = 4 for rows 7..10.
                AddSumFx(theWs, refCol, firstInsertTgtRowIdx, firstInsertTgtRowIdx - rCntIgnore - theWs.UsedRange.Row)
            End If

            If ckDelCol.Checked Then
                refCol = Me.txtDelCol.Text
                DelColumns(theWs, refCol)
            End If

            usdRng = theWs.UsedRange
            If ckAddNum.Checked Then
                ' This is the offset between the serial numbers and the sums: the footer row
                ' count, plus one for the inserted sum row when both exist.
                Dim usmident As Integer = rCntInsert '合计与序号的错行
                If usmident > 0 And ckAddSumfx.Checked Then '序号是否已经包含了合计行
                    usmident += 1
                End If
                AddSerialNumber(theWs, usdRng.Row, usdRng.Column, usdRng.Rows.Count, rCntIgnore, usmident, needFmt, needMerge)
            End If

            '格式和公式  添加批注
            usdRng = theWs.UsedRange
            ApplyKeepOptions(needFmt, needNote, needFormula, usdRng)

            '滚到顶部
            theWs.Application.ActiveWindow.ScrollRow = theWs.UsedRange.Cells(1, 1).Row
            theWs.UsedRange.Cells(1, 1).Select()

            '保存为
            If needSaveToWb Then
                Me.TopMost = False
                If ckSheetKeep.Checked Then '保持顺序
                    ' Every other sheet of the source workbook is copied after the split sheet;
                    ' Option Compare Text makes this name match case-insensitive.
                    For Each n As Excel.Worksheet In wb.Worksheets
                        If n.Name = ws.Name Then Continue For
                        n.Copy(After:=PortionWB.Worksheets(PortionWB.Worksheets.Count))
                    Next
                    theWs.Select()
                End If
                Dim itemName As String = ""
                If withNameKey Then
                    itemName = fixedName & If(k = "", CONSTANTS.Splt11, k) & txtKey.Text.Trim
                Else
                    itemName = fixedName & totCount.ToString & txtKey.Text.Trim
                End If
                ' Excel caps sheet names at 31 characters, so a longer generated name is used in
                ' full for the file name.
                If itemName.Length > 31 Then newWorksheetName = itemName
                Dim fullPath As String = Path.Combine(excludeFol, VelnoMex.Utils.FileHelper.GetLegalFileName(newWorksheetName & fileFmt, ""))
                ' Clearing first means the check after SaveAs sees only failures from the delete
                ' or the save.
                Err.Clear()
                File.Delete(fullPath)
                GLB.xlApp.DisplayAlerts = False
                PortionWB.CheckCompatibility = False
                ' Calculation is automatic during the save and set back to manual afterwards for
                ' the next key.
                GLB.xlApp.Calculation = Excel.XlCalculation.xlCalculationAutomatic
                PortionWB.SaveAs(fullPath, xlFileFmt)
                ' A failed save restores alerts, screen updating and the form's topmost state,
                ' then stops without handling the remaining keys.
                If Err.Number <> 0 Then
                    GLB.xlApp.DisplayAlerts = True
                    GLB.xlApp.ScreenUpdating = True
                    Me.TopMost = False
                    CommHelper.MSGTT(Err.Description, vbInformation, CONSTANTS.Splt2)
                    Exit Sub
                End If
                PortionWB.Close(False)
                GLB.xlApp.DisplayAlerts = True
                GLB.xlApp.Calculation = Excel.XlCalculation.xlCalculationManual
                Me.TopMost = True
            End If
        Next
        GLB.xlApp.DisplayAlerts = True
        GLB.xlApp.ScreenUpdating = True
        GLB.xlApp.Calculation = Excel.XlCalculation.xlCalculationAutomatic
        If needSaveToWb Then Me.TopMost = False
        ' The summary reports the number of pieces and the elapsed seconds rounded to two
        ' decimals.
        Dim str As String = ResText.FormatArray(CONSTANTS.Splt30, CONSTANTS.Splt31, totCount, Math.Round((Date.Now - startTime).TotalSeconds, 2))
        UpdState(100, str)
        CommHelper.MSGTT(str, vbInformation, CONSTANTS.Splt2)
    End Sub


End Class
End Namespace
