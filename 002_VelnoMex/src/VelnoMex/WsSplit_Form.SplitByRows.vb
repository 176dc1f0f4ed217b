' Splits the used range of the selected worksheet into consecutive blocks of a set row count. Each
' piece keeps the header rows at the top and the tail rows at the bottom. Each piece starts as a
' copy of the whole sheet, and the rows outside its block are then deleted. The piece can then get
' a sum row, column deletions, serial numbers and keep-options applied. It is either left as a new
' sheet or saved as its own workbook in a folder. Excel screen updating, alerts and calculation
' are turned off for the loop and restored afterwards.
Option Compare Text
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports VelnoMex.Component
Imports VelnoMex.Constant
Imports System.Runtime.InteropServices.Marshal
Imports VelnoMex.Utils
Imports System.IO

Namespace VelnoMex
Partial Public Class WsSplit_Form
    Inherits Component.MyForm

    ''' <summary>
    ''' Worksheet being split; SplitByRowCount reports and exits when it is not set.
    ''' </summary>
    Dim xlWs As Worksheet

    Private Sub SplitByRowCount()
' A failing statement is skipped, so the settings restored after the loop are still reached;
' only a failed save stops the run, restoring them and reporting it.
On Error Resume Next
If xlWs Is Nothing Then
    CommHelper.MSGTT(ResText.CH("请先选中数据所在的工作表", "Please Select A WorkSheet"), MsgBoxStyle.Information, ResText.CH("产品提示", "Product Notice"))
    Exit Sub
End If
Dim xlWb As Workbook
xlWb = CType(xlWs.Parent, Workbook)

Dim myRng As Range
myRng = RangeHelper.GetUsedRange(xlWs, True)


Dim HdCnt As Integer
HdCnt = NumericUpDown1.Value
Dim TailCnt As Integer
TailCnt = NumericUpDown2.Value
' At least one data row must lie between header and tail; for example, 10 rows with 2 header and 8
' tail rows are rejected.
If HdCnt + TailCnt >= myRng.Rows.Count Then
    CommHelper.MSGTT(ResText.CH("源数据无法拆分为2部分，请检查设置", "Source Data Can not be Split"), MsgBoxStyle.Information, ResText.CH("产品提示", "Product Notice"))
    Exit Sub
End If

Dim cbdobothMerge As Boolean
cbdobothMerge = ckMerge2.Checked

Dim ckFmt As Boolean
ckFmt = ckFmt2.Checked

Dim ckFormula As Boolean
ckFormula = ckFormula2.Checked

Dim ckNote As Boolean
ckNote = ckNote2.Checked
Dim FixedName As String
FixedName = TBFixedName2.Text
Dim ckSaveToWb As Boolean
ckSaveToWb = ckSaveToWb2.Checked
Dim SaveFolder As String
SaveFolder = TBFolder2.Text
Dim ext As String
ext = cmbExt.Text
Dim xlfmt As XlFileFormat
' ".xlsx" maps to the default workbook format; any other extension saves in the Excel 8 format.
xlfmt = CType(IIf(ext = ".xlsx", XlFileFormat.xlWorkbookDefault, XlFileFormat.xlExcel8), XlFileFormat)

If ckSaveToWb Then
    If Not IO.Directory.Exists(SaveFolder) Then IO.Directory.CreateDirectory(SaveFolder)
End If


Dim LineCntEachFile As Integer
LineCntEachFile = nbLines.Value


Dim t0 As DateTime
t0 = DateTime.Now
Dim TotalCnt As Integer
TotalCnt = myRng.Rows.Count
Dim rStart As Integer
Dim r0 As Integer
r0 = myRng.Row
Dim rEnd As Integer
rEnd = myRng.Row + myRng.Rows.Count - 1
Dim c0 As Integer
c0 = myRng.Column
Dim cEnd As Integer
cEnd = myRng.Column + myRng.Columns.Count - 1

If ckSaveToWb Then
    TopMost = True
End If
GLB.xlApp.ScreenUpdating = False
GLB.xlApp.DisplayAlerts = False
GLB.xlApp.Calculation = XlCalculation.xlCalculationManual

Dim iCount As Integer
iCount = 0
Dim rngMergeT2 As Range
rngMergeT2 = Nothing
' rStart is the first data row of each piece; with r0=1, HdCnt=2, TailCnt=1, 100 rows and 10 lines
' each, pieces start at 3, 13, …, 93.
For rStart = r0 + HdCnt To rEnd - TailCnt Step LineCntEachFile
    iCount = iCount + 1

    ' Progress is the piece number over the expected piece count; 97 data rows / 10 gives 9.7, so
    ' piece 5 shows 51%.
    UpdState(CInt(iCount / ((TotalCnt - HdCnt - TailCnt) / LineCntEachFile) * 100), CStr(ResText.FormatArray("正在处理第{0}份", "fenfen {0}", New Object() {iCount})))
    Dim xlWsNew As Worksheet
    xlWsNew = Nothing
    Dim xlWbNew As Workbook
    xlWbNew = Nothing
    If ckSaveToWb Then
        ' Copy with no target makes a new workbook, taken as the last in Workbooks; every sheet
        ' after its first is then deleted.
        xlWs.Copy()
        xlWbNew = GLB.xlApp.Workbooks.Item(GLB.xlApp.Workbooks.Count)
        xlWsNew = xlWbNew.Worksheets.Item(1)
        If xlWbNew.Worksheets.Count > 1 Then
            For i = xlWbNew.Worksheets.Count To 2 Step -1
                xlWbNew.Worksheets.Item(i).Delete()
            Next
        End If

    Else
        xlWsNew = WorkSheetHelper.GetCopyLastSheet(xlWs)
    End If
    xlWsNew.Name = FixedName & iCount.ToString & txtKey2.Text.Trim

    Dim nBottom As Integer
    ' nBottom is the piece's last data row, clipped to the row before the tail. With the merge
    ' option, it is pushed down to the bottom of any merged area crossing that row.
    nBottom = rStart + LineCntEachFile - 1
    If nBottom > rEnd - TailCnt Then
        nBottom = rEnd - TailCnt
    Else
        If cbdobothMerge Then
            Dim rngIrr As Range
            rngIrr = xlWsNew.Range(xlWsNew.Cells(nBottom, c0), xlWsNew.Cells(nBottom, cEnd))
            rngMergeT2 = ExpandToMergedRows(rngIrr)
            If nBottom < rngMergeT2.Row + rngMergeT2.Rows.Count - 1 Then
                nBottom = rngMergeT2.Row + rngMergeT2.Rows.Count - 1
            End If
        End If

    End If

    Dim rngDelT2 As Range
    rngDelT2 = Nothing
    ' Rows below the block are deleted before rows above it, so the first deletion does not shift
    ' the row numbers the second one uses.
    If nBottom + 1 <= rEnd - TailCnt Then
        rngDelT2 = xlWsNew.Range(xlWsNew.Rows(nBottom + 1), xlWsNew.Rows(rEnd - TailCnt))
        RangeHelper.DeletePicInRange(rngDelT2)
        rngDelT2.Delete()
    End If
    If HdCnt + r0 <= rStart - 1 Then
        rngDelT2 = xlWsNew.Range(xlWsNew.Rows(HdCnt + r0), xlWsNew.Rows(rStart - 1))
        RangeHelper.DeletePicInRange(rngDelT2)
        rngDelT2.Delete()
    End If

    Dim rngNew2 As Range
    rngNew2 = xlWsNew.UsedRange
    Dim nQh As Integer
    ' nQh is the first tail row of the trimmed sheet, counted back from the bottom of its used
    ' range.
    nQh = rngNew2.Row + rngNew2.Rows.Count - TailCnt


    Dim SumCol As String
    SumCol = ""

    If HdCnt > 0 And ckFormula Then
        Dim newHeadRng As Range
        newHeadRng = xlWsNew.Range(xlWsNew.Rows(r0), xlWsNew.Rows(r0 + HdCnt - 1))
        Dim srcHeadRng As Range
        srcHeadRng = xlWs.Range(xlWs.Rows(r0), xlWs.Rows(r0 + HdCnt - 1))
        srcHeadRng.Copy()
        newHeadRng.PasteSpecial(XlPasteType.xlPasteFormulas, XlPasteSpecialOperation.xlPasteSpecialOperationNone)
    End If

    If ckAddSumfx2.Checked Then
        SumCol = txtSumCol2.Text
        If TailCnt > 0 Then
            ' A blank row is inserted above the tail to hold the sum formulas; without a tail, the
            ' sums go on the row just past the data.
            xlWsNew.Rows(nQh).Insert(XlInsertShiftDirection.xlShiftDown)
        End If

        AddSumFx(xlWsNew, SumCol, nQh, nQh - HdCnt - xlWsNew.UsedRange.Row)
    End If

    If ckDelCol2.Checked Then
        SumCol = txtDelCol2.Text
        DelColumns(xlWsNew, SumCol)
    End If

    If ckAddNum2.Checked Then
        Dim TailWithSum As Integer
        TailWithSum = TailCnt
        ' Numbering skips the tail rows plus the inserted sum row when both exist.
        If TailWithSum > 0 And ckAddSumfx2.Checked Then
            TailWithSum += 1
        End If
        AddSerialNumber(xlWsNew, xlWsNew.UsedRange.Row, xlWsNew.UsedRange.Column, xlWsNew.UsedRange.Rows.Count, HdCnt, TailWithSum, ckFmt, cbdobothMerge)
    End If

    Dim rngY As Range
    rngY = xlWsNew.UsedRange
    ApplyKeepOptions(ckFmt, ckNote, ckFormula, rngY)

    xlWsNew.Application.ActiveWindow.ScrollRow = xlWsNew.UsedRange.Cells(1, 1).Row
    xlWsNew.UsedRange.Cells(1, 1).Select()
    If ckSaveToWb Then
        TopMost = False
        ' The source workbook's other sheets are copied after the piece so the saved file keeps
        ' them.
        If ckSheetKeep2.Checked Then
            For Each xlWst As Worksheet In xlWb.Worksheets
                If xlWst.Name <> xlWs.Name Then
                    xlWst.Copy(After:=xlWbNew.Worksheets.Item(xlWbNew.Worksheets.Count))
                End If
            Next
            xlWsNew.Select()
        End If

        Dim fp As String
        fp = IO.Path.Combine(SaveFolder, FileHelper.GetLegalFileName(xlWsNew.Name & ext, ""))
        ' Clears errors skipped earlier in this iteration, so the check after SaveAs reacts only
        ' to the delete or the save.
        Err.Clear()
        IO.File.Delete(fp)


        GLB.xlApp.DisplayAlerts = False
        xlWbNew.CheckCompatibility = False

        ' The old file is deleted and alerts are off beforehand, so SaveAs does not stop to ask
        ' about overwriting.
        xlWbNew.SaveAs((fp), xlfmt, AccessMode:=XlSaveAsAccessMode.xlNoChange)
        If Err.Number <> 0 Then
            GLB.xlApp.DisplayAlerts = True
            GLB.xlApp.ScreenUpdating = True
            GLB.xlApp.Calculation = XlCalculation.xlCalculationAutomatic
            TopMost = False
            CommHelper.MSGTT(Err.Description, MsgBoxStyle.Information, ResText.CH("产品提示", "Product Notice"))
            Exit Sub
        End If
        xlWbNew.Close(False)

        TopMost = True
    End If


    ' If merging extended the piece, rStart is moved back so the loop step lands just past
    ' nBottom; for example, rStart 3 and 10 lines extended to 14 give rStart 5, so the next piece
    ' starts at 15.
    If nBottom > rStart + LineCntEachFile - 1 Then

        rStart = nBottom + 1 - LineCntEachFile
    End If

Next
' Restores the application settings changed before the loop.
GLB.xlApp.DisplayAlerts = True
GLB.xlApp.ScreenUpdating = True
GLB.xlApp.Calculation = XlCalculation.xlCalculationAutomatic
If ckSaveToWb Then
    TopMost = False
End If

Dim doneMsg As String
' Elapsed seconds are rounded to two decimals.
doneMsg = CStr(ResText.FormatArray("辛苦了，用时{1}秒，成功拆分成了文件{0}份", " {0} files got, with  {1} s", New Object() {iCount, Math.Round((DateTime.Now - t0).TotalSeconds, 2)}))
UpdState(100, doneMsg)

CommHelper.MSGTT(doneMsg, MsgBoxStyle.Information, ResText.CH("产品提示", "Product Notice"))

End Sub

End Class
End Namespace
