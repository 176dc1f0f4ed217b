' Splits one worksheet by columns into one sheet per group of data columns, each keeping the
' leading title columns and trailing end columns, and either appends the sheets to the source
' workbook or saves each as its own file. Split1_ reads the form's options, copies the source
' sheet once per group, deletes the columns outside the group, then applies the keep or clear
' options. The other helpers find key columns, find the next free row, remove extra sheets and
' extend a range over merged rows. Option Compare Text makes the = and <> string tests here
' case-insensitive, so ".XLS" also selects the old format.
Option Compare Text

Imports System.IO
Imports VelnoMex.Component
Imports VelnoMex.Constant
Imports VelnoMex.Utils
Imports Microsoft.Office.Interop.Excel

Namespace VelnoMex
Partial Public Class WsSplit_Form
    Inherits VelnoMex.Component.MyForm

    ''' <summary>
    ''' Source sheet for Split1_, which stops with a message when it is Nothing.
    ''' </summary>
    Private mSrcWs As Worksheet

    Private Sub Split1_()
        ' Errors do not stop the run, so later groups are still made and the Excel settings are
        ' still restored at the end; only a failed save stops it, restoring them and reporting it.
        On Error Resume Next

        Dim xlWs As Worksheet = mSrcWs
        If xlWs Is Nothing Then
            CommHelper.MSGTT(("没有活动工作表。"), vbInformation)
            Return
        End If

        Dim wb As Workbook = CType(xlWs.Parent, Workbook)

        Dim urg As Range = RangeHelper.GetUsedRange(xlWs, True)
        '标题列数
        Dim nTl As Integer = nbTitle3.Value
        '结尾列数
        Dim nEl As Integer = nbEnd3.Value
        ' At least one data column must remain between the title and end columns, or there would
        ' be nothing to split.
        If nTl + nEl >= urg.Columns.Count Then
            CommHelper.MSGTT(("标题列数与结尾列数之和过大。"), vbInformation)
            Return
        End If

        Dim bMerge3 As Boolean = ckMerge3.Checked
        Dim bFmt3 As Boolean = ckFmt3.Checked
        Dim bFormula3 As Boolean = ckFormula3.Checked
        Dim bNote3 As Boolean = ckNote3.Checked
        Dim sFixedName3 As String = TBFixedName3.Text
        Dim bSaveToWb3 As Boolean = ckSaveToWb3.Checked
        Dim sFolder3 As String = TBFolder3.Text
        Dim sExt3 As String = cmbExt3.Text
        ' Any extension other than ".xls" is saved as an Open XML workbook.
        Dim xlSaveFormat As XlFileFormat = IIf(sExt3 = ".xls", XlFileFormat.xlExcel8, XlFileFormat.xlOpenXMLWorkbook)

        If bSaveToWb3 Then
            If Not Directory.Exists(sFolder3) Then
                Directory.CreateDirectory(sFolder3)
            End If
        End If

        Dim nLines3 As Integer = nbLines3.Value
        Dim dt1 As DateTime = DateTime.Now

        Dim nCol As Integer = urg.Columns.Count
        Dim nRow As Integer = urg.Rows.Count
        Dim myC As Integer, myD As Integer, myE As Integer

        Dim nr1 As Integer = urg.Row
        Dim nr2 As Integer = urg.Row + urg.Rows.Count - 1
        Dim nc1 As Integer = urg.Column
        Dim nc2 As Integer = urg.Column + urg.Columns.Count - 1

        Dim TTC As Range = Nothing, TTE As Range = Nothing
        If nTl >= 1 Then
            TTC = xlWs.Range(xlWs.Cells(nr1, nc1), xlWs.Cells(nr2, nc1 + nTl - 1))
        End If
        If nEl >= 1 Then
            TTE = xlWs.Range(xlWs.Cells(nr1, nc2 - nEl + 1), xlWs.Cells(nr2, nc2))
        End If
        ' The form stays on top while new workbooks open, and is lowered around each save and for
        ' the final message.
        If bSaveToWb3 Then TopMost = True

        ' These settings stay off for the whole loop and are restored both after it and on the
        ' save-failure exit.
        GLB.xlApp.ScreenUpdating = False
        GLB.xlApp.DisplayAlerts = False
        GLB.xlApp.Calculation = XlCalculation.xlCalculationManual

        Dim ig1 As Integer = 0, g1 As String
        Dim xlWs2 As Worksheet = Nothing, xlWb2 As Workbook, TT2 As Range, TT4 As Range
        ' Example with used columns A:J (nc1=1, nc2=10), one title column, one end column and
        ' groups of 3: myC takes 2, 5 and 8, and the last group is cut to 8..9.
        For myC = nTl + nc1 To nc2 - nEl Step nLines3
            ig1 += 1 '当前处理组
            Call UpdState(CInt(ig1 / ((nCol - nTl - nEl) / nLines3) * 100), ResText.FormatArray(ResText.sProcessing7399, "", ig1))

            xlWs2 = Nothing
            xlWb2 = Nothing
            TT2 = Nothing

            If bSaveToWb3 Then
                ' Copy with no arguments puts the sheet in a new workbook, which becomes the last
                ' one in Workbooks.
                xlWs.Copy()
                xlWb2 = GLB.xlApp.Workbooks(GLB.xlApp.Workbooks.Count)
                xlWs2 = CType(xlWb2.Worksheets(1), Worksheet)
                If xlWb2.Worksheets.Count > 1 Then
                    ' Deleting from the last index down keeps the lower indexes valid, leaving
                    ' only the copied sheet.
                    For myE = xlWb2.Worksheets.Count To 2 Step -1
                        xlWb2.Worksheets(myE).Delete()
                    Next
                End If
            Else
                xlWs2 = WorkSheetHelper.GetCopyLastSheet(xlWs)
            End If
            ' The group number makes each sheet name, and so each file name, distinct within one
            ' run.
            xlWs2.Name = sFixedName3 & ig1.ToString() & txtKey3.Text.Trim()

            myD = myC + nLines3 - 1
            If myD > nc2 - nEl Then
                myD = nc2 - nEl
            Else
                If bMerge3 Then '合并单元格
                    '扩展至合并单元格所占的列
                    TT2 = xlWs2.Range(xlWs2.Cells(nr1, myD), xlWs2.Cells(nr2, myD))
                    ' The right edge of what GetTotolMergeRange returns moves the group end, so a
                    ' merged block at the boundary stays in one group.
                    TT2 = GetTotolMergeRange(TT2)
                    If myD < TT2.Column + TT2.Columns.Count - 1 Then
                        myD = TT2.Column + TT2.Columns.Count - 1
                    End If
                End If
            End If

            '删除列
            If myD + 1 <= nc2 - nEl Then
                TT4 = xlWs2.Range(xlWs2.Columns(myD + 1), xlWs2.Columns(nc2 - nEl))
                RangeHelper.DeletePicInRange(TT4)
                TT4.Delete()

            End If
            ' Between the title columns and the group start; for the first group this range is
            ' empty.
            If nc1 + nTl <= myC - 1 Then
                TT4 = xlWs2.Range(xlWs2.Columns(nc1 + nTl), xlWs2.Columns(myC - 1))
                RangeHelper.DeletePicInRange(TT4)
                TT4.Delete()
            End If

            TT4 = xlWs2.UsedRange
            If ckSumfx3.Checked Then
                ' Sum formulas go in the row just below the copy's used range.
                Call AddSumFx(xlWs2, txtSumCol3.Text, TT4.Row + TT4.Rows.Count, TT4.Rows.Count)
            End If

            If Not bFmt3 Then xlWs2.UsedRange.ClearFormats()
            If Not bNote3 Then xlWs2.UsedRange.ClearNotes()
            If Not bFormula3 Then
                ' Writing Value back over itself turns formulas into constants; each
                ' ExcelErrorType value is then replaced with an empty cell.
                xlWs2.UsedRange.Value = xlWs2.UsedRange.Value
                For Each EE As Integer In [Enum].GetValues(GetType(ExcelErrorHelper.ExcelErrorType))
                    xlWs2.UsedRange.Replace(EE, "")
                Next
            End If
            ' Scrolls and selects so the sheet opens at its first used cell.
            xlWs2.Application.ActiveWindow.ScrollRow = xlWs2.UsedRange.Cells(1, 1).Row
            xlWs2.UsedRange.Cells(1, 1).Select()

            If bSaveToWb3 Then
                TopMost = False
                Dim fn As String

                If ckSheetKeep3.Checked Then
                    '拷贝所有非处理的表到结果表文件内
                    For Each xlTmpWs As Worksheet In wb.Worksheets
                        If xlTmpWs.Name <> xlWs.Name Then
                            xlTmpWs.Copy(, xlWb2.Worksheets(xlWb2.Worksheets.Count))
                        End If
                    Next
                    xlWs2.Select()

                End If

                fn = System.IO.Path.Combine(sFolder3, FileHelper.GetLegalFileName(xlWs2.Name & sExt3, ""))
                ' Err is cleared just before the delete and save, so the check below catches an
                ' error from either call.
                Err.Clear()
                ' Removing an old file of the same name lets SaveAs write without a prompt.
                File.Delete(fn)
                GLB.xlApp.DisplayAlerts = False
                xlWb2.CheckCompatibility = False
                xlWb2.SaveAs(fn, xlSaveFormat)
                ' A failed save restores the Excel settings and stops the run; groups already
                ' saved stay on disk.
                If Err.Number <> 0 Then
                    GLB.xlApp.DisplayAlerts = True
                    GLB.xlApp.ScreenUpdating = True
                    GLB.xlApp.Calculation = XlCalculation.xlCalculationAutomatic
                    TopMost = False
                    CommHelper.MSGTT(Err.Description, vbInformation)
                    Return
                End If
                xlWb2.Close(False)
                TopMost = True
            End If

            ' After a merge pushed the group end past its normal size, myC is set so that the
            ' loop's step starts the next group at myD+1. For example, groups of 3, myC=2 and
            ' myD=5 give myC=3, and the next group starts at 6.
            If myD > myC + nLines3 - 1 Then '处理出现合并单元格大于组时的情况
                myC = myD + 1 - nLines3
            End If
        Next
        GLB.xlApp.DisplayAlerts = True
        GLB.xlApp.ScreenUpdating = True
        GLB.xlApp.Calculation = XlCalculation.xlCalculationAutomatic

        If bSaveToWb3 Then TopMost = False
        ' The summary holds the group count and the elapsed seconds, rounded to two places.
        g1 = ResText.FormatArray(ResText.sTotallysplits680, "", ig1, Math.Round((DateTime.Now - dt1).TotalSeconds, 2))
        Call UpdState(100, g1)
        CommHelper.MSGTT(g1, vbInformation)
    End Sub

    ''' <summary>
    ''' Same keep rules as in Split1_, applied to one range. Values are fixed by copying and pasting
    ''' as values, then copy mode is cleared.
    ''' </summary>
    Private Sub ApplyKeepOptions(ByVal bFmt As Boolean, ByVal bNote As Boolean, ByVal bFormula As Boolean, ByVal rg As Range)
        If Not bFmt Then rg.ClearFormats()
        If Not bNote Then rg.ClearNotes()
        If Not bFormula Then
            rg.Copy()
            rg.PasteSpecial(XlPasteType.xlPasteValues, XlPasteSpecialOperation.xlPasteSpecialOperationNone)
            GLB.xlApp.CutCopyMode = False
            For Each EE As Integer In [Enum].GetValues(GetType(ExcelErrorHelper.ExcelErrorType))
                rg.Replace(EE, "")
            Next
        End If
    End Sub

    ''' <summary>
    ''' Returns one or two used-range column indexes taken from the field combo boxes, or Nothing
    ''' when a column is missing, unknown or chosen twice.
    ''' </summary>
    Private Function GetKeyColumnIndexes(ByVal xlWs As Worksheet, ByRef sErr As String) As List(Of Integer)
        On Error Resume Next

        Dim lst As New List(Of Integer)
        Dim sCol1 As String = CmbFields.Text.Trim()
        ' The combo text is expected to start with a bracketed column name. For "[C] Name",
        ' IndexOf gives 2 and Substring(1, 1) gives "C".
        sCol1 = sCol1.Substring(1, sCol1.IndexOf("]") - 1)
        If xlWs.Range(sCol1 & "1") Is Nothing Then
            sErr = ""
            Return Nothing
        End If

        Dim urg As Range = RangeHelper.GetUsedRange(xlWs, True)
        Dim idx1 As Integer = RangeHelper.ColNameToIndex(urg, sCol1)
        If idx1 < 0 Then
            sErr = ""
            Return Nothing
        End If
        lst.Add(idx1)

        If CmbFields2.Visible Then
            Dim sCol2 As String = CmbFields2.Text.Trim()
            sCol2 = sCol2.Substring(1, sCol2.IndexOf("]") - 1)
            If xlWs.Range(sCol2 & "1") Is Nothing Then
                sErr = ""
                Return Nothing
            End If
            ' Both key fields must be different columns; the test ignores case.
            If sCol1 = sCol2 Then
                sErr = ""
                Return Nothing
            End If
            Dim idx2 As Integer = RangeHelper.ColNameToIndex(urg, sCol2)
            If idx2 < 0 Then
                sErr = ""
                Return Nothing
            End If
            lst.Add(idx2)
        End If
        Return lst
    End Function

    ''' <summary>
    ''' Returns the first row below the used range, such as 8 for rows 3..7. A one-row used range
    ''' with no non-blank cells counts as an empty sheet and gives 1.
    ''' </summary>
    Private Function GetNextRow(ByVal xlWs As Worksheet) As Integer
        On Error Resume Next

        Dim urg As Range = RangeHelper.GetUsedRange(xlWs, True)
        If urg.Rows.Count = 1 Then
            If xlWs.Application.WorksheetFunction.CountA(urg) <= 0 Then
                Return 1
            End If
        End If
        Return urg.Row + urg.Rows.Count
    End Function

    Private Sub DeleteExtraSheets(ByVal xlWb As Workbook)
        On Error Resume Next

        If xlWb.Worksheets.Count > 1 Then
            ' Runs downward so that each delete leaves the remaining lower indexes unchanged; only
            ' sheet 1 is kept.
            For myE As Integer = xlWb.Worksheets.Count To 2 Step -1
                xlWb.Worksheets(myE).Delete()
            Next
        End If
    End Sub

    ''' <summary>
    ''' Extends only the bottom edge of rg until no cell in its last row belongs to a merged area
    ''' reaching further down.
    ''' </summary>
    Private Function ExpandToMergedRows(ByVal rg As Range) As Range
        Dim nr1 As Integer = rg.Row
        Dim nc1 As Integer = rg.Column
        Dim nc2 As Integer = rg.Column + rg.Columns.Count - 1
        Dim nr2 As Integer = rg.Row + rg.Rows.Count - 1

        ' For example, with rg A1:C3 and B3 merged as B3:B5, nr2 becomes 5 and the scan of the new
        ' bottom row starts again.
        For myC As Integer = nc1 To nc2
            Dim rgCell As Range = rg.Worksheet.Cells(nr2, myC)
            If rgCell.MergeCells Then
                Dim nEnd As Integer = rgCell.MergeArea.Row + rgCell.MergeArea.Rows.Count - 1
                If nEnd > nr2 Then
                    nr2 = nEnd
                    ' Setting myC to nc1-1 lets Next restart the scan at nc1 on the new bottom
                    ' row.
                    myC = nc1 - 1
                End If
            End If
        Next
        Return rg.Worksheet.Range(rg.Worksheet.Cells(nr1, nc1), rg.Worksheet.Cells(nr2, nc2))
    End Function

End Class
End Namespace
