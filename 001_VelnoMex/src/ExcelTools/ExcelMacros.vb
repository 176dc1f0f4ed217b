' Implements batch Excel commands through the shared application object in AddInState. They paste
' values while skipping locked cells, negate, round and regex-extract over the selection, draw
' borders, toggle shrink-to-fit, build sheet indexes, sort, rename and navigate sheets, and rename
' files listed on a sheet. Most cell commands follow one shape: validate the selection, read it
' into arrays directly or through RangeOp, change the arrays, then call BackupManager to back up
' before writing and RegisterUndo after. Three module fields carry state between calls, so
' BuildSheetIndex must run before ImportSheetsFromIndex, and CaptureActiveSheet before
' ActivateSavedSheet or GetDisplaySheetName can report a location. Errors are mostly swallowed by
' On Error Resume Next, so a failed step leaves its variables at their earlier values and the
' command carries on.
Imports System.Text.RegularExpressions
Imports System.Windows.Forms
Imports Microsoft.Office.Interop.Excel
Imports VelnoMex
Imports AddInGlobals
Imports WorkbookBackup
Imports ExcelPerformance
Imports Dialogs
Imports Resources2
Imports ColorPalette

Namespace ExcelTools
    Module ExcelMacros
#Region "----声明部分----"

        ''' <summary>
        ''' Top-left cell of the index written by BuildSheetIndex. ImportSheetsFromIndex refuses to
        ''' run while it is Nothing, and as a module field it is not stored in the workbook.
        ''' </summary>
        Private sheetIndexRng As Range = Nothing
        ''' <summary>
        ''' Full path of the workbook recorded by CaptureActiveSheet. Together with currentwsname it
        ''' identifies the jump target, and ActivateSavedSheet empties both when that target can no
        ''' longer be found.
        ''' </summary>
        Private currentwbfullname As String = ""
        ''' <summary>
        ''' Name of the recorded sheet. An empty value means no location is saved, which
        ''' ActivateSavedSheet and GetDisplaySheetName both test through its Length.
        ''' </summary>
        Private currentwsname As String = ""

#End Region

#Region "批量剪切粘贴"

        ''' <summary>
        ''' Pastes the clipboard as values, starting at the top-left cell of the selection, but
        ''' writes only into unlocked cells. The clipboard is first pasted as values onto a
        ''' throwaway worksheet, read into an array, and that sheet is deleted. The array is then
        ''' copied cell by cell so locked cells can be skipped one at a time. The target block takes
        ''' the clipboard's size whatever was selected: a 3x4 clipboard on a selection starting at
        ''' C5 covers C5:F7.
        ''' </summary>
        Public Sub PasteClipboardValues()
            On Error Resume Next

            Dim thisRng, copyRng As Range

            ' If the selection is not a Range, the assignment fails, Resume Next leaves thisRng as
            ' Nothing, and the command quits without a message.
            thisRng = AddInState._excelApp.Selection
            If thisRng Is Nothing Then
                Exit Sub
            End If
            ' Only the anchor cell matters here; rows and columns come from the pasted block.
            thisRng = thisRng.Cells(1, 1)

            ' CutCopyMode is False when Excel holds no copied or cut range, so there is nothing to
            ' paste.
            If AddInState._excelApp.CutCopyMode = False Then
                MessageDialogs.ShowMessage(cq剪贴板为空, vbInformation, cq颢17)
                Exit Sub
            End If

            AddInState._excelApp.ScreenUpdating = False
            AddInState._excelApp.DisplayAlerts = False

            '开始粘贴
            Dim tempWs As Worksheet
            Dim tempRng As Range
            Dim pastedData As Object(,)
            Dim rowCount, colCount As Long
            '新建临时工作表
            tempWs = AddInState._excelApp.ActiveWorkbook.Worksheets.Add()
            tempWs.Activate()
            tempWs.Range(cq颢09).PasteSpecial(Paste:=XlPasteType.xlPasteValues, Operation:=XlPasteSpecialOperation.xlPasteSpecialOperationNone)
            ' After PasteSpecial the selection is the pasted block, so Selection yields both the
            ' data and its dimensions.
            tempRng = AddInState._excelApp.Selection

            ExcelHelper.ReadRange(tempRng, pastedData)
            rowCount = tempRng.Rows.Count
            colCount = tempRng.Columns.Count

            '删除临时工作表
            AddInState._excelApp.DisplayAlerts = False
            ' The temporary sheet is removed before any writing; with DisplayAlerts off, Excel
            ' does not ask for confirmation.
            tempWs.Delete()

            ' Returns focus to the original anchor cell now that the temporary sheet is gone.
            thisRng.Activate()

            Dim copyCount&
            Dim i&, j&, cellValue$
            Dim cCell As Range

            copyCount = 0
            copyRng = thisRng.Resize(rowCount, colCount)
            ' The whole target block is backed up, including locked cells that will be skipped, so
            ' RegisterUndo can restore it as one step.
            If BackupManager.Enabled Then BackupManager.BackupRangeValue(copyRng)
            For i = 1 To rowCount
                For j = 1 To colCount
                    cellValue = pastedData(i, j)
                    cCell = thisRng.Offset(i - 1, j - 1)
                    ' Excel cells are Locked by default, so only cells whose Locked flag has been
                    ' cleared receive a value. When none do, copyCount stays 0 and cq颢15 is shown
                    ' instead of the count.
                    If cCell.Locked = False Then
                        cCell.Value = cellValue
                        copyCount = copyCount + 1
                    Else
                    End If
                Next j
            Next i

            ' Selecting the full block shows the area that was considered, skipped cells included.
            copyRng.Select()

            If BackupManager.Enabled Then BackupManager.RegisterUndo(cq粘贴完成)

            AddInState._excelApp.DisplayAlerts = True
            AddInState._excelApp.ScreenUpdating = True

            If copyCount = 0 Then
                MessageDialogs.ShowMessage(cq颢15, vbOKOnly, cq颢17)
            Else
                MessageDialogs.ShowMessage(cq颢02 & CStr(copyCount), vbOKOnly, cq颢17)
            End If

        End Sub

#End Region

#Region "粘贴到选定区域"
        ''' <summary>
        ''' Copies the current selection cell by cell into a block the user picks with a range-input
        ''' box, writing only into unlocked target cells and counting them. The target takes the
        ''' source's shape at the picked cell: a 2x3 selection with target E10 writes into E10:G11.
        ''' </summary>
        Public Sub CopySelectionToRange()
            On Error Resume Next

            Dim thisRng As Range
            Dim inputRng As Range '在其上粘贴数据
            Dim copyRng As Range
            Dim offsetRng As Range
            Dim xCopyCount As Long
            Dim i As Long
            Dim j As Long
            '---
            copyRng = AddInState._excelApp.Selection

            ' Nothing here means the selection is not a cell range.
            If copyRng Is Nothing Then
                MessageDialogs.ShowMessage(cq颢16, vbInformation, cq颢17)
                Exit Sub
            End If

            ' Large selections are refused before the user is prompted; the loop below makes
            ' separate calls for every cell.
            If ExcelHelper.IsTooManyCells(copyRng) Then
                MessageDialogs.ShowMessage(cq颢10, vbOKOnly, cq颢17)
                Exit Sub
            End If

            ' Type 8 makes Application.InputBox return a Range. Cancel returns False, which cannot
            ' be assigned to a Range, so under Resume Next inputRng stays Nothing and the Sub
            ' exits.
            inputRng = AddInState._excelApp.InputBox(cq颢07, cq颢14, , , , , , 8)

            If inputRng Is Nothing Then
                Exit Sub
            End If
            ' Only the anchor counts; a larger picked area does not limit or shape the output.
            inputRng = inputRng.Cells(1, 1)

            '----------------------------
            Dim rowCount As Long, colCount As Long
            rowCount = copyRng.Rows.Count
            colCount = copyRng.Columns.Count

            xCopyCount = 0

            '---
            ExcelCalcSuspender.Suspend()
            ' Backup covers the full target block before the loop, so one undo step restores it.
            If BackupManager.Enabled Then BackupManager.BackupRangeValue(inputRng.Resize(rowCount, colCount))
            For i = 1 To rowCount
                For j = 1 To colCount
                    thisRng = copyRng.Cells(i, j)
                    offsetRng = inputRng.Offset(i - 1, j - 1)
                    ' Same rule as the clipboard paste: locked target cells are skipped and not
                    ' counted.
                    If offsetRng.Locked = False Then
                        offsetRng.Value = thisRng.Value
                        xCopyCount = xCopyCount + 1
                    Else
                    End If
                Next j
            Next i

            If xCopyCount = 0 Then
                MessageDialogs.ShowMessage(cq颢15, vbOKOnly, cq颢17)
            Else
                MessageDialogs.ShowMessage(cq颢02 & CStr(xCopyCount), vbOKOnly, cq颢17)
            End If

            If BackupManager.Enabled Then BackupManager.RegisterUndo(cq粘贴完成)
            ' Calculation stays suspended from before the loop until here; nothing between the two
            ' calls exits early.
            ExcelCalcSuspender.Resume()
        End Sub

#End Region

#Region "相反数"
        ''' <summary>
        ''' Negates every non-zero numeric cell in the selection while keeping formulas as formulas.
        ''' Values and formula texts are read into parallel arrays. The value decides whether a cell
        ''' is numeric, and the formula text decides how to negate it. Only the formula array is
        ''' written back, so text, blank and zero cells are rewritten with their own unchanged
        ''' formula text.
        ''' </summary>
        Public Sub NegateSelectedValues()
            On Error Resume Next

            Dim thisRng As Range
            Dim rowCount As Long, colCount As Long
            '---
            thisRng = ExcelHelper.GetSelectionValid
            If thisRng Is Nothing Then
                MessageDialogs.ShowMessage(cq颢16, vbInformation, cq颢17)
                Exit Sub
            End If

            Dim cellValues As Object(,)
            Dim cellFormulas As Object(,)
            Dim tmpFormula As String
            Dim i&, j&
            Dim cellValue As String, eq As Double

            cellValues = Nothing
            cellFormulas = Nothing

            ExcelHelper.ReadRange(thisRng, cellValues)
            ExcelHelper.ReadRangeFormula(thisRng, cellFormulas)

            rowCount = thisRng.Rows.Count
            colCount = thisRng.Columns.Count

            For i = 1 To rowCount
                For j = 1 To colCount

                    cellValue = cellValues(i, j)
                    tmpFormula = cellFormulas(i, j)
                    ' A Nothing entry in either array skips the cell.
                    If IsNothing(cellValue) Or IsNothing(tmpFormula) Then GoTo NextCell
                    If IsNumeric(cellValue) And cellValue.Length > 0 Then

                        eq = Convert.ToDouble(cellValue)
                        ' Zero is skipped since negating it changes nothing.
                        If eq = 0 Then GoTo NextCell

                        '添加公式
                        If tmpFormula.Length > 0 And tmpFormula.Substring(0, 1) = cq快0_等于 Then
                            ' A one-character formula is written back unchanged through setfml.
                            If tmpFormula.Length < 2 Then GoTo setfml
                            If tmpFormula.Substring(1, 1) = cq视1_减号 Then
                                If tmpFormula.Length < 3 Then GoTo setfml
                                ' When the second character is cq视1_减号, the third is cq吏0_括号, and
                                ' TextAdv.ParenClosesAtEnd(tmpFormula, 2) is True, the first three
                                ' characters and the last one are dropped and cq快0_等于 is put back
                                ' in front. For a 10-character formula, Substring(3, 6) keeps
                                ' indexes 3 to 8.
                                If tmpFormula.Substring(2, 1) = cq吏0_括号 AndAlso TextAdv.ParenClosesAtEnd(tmpFormula, 2) Then
                                    tmpFormula = cq快0_等于 + tmpFormula.Substring(3, tmpFormula.Length - 3 - 1)
                                Else
                                    ' Otherwise the text after the first character is wrapped
                                    ' between cq洁0_中括号0 and cq洁1_中括号1.
                                    tmpFormula = cq洁0_中括号0 + tmpFormula.Substring(1) + cq洁1_中括号1
                                End If
                            Else
                                ' Formulas whose second character is not cq视1_减号 get the same
                                ' wrapping.
                                tmpFormula = cq洁0_中括号0 + tmpFormula.Substring(1) + cq洁1_中括号1
                            End If
setfml:
                            cellFormulas(i, j) = tmpFormula
                        Else '常量 
                            ' Constants are replaced by the negated Double, so 12.5 becomes -12.5.
                            cellFormulas(i, j) = -eq
                        End If
                    End If
NextCell:
                Next j
            Next i

            ' Backup precedes the single bulk write, so undo restores the whole selection.
            If BackupManager.Enabled Then BackupManager.BackupRangeValue(thisRng)
            ExcelHelper.WriteRangeFormula(thisRng, cellFormulas, rowCount, colCount)
            If BackupManager.Enabled Then BackupManager.RegisterUndo(cq相反数完成)

        End Sub

#End Region

#Region "空操作"
        Public Sub DoNothing()
            On Error Resume Next

        End Sub
#End Region

#Region "按名称复制工作表"

        ''' <summary>
        ''' Shows the object FinAuditInstance returns for "Opposite_Form" modelessly. There is no
        ''' error handler here, so a failure to create or show it reaches the caller.
        ''' </summary>
        Public Sub ShowOppositeForm()

            Dim myFrm As Object = FinAuditInstance("Opposite_Form")
            myFrm.Show()

        End Sub
#End Region

#Region "批量取消隐藏行/列"

        ''' <summary>
        ''' Reads the part of the selection that lies inside the used range through RangeOp and
        ''' writes it straight back with Write(False), making no edits to the arrays in between. The
        ''' write is wrapped in a backup and an undo entry labelled cq279_取消行隐藏完成.
        ''' </summary>
        Public Sub WriteIntersectionRange()
            On Error Resume Next

            Dim thisRng As Range
            Dim thisRngOp As RangeOp

            '---
            thisRng = AddInState._excelApp.Selection
            With thisRng.Worksheet
                ' Limiting the range to UsedRange keeps whole-row or whole-column selections
                ' small. Intersect returns Nothing when the two ranges do not overlap, and the
                ' next check reports that case.
                thisRng = AddInState._excelApp.Intersect(.UsedRange, thisRng)
            End With

            If thisRng Is Nothing Then
                MessageDialogs.ShowMessage(cq7_选择区域不能为空, vbOKOnly, cq颢17)
                Exit Sub
            End If

            thisRngOp = New RangeOp(thisRng)
            thisRngOp.Read()
            ' Unlike the paste commands, backup and undo here are called without checking
            ' BackupManager.Enabled.
            BackupManager.BackupRangeValue(thisRng)

            thisRngOp.Write(False)
            BackupManager.RegisterUndo(cq279_取消行隐藏完成)

            AddInState._excelApp.DisplayAlerts = True

        End Sub

#End Region


#Region "批量包括文本"
        ''' <summary>
        ''' Empties every cell whose value is numerically zero, whether the zero is a constant or a
        ''' formula result. The test reads RangeOp.data (values), but clearing sets RangeOp.Formulas
        ''' to Nothing, followed by Write(True), the flag this module uses after editing Formulas.
        ''' </summary>
        Public Sub ClearZeroFormulas()
            On Error Resume Next

            Dim thisRng As Range
            '---

            thisRng = ExcelHelper.GetSelectionValid
            If thisRng Is Nothing Then
                MessageDialogs.ShowMessage(cq颢16, vbInformation, cq颢17)
                Exit Sub
            End If

            Dim thisOpRng As RangeOp
            '读取
            thisOpRng = New RangeOp(thisRng)
            thisOpRng.Read()

            Dim cellValue$
            Dim eq As Double
            Dim i&, j&

            For i = 1 To thisOpRng.rows
                For j = 1 To thisOpRng.cols
                    cellValue = thisOpRng.data(i, j)
                    If IsNothing(cellValue) Then GoTo NextCell
                    ' IsNumeric plus a non-empty check keeps blank text out; 0, 0.00 and a formula
                    ' showing 0 all pass and convert to 0.
                    If IsNumeric(cellValue) And cellValue.Length > 0 Then
                        eq = Convert.ToDouble(cellValue)
                        If eq = 0 Then
                            thisOpRng.Formulas(i, j) = Nothing
                        End If
                    End If
NextCell:
                Next j
            Next i

            BackupManager.BackupRangeValue(thisRng)
            thisOpRng.Write(True)

            BackupManager.RegisterUndo(cq280_包括文本完成)
        End Sub
#End Region

#Region "将引号内的文本替换为字符"

        ''' <summary>
        ''' Returns every match of pattern p in R joined in order of appearance, so matches "ab" and
        ''' "cd" give "abcd". With no match the result is the empty string, and a Nothing input
        ''' returns Nothing. The Regex is rebuilt on each call, which means once per cell when
        ''' called from BcExtractQuoteChar.
        ''' </summary>
        Private Function ExtractQuoteChar(ByVal R As String, ByVal p As String) As String
            On Error Resume Next

            Dim myMatch As Match
            Dim Matches As MatchCollection
            Dim myRegexObj As Regex
            Dim allChars As String
            '--

            allChars = ""
            If IsNothing(R) = True Then
                ExtractQuoteChar = Nothing
                Exit Function
            End If
            myRegexObj = New Regex(p)
            Matches = myRegexObj.Matches(R)

            For Each myMatch In Matches
                allChars = allChars & myMatch.Value
            Next myMatch

            ExtractQuoteChar = allChars

        End Function

        ''' <summary>
        ''' Replaces each non-empty cell of thisRng with the text ExtractQuoteChar extracts using
        ''' regexPattern, writes the array back, and registers undo under the caption Status. Cells
        ''' with no match become empty strings, so text outside the matches is discarded.
        ''' </summary>
        Private Sub BcExtractQuoteChar(ByVal thisRng As Range, ByVal regexPattern As String, ByVal Status As String)
            On Error Resume Next

            Dim thisRngOp As RangeOp
            '---
            thisRngOp = New RangeOp(thisRng)
            thisRngOp.Read()
            Dim cellValue$

            For i As Long = 1 To thisRngOp.rows
                For j As Long = 1 To thisRngOp.cols
                    cellValue = thisRngOp.data(i, j)
                    If IsNothing(cellValue) = True Then Continue For


                    thisRngOp.data(i, j) = ExtractQuoteChar(cellValue, regexPattern)

                Next j
            Next i

            BackupManager.BackupRangeValue(thisRng)
            thisRngOp.Write(False)

            BackupManager.RegisterUndo(Status)
        End Sub


        ''' <summary>
        ''' Runs the extraction with pattern cq洁2_中文引号. ApplyRegexPassTwo to ApplyRegexPassFive
        ''' follow the same flow and differ only in the pattern constant and the undo caption.
        ''' </summary>
        Public Sub ApplyRegexPassOne()

            On Error Resume Next

            Dim thisRng As Range
            '找出引号内的所有字符，去除引号和非引号的部分
            '---
            thisRng = ExcelHelper.GetSelectionValid
            If thisRng Is Nothing Then
                MessageDialogs.ShowMessage(cq颢16, vbInformation, cq颢17)
                Exit Sub
            End If

            Dim P As String = cq洁2_中文引号
            BcExtractQuoteChar(thisRng, P, cq308_提取引号内文本完成)

        End Sub

        ''' <summary>
        ''' Same flow as ApplyRegexPassOne, with pattern cq洁3_中括号正则.
        ''' </summary>
        Public Sub ApplyRegexPassTwo()

            On Error Resume Next

            Dim thisRng As Range
            '---
            thisRng = ExcelHelper.GetSelectionValid
            If thisRng Is Nothing Then
                MessageDialogs.ShowMessage(cq颢16, vbInformation, cq颢17)
                Exit Sub
            End If

            Dim P As String = cq洁3_中括号正则
            BcExtractQuoteChar(thisRng, P, cq309_提取中括号内文本完成)
        End Sub

        ''' <summary>
        ''' Same flow, with pattern cq吏2_小括号正则.
        ''' </summary>
        Public Sub ApplyRegexPassThree()

            On Error Resume Next

            Dim thisRng As Range

            '---
            thisRng = ExcelHelper.GetSelectionValid
            If thisRng Is Nothing Then
                MessageDialogs.ShowMessage(cq颢16, vbInformation, cq颢17)
                Exit Sub
            End If

            Dim P As String = cq吏2_小括号正则
            BcExtractQuoteChar(thisRng, P, cq310_提取小括号内文本完成)

        End Sub

        ''' <summary>
        ''' Same flow, with pattern cq槐2_尖括号正则.
        ''' </summary>
        Public Sub ApplyRegexPassFour()

            On Error Resume Next

            Dim thisRng As Range

            '---
            thisRng = ExcelHelper.GetSelectionValid
            If thisRng Is Nothing Then
                MessageDialogs.ShowMessage(cq颢16, vbInformation, cq颢17)
                Exit Sub
            End If

            Dim P As String = cq槐2_尖括号正则
            BcExtractQuoteChar(thisRng, P, cq311_提取尖括号内文本完成)
        End Sub

        ''' <summary>
        ''' Same flow, with pattern cq括2_大括号正则.
        ''' </summary>
        Public Sub ApplyRegexPassFive()

            On Error Resume Next

            Dim thisRng As Range

            '---
            thisRng = ExcelHelper.GetSelectionValid
            If thisRng Is Nothing Then
                MessageDialogs.ShowMessage(cq颢16, vbInformation, cq颢17)
                Exit Sub
            End If

            Dim P As String = cq括2_大括号正则
            BcExtractQuoteChar(thisRng, P, cq312_提取大括号内文本完成)
        End Sub

#End Region

#Region "批量四舍五入"
        ''' <summary>
        ''' Rounds numeric values in the selection to a user-chosen number of decimals, then sets a
        ''' matching number format on the whole selection. Each rounded entry in RangeOp.data is
        ''' replaced by the result of WorksheetFunction.Round before Write(False).
        ''' </summary>
        Public Sub RoundRangeValues()

            On Error Resume Next

            Dim thisRng As Range
            '====

            thisRng = ExcelHelper.GetSelectionValid
            If thisRng Is Nothing Then
                MessageDialogs.ShowMessage(cq颢16, vbInformation, cq颢17)
                Exit Sub
            End If

            Dim decimals As Integer
            Dim roundFormat$
            Dim inputValue As Object
            ' Type 1 accepts numbers only, with 2 as the default. Cancel returns False, which the
            ' Boolean test catches.
            inputValue = AddInState._excelApp.InputBox(cq颢23, cq颢24, 2, , , , , 1)
            If inputValue Is Nothing OrElse TypeOf inputValue Is Boolean Then Exit Sub

            ' Negative entries are made positive, so -3 means 3 decimals. A fractional entry goes
            ' through Convert.ToInt32, which rounds half to even, so 2.5 gives 2.
            decimals = Math.Abs(Convert.ToInt32(inputValue))

            ' The format is ROUND0, then for decimals > 0 ROUND1 followed by one ROUND0 per
            ' decimal. For 3 decimals that is ROUND0, ROUND1, ROUND0, ROUND0, ROUND0; for 0 it is
            ' just ROUND0.
            roundFormat = NumberFormatParts.ROUND0
            If decimals > 0 Then
                roundFormat = roundFormat + NumberFormatParts.ROUND1
                For i As Integer = 1 To decimals
                    roundFormat = roundFormat + NumberFormatParts.ROUND0
                Next
            End If

            Dim thisRngOp As RangeOp
            thisRngOp = New RangeOp(thisRng)
            thisRngOp.Read()

            Dim cellValue$
            For i As Long = 1 To thisRngOp.rows
                For j As Long = 1 To thisRngOp.cols
                    cellValue = thisRngOp.data(i, j)
                    If IsNothing(cellValue) Then Continue For
                    If IsNumeric(cellValue) And Not cellValue.ToString.Trim = "" Then
                        ' Round receives the cell text, and Excel converts it to a number; the
                        ' rounded result replaces the array entry.
                        thisRngOp.data(i, j) = AddInState._excelApp.WorksheetFunction.Round(cellValue, decimals)
                    End If
                Next j
            Next i

            BackupManager.BackupRangeValue(thisRng)
            thisRngOp.Write(False)
            ' The format goes on the whole selection, non-numeric cells included.
            thisRng.NumberFormat = roundFormat


            BackupManager.RegisterUndo(cq颢24)
        End Sub

#End Region

#Region "批量改变小数点位数"

        ''' <summary>
        ''' Wraps each numeric cell in a rounding formula instead of changing its value. The new
        ''' text is cq舍0_四舍五入 + body + cq颢25 + decimals + cq洁1_中括号1, where the body is the existing
        ''' formula minus its first character or, for a constant, the value itself. Running it again
        ''' wraps a wrapped formula once more; UnwrapFormulaText removes one layer per run.
        ''' </summary>
        Public Sub ScaleRangeValues()
            On Error Resume Next

            Dim thisRng As Range
            Dim decimals As Integer
            Dim cellFormula As String
            Dim cellValue As Object

            thisRng = ExcelHelper.GetSelectionValid
            If thisRng Is Nothing Then
                MessageDialogs.ShowMessage(cq颢16, vbInformation, cq颢17)
                Exit Sub
            End If

            Dim inputValue As Object
            inputValue = AddInState._excelApp.InputBox(cq颢23, cq颢12, 2, , , , , 1)

            If inputValue Is Nothing OrElse TypeOf inputValue Is Boolean Then
                Exit Sub
            End If

            decimals = Math.Abs(Convert.ToInt32(inputValue))

            Dim thisRngOp As RangeOp
            thisRngOp = New RangeOp(thisRng)
            thisRngOp.Read()

            For i As Long = 1 To thisRngOp.rows
                For j As Long = 1 To thisRngOp.cols

                    cellValue = thisRngOp.data(i, j)
                    cellFormula = thisRngOp.Formulas(i, j)
                    If IsNothing(cellValue) = False Then

                        If IsNumeric(cellValue) And cellValue.ToString.Trim <> "" Then
                            If RangeOp.isFormula(cellFormula) = True Then
                                ' For 2 decimals and a formula whose text after the first
                                ' character is X, the result is cq舍0_四舍五入 & X & cq颢25 & 2 &
                                ' cq洁1_中括号1.
                                thisRngOp.Formulas(i, j) = cq舍0_四舍五入 + cellFormula.Substring(1) + cq颢25 + CStr(decimals) + cq洁1_中括号1
                            Else
                                ' Constants enter as their value text, so the shown number becomes
                                ' the argument of the new formula.
                                thisRngOp.Formulas(i, j) = cq舍0_四舍五入 & cellValue & cq颢25 & decimals & cq洁1_中括号1
                            End If
                        End If

                    End If
                Next j
            Next i


            BackupManager.BackupRangeValue(thisRng)
            thisRngOp.Write(True)
            BackupManager.RegisterUndo(cq颢12)

            ' Resume Next has suppressed any failure above; the last error's number and
            ' description go to the status bar rather than a dialog.
            If Err.Number <> 0 Then
                AddInState._excelApp.StatusBar = cq829_参数出现错误 & Err.Number & cq颢25 & Err.Description
            End If
        End Sub

#End Region

#Region "批量去除公式"

        ''' <summary>
        ''' Removes one layer of the wrapping ScaleRangeValues adds. A formula qualifies when its
        ''' first seven characters, lowercased, equal cq舍0_四舍五入 and its last character equals
        ''' cq洁1_中括号1. It is cut back to the text between those seven characters and its last cq颢25.
        ''' </summary>
        Public Sub UnwrapFormulaText()
            On Error Resume Next

            Dim thisRng As Range
            Dim pos As Long
            '---

            thisRng = ExcelHelper.GetSelectionValid
            If thisRng Is Nothing Then
                MessageDialogs.ShowMessage(cq颢16, vbInformation, cq颢17)
                Exit Sub
            End If

            Dim thisRngOp As RangeOp
            thisRngOp = New RangeOp(thisRng)
            thisRngOp.Read()

            Dim cFormula As String
            Dim cellValue As Object
            Dim tmpFormula$

            For i As Long = 1 To thisRngOp.rows
                For j As Long = 1 To thisRngOp.cols
                    cellValue = thisRngOp.data(i, j)
                    cFormula = thisRngOp.Formulas(i, j)
                    If RangeOp.isFormula(cFormula) = True Then
                        tmpFormula = cFormula
                        ' Comparing a seven-character slice with cq舍0_四舍五入 can succeed only if
                        ' that constant is seven lowercase characters long; Substring(7, …) below
                        ' depends on the same length.
                        If tmpFormula.Substring(0, 7).ToLower = cq舍0_四舍五入 _
                        And tmpFormula.Last() = cq洁1_中括号1 Then '是四舍五入
                            ' LastIndexOf takes the final cq颢25, so separators inside the inner
                            ' formula stay in the body. With the separator at index 20,
                            ' Substring(7, 13) keeps characters 7 to 19.
                            pos = tmpFormula.LastIndexOf(cq颢25)
                            If pos >= 0 Then
                                tmpFormula = tmpFormula.Substring(7, pos - 7)
                                If tmpFormula.Length > 0 Then
                                    ' A numeric body goes back as a constant; any other body
                                    ' regains cq快0_等于 so it stays a formula.
                                    If IsNumeric(tmpFormula) = False Then
                                        tmpFormula = cq快0_等于 + tmpFormula
                                    End If
                                End If
                                thisRngOp.Formulas(i, j) = tmpFormula
                            End If
                        End If
                    End If
                Next j
            Next i

            BackupManager.BackupRangeValue(thisRng)
            thisRngOp.Write(True)
            BackupManager.RegisterUndo(cq281_去除公式完成)

        End Sub

#End Region


#Region "批量调整列宽"

        ''' <summary>
        ''' Toggles ShrinkToFit on the used part of the selection. The range's current value decides
        ''' the new value for all its cells: True becomes False, and anything else becomes True.
        ''' </summary>
        Public Sub ToggleShrinkToFit()
            On Error Resume Next

            Dim thisRng As Range
            '====

            thisRng = AddInState._excelApp.Selection
            With thisRng.Worksheet
                thisRng = AddInState._excelApp.Intersect(.UsedRange, thisRng)
            End With
            If thisRng Is Nothing Then
                MessageDialogs.ShowMessage(cq7_选择区域不能为空, vbOKOnly, cq颢17)
                Exit Sub
            End If
            AddInState._excelApp.ScreenUpdating = False

            ' Only formatting changes here, so the format backup is taken rather than a value
            ' backup.
            BackupManager.BackupRangeFormat(thisRng)

            If thisRng.ShrinkToFit = True Then
                thisRng.ShrinkToFit = False
            Else
                thisRng.ShrinkToFit = True
            End If

            BackupManager.RegisterUndo(cq285_调整列宽完成)
            AddInState._excelApp.ScreenUpdating = True

        End Sub

#End Region
#Region "边框_顶部"
        ''' <summary>
        ''' Draws a thin continuous line along the top outer edge of the selection only; the other
        ''' edges and inner borders keep their settings.
        ''' </summary>
        Public Sub ApplyOuterBorder()
            On Error Resume Next

            Dim thisRng As Range

            thisRng = AddInState._excelApp.Selection
            If thisRng Is Nothing Then
                MessageDialogs.ShowMessage(cq7_选择区域不能为空, vbOKOnly, cq颢17)
                Exit Sub
            End If
            AddInState._excelApp.ScreenUpdating = False

            BackupManager.BackupRangeFormat(thisRng)
            With thisRng.Borders(XlBordersIndex.xlEdgeTop)
                .LineStyle = XlLineStyle.xlContinuous
                .ColorIndex = 0
                .TintAndShade = 0
                .Weight = XlBorderWeight.xlThin
            End With

            BackupManager.RegisterUndo(cq287_加外边框完成)
            AddInState._excelApp.ScreenUpdating = True


        End Sub
#End Region


#Region "边框_上下"

        ''' <summary>
        ''' Draws thin continuous lines on the top and bottom outer edges of the selection; left,
        ''' right and inner borders are left as they are.
        ''' </summary>
        Public Sub ApplyBoxBorders()
            On Error Resume Next

            Dim thisRng As Range
            '------

            thisRng = AddInState._excelApp.Selection
            If thisRng Is Nothing Then
                MessageDialogs.ShowMessage(cq7_选择区域不能为空, vbOKOnly, cq颢17)
                Exit Sub
            End If
            AddInState._excelApp.ScreenUpdating = False

            BackupManager.BackupRangeFormat(thisRng)
            With thisRng.Borders(XlBordersIndex.xlEdgeTop)
                .LineStyle = XlLineStyle.xlContinuous
                .ColorIndex = 0
                .TintAndShade = 0
                .Weight = XlBorderWeight.xlThin
            End With
            With thisRng.Borders(XlBordersIndex.xlEdgeBottom)
                .LineStyle = XlLineStyle.xlContinuous
                .ColorIndex = 0
                .TintAndShade = 0
                .Weight = XlBorderWeight.xlThin
            End With

            BackupManager.RegisterUndo(cq288_加内边框完成)
            AddInState._excelApp.ScreenUpdating = True


        End Sub

#End Region


#Region "边框_上下双线"

        ''' <summary>
        ''' Draws a thin continuous top edge and a thick double bottom edge on the selection, after
        ''' a format backup.
        ''' </summary>
        Public Sub ApplyDashedBoxBorders()
            On Error Resume Next

            Dim thisRng As Range
            '-----

            thisRng = AddInState._excelApp.Selection
            If thisRng Is Nothing Then
                MessageDialogs.ShowMessage(cq7_选择区域不能为空, vbOKOnly, cq颢17)
                Exit Sub
            End If
            AddInState._excelApp.ScreenUpdating = False

            BackupManager.BackupRangeFormat(thisRng)

            With thisRng.Borders(XlBordersIndex.xlEdgeTop)
                .LineStyle = XlLineStyle.xlContinuous
                .ColorIndex = 0
                .TintAndShade = 0
                .Weight = XlBorderWeight.xlThin
            End With
            With thisRng.Borders(XlBordersIndex.xlEdgeBottom)
                .LineStyle = XlLineStyle.xlDouble
                .ColorIndex = 0
                .TintAndShade = 0
                .Weight = XlBorderWeight.xlThick
            End With
            BackupManager.RegisterUndo(cq289_加交叉边框完成)
            AddInState._excelApp.ScreenUpdating = True


        End Sub

#End Region
#Region "工作表排序"

        ''' <summary>
        ''' Opens WsOrder_Form modally with ShowDialog, while the other form commands here use Show.
        ''' </summary>
        Public Sub ShowWorksheetOrderForm()
            On Error Resume Next

            Dim myform As New WsOrder_Form
            myform.ShowDialog()

        End Sub

#End Region

#Region "工作表排序_智能"

        ''' <summary>
        ''' Sorts the active workbook's sheets through the late-bound object FinAuditInstance
        ''' returns, calling ReadVisibleSheet, SortBySmart and DoSort in that order. A backup copy
        ''' is saved first, and calculation is suspended only around DoSort.
        ''' </summary>
        Public Sub SortWorksheetsBySmart()
            On Error Resume Next

            Dim thisWb As Workbook
            thisWb = AddInState._excelApp.ActiveWorkbook

            Dim mySorter As Object = FinAuditInstance("Audit.SortWorksheet", thisWb)

            mySorter.ReadVisibleSheet()
            mySorter.SortBySmart()
            Dim res As Boolean

            BackupManager.SaveBackupCopy(Nothing)
            ExcelCalcSuspender.Suspend()
            ' res starts as False and stays False if DoSort raises an error, because Resume Next
            ' skips the assignment; the user then sees cq2899_表A_排序未完成.
            res = mySorter.DoSort
            ExcelCalcSuspender.Resume()

            ' Undo is registered whether or not the sort succeeded.
            BackupManager.RegisterUndo(cq283_工作表排序完成)

            If res = True Then
                MessageDialogs.ShowMessage(cq2898_表A_排序完成, vbOKOnly, cq颢17)
            Else
                MessageDialogs.ShowMessage(cq2899_表A_排序未完成, vbOKOnly, cq颢17)
            End If


        End Sub
#End Region

#Region "创建索引"
        ''' <summary>
        ''' Writes one hyperlinked sheet name per visible worksheet down a column, starting at a
        ''' cell the user picks, then autofits that block. Each link targets its sheet through the
        ''' sub-address cq颢31 &amp; name &amp; cq颢35.
        ''' </summary>
        Public Sub ListVisibleSheetLinks()
            On Error Resume Next

            Dim myRng, thisRng As Range
            Dim isSheet As Worksheet
            Dim thiswb As Workbook
            Dim thisws As Worksheet
            '--

            myRng = AddInState._excelApp.InputBox(cq颢29, cq颢30, , , , , , 8)
            If myRng Is Nothing Then Exit Sub
            myRng = myRng.Cells(1, 1)
            thiswb = AddInState._excelApp.ActiveWorkbook
            thisws = AddInState._excelApp.ActiveSheet

            Dim thisRow As Integer = 0
            BackupManager.SaveBackupCopy(Nothing)

            For Each isSheet In thiswb.Worksheets
                ' Visible is an XlSheetVisibility; comparing it with True matches only
                ' xlSheetVisible, so hidden and very hidden sheets get no row.
                If isSheet.Visible = True Then
                    ' thisRow counts written rows only, so the list stays contiguous when sheets
                    ' are skipped.
                    thisRng = myRng.Offset(thisRow, 0)
                    thisRng.NumberFormat = NumberFormatParts.LINKFILL
                    thisRng.Value = isSheet.Name
                    thisws.Hyperlinks.Add(thisRng, "", cq颢31 & isSheet.Name & cq颢35, isSheet.Name)
                    thisRow = thisRow + 1
                End If
            Next isSheet

            thisws.Range(myRng, myRng.Offset(thisRow - 1, 0)).AutoFit()
            BackupManager.RegisterUndo(cq颢30)

        End Sub

#End Region

#Region "创建索引_按选定工作表"

        Public Sub ShowCellMapForm()
            Dim myform As Object = FinAuditInstance("CellMap_Form")
            myform.Show()
        End Sub

#End Region

#Region "批量取消隐藏工作表"

        ''' <summary>
        ''' Opens the sheet-unhide form only when a workbook is active.
        ''' </summary>
        Public Sub ShowSheetUnhideForm()
            On Error Resume Next

            Dim myForm As Object
            Dim thiswb As Workbook
            thiswb = AddInState._excelApp.ActiveWorkbook
            If thiswb Is Nothing Then Exit Sub
            myForm = FinAuditInstance("SheetUnHide_Form")

            myForm.Show()

        End Sub

#End Region

#Region "批量隐藏工作表"

        ''' <summary>
        ''' Hides the worksheet that holds the selection. Excel does not allow hiding the last
        ''' visible sheet, and that error is swallowed with no message.
        ''' </summary>
        Public Sub HideSelectedSheet()
            On Error Resume Next

            Dim thisRng As Range

            thisRng = AddInState._excelApp.Selection
            If thisRng Is Nothing Then Exit Sub
            thisRng.Worksheet.Visible = XlSheetVisibility.xlSheetHidden

        End Sub

#End Region


#Region "添加工作表列表_地址"

        ''' <summary>
        ''' Selects the same A1-style address on every worksheet of the active workbook by
        ''' activating each sheet in turn, then returns to the starting sheet. Sheets that cannot be
        ''' activated are passed over through Resume Next.
        ''' </summary>
        Public Sub SelectRangeOnAllSheets()
            On Error Resume Next

            Dim thisRng As Range
            thisRng = AddInState._excelApp.Selection
            If thisRng Is Nothing Then Exit Sub

            Dim thiswb As Workbook
            thiswb = AddInState._excelApp.ActiveWorkbook
            If thiswb Is Nothing Then Exit Sub

            Dim thisaddress As String
            ' The address is taken once from the starting selection and resolved again on each
            ' sheet with Range(address).
            thisaddress = thisRng.Address(, , XlReferenceStyle.xlA1)

            Dim myws As Worksheet
            AddInState._excelApp.ScreenUpdating = False

            For Each myws In thiswb.Worksheets
                myws.Activate()
                Dim tmpRng As Range
                tmpRng = myws.Range(thisaddress)
                tmpRng.Activate()
                tmpRng.Select()
                tmpRng = Nothing
            Next myws

            thisRng.Worksheet.Activate()
            AddInState._excelApp.ScreenUpdating = True

            AddInState._excelApp.StatusBar = cq颢36

        End Sub


#End Region

#Region "添加工作表列表"
        ''' <summary>
        ''' Builds an index table at a user-picked cell. Headers cq颢37 and cq颢39 go side by side in
        ''' the header color, then one hyperlinked name per visible sheet goes under the first
        ''' header, leaving the second column for the user to fill. The anchor is kept in
        ''' sheetIndexRng for ImportSheetsFromIndex.
        ''' </summary>
        Public Sub BuildSheetIndex()
            On Error Resume Next

            Dim myRng, thisRng As Range
            Dim isSheet As Worksheet
            Dim thiswb As Workbook
            Dim thisws As Worksheet
            '--

            myRng = AddInState._excelApp.InputBox(cq颢32, cq颢3n, , , , , , 8)
            If myRng Is Nothing Then Exit Sub
            myRng = myRng.Cells(1, 1)
            thiswb = AddInState._excelApp.ActiveWorkbook
            thisws = AddInState._excelApp.ActiveSheet


            ' This command passes the active workbook explicitly to SaveBackupCopy, before
            ' anything is written.
            BackupManager.SaveBackupCopy(thiswb)
            Dim thisline As Integer = 0
            myRng.Offset(thisline, 0).Value = cq颢37
            myRng.Offset(thisline, 1).Value = cq颢39
            myRng.Offset(thisline, 0).Interior.ColorIndex = AddInState.HeaderColorIndex
            myRng.Offset(thisline, 1).Interior.ColorIndex = AddInState.HeaderColorIndex
            ' Data rows start one below the headers. With 4 visible sheets, names land 1 to 4 rows
            ' below the anchor, and AutoFit covers the anchor plus those rows.
            thisline = thisline + 1

            For Each isSheet In thiswb.Worksheets
                If isSheet.Visible = True Then

                    thisRng = myRng.Offset(thisline, 0)
                    thisRng.NumberFormat = NumberFormatParts.LINKFILL
                    thisRng.Value = isSheet.Name
                    thisws.Hyperlinks.Add(thisRng, "", cq颢31 & isSheet.Name & cq颢35, isSheet.Name)
                    thisline = thisline + 1
                End If
            Next isSheet

            thisws.Range(myRng, myRng.Offset(thisline - 1, 0)).AutoFit()
            sheetIndexRng = myRng
            BackupManager.RegisterUndo(cq46)

        End Sub

#End Region
#Region "按源设置超链接"
        ''' <summary>
        ''' Uses the index from BuildSheetIndex. For every row whose second column is filled, it
        ''' writes that text into one chosen address on the sheet named in the first column. The
        ''' address is the same on every sheet, so picking B2 puts each row's text into B2 of its
        ''' own sheet.
        ''' </summary>
        Public Sub ImportSheetsFromIndex()
            On Error Resume Next

            If sheetIndexRng Is Nothing Then
                MessageDialogs.ShowMessage(cq颢40, vbOKOnly, cq颢17)
                Exit Sub
            End If

            Dim linkRng, firstRng, colRng As Range
            Dim preCount As Integer
            Dim thiswb As Workbook
            Dim thisws As Worksheet

            Dim cols As Object
            Dim col As Integer
            Dim col1 As String
            Dim col2 As String
            Dim isSheet As Worksheet
            Dim colWs As Worksheet
            '-----
            firstRng = sheetIndexRng.Cells(1, 1)

            ' Both header cells must still hold cq颢37 and cq颢39; otherwise the saved anchor is not
            ' accepted as an index.
            If firstRng.Value <> cq颢37 Or firstRng.Offset(0, 1).Value <> cq颢39 Then
                MessageDialogs.ShowMessage(cq颢40_表头不符, vbOKOnly, cq颢17)
                Exit Sub
            End If

            ' Workbook and sheet come from the stored range, not from whatever is active now.
            thiswb = sheetIndexRng.Worksheet.Parent
            thisws = sheetIndexRng.Worksheet

            '计算优先取值数
            preCount = 0
            ' The visible-sheet count sizes the read block because BuildSheetIndex wrote one row
            ' per visible sheet. With 5 visible sheets, the block is the 5x2 area starting one row
            ' below the anchor. If visibility changed since the index was built, the block no
            ' longer matches the written rows.
            For Each isSheet In thiswb.Worksheets
                If isSheet.Visible = True Then
                    preCount = preCount + 1
                End If
            Next
            '读取数组
            colRng = thisws.Range(firstRng.Offset(1, 0), firstRng.Offset(preCount, 1))
            ' Value of a multi-cell range is a 1-based two-dimensional array, indexed as cols(row,
            ' column).
            cols = colRng.Value

            linkRng = AddInState._excelApp.InputBox(cq颢26, cq颢27, , , , , , 8)
            If linkRng Is Nothing Then Exit Sub
            linkRng = linkRng.Cells(1, 1)

            Dim linkAddress As String
            linkAddress = linkRng.Address(, , XlReferenceStyle.xlA1)

            BackupManager.SaveBackupCopy(thiswb)
            Dim writeCount As Integer
            writeCount = 0
            For col = 1 To UBound(cols)
                col1 = cols(col, 1)
                col2 = cols(col, 2)
                ' Rows with an empty second column are skipped and not counted.
                If col2 Is Nothing Then Continue For
                If col2 = "" Then Continue For

                ' The reset matters. When Worksheets(col1) fails, Resume Next skips the
                ' assignment, and without this line colWs would still hold the previous row's
                ' sheet.
                colWs = Nothing
                colWs = thiswb.Worksheets(col1)
                If colWs Is Nothing Then Continue For
                colWs.Range(linkAddress).Value = col2
                writeCount = writeCount + 1

            Next
            BackupManager.RegisterUndo(cq48)
            MessageDialogs.ShowMessage(cq颢41 & CStr(writeCount) & cq颢42 & linkAddress & cq颢43, vbOKOnly, cq颢17)

        End Sub


#End Region

#Region "批量设置冲突检查项"
        ''' <summary>
        ''' Shows the WsComp_Form instance; errors in creating or showing it are swallowed.
        ''' </summary>
        Public Sub ShowWsCompForm()
            On Error Resume Next

            Dim myform As Object = FinAuditInstance("WsComp_Form")
            myform.Show()
        End Sub

#End Region
#Region "冲突检查"
        ''' <summary>
        ''' Searches every open workbook for a worksheet named cq颢44 and activates it only when
        ''' exactly one exists. Two or more give cq颢45, and none gives cq颢46.
        ''' </summary>
        Public Sub ActivateNamedSheet()
            On Error Resume Next

            Dim thisName As String '当前的工作表的名称
            Dim isWb As Workbook
            Dim isWs As Worksheet
            Dim isWs1 As Worksheet
            Dim wsCount As Integer
            Dim isClear As Boolean

            '-----
            thisName = cq颢44

            isWs1 = Nothing
            isClear = False

            wsCount = 0

            For Each isWb In AddInState._excelApp.Workbooks
                For Each isWs In isWb.Worksheets
                    If isWs.Name = thisName Then
                        ' isWs1 ends as the last match, and it is used only when the count is
                        ' exactly 1.
                        isWs1 = isWs
                        wsCount = wsCount + 1
                    End If
                Next isWs
            Next isWb

            '检查工作表的数量
            If wsCount > 1 Then
                MessageDialogs.ShowMessage(cq颢45, vbOKOnly, cq颢17)
                Exit Sub
            End If

            If isWs1 Is Nothing Then
                MessageDialogs.ShowMessage(cq颢46, vbOKOnly, cq颢17)
            Else
                isWs1.Activate()
            End If
        End Sub

#End Region

#Region "差异对比_按选定工作表"

        Public Sub ShowDisparityForm()
            On Error Resume Next

            Dim myForm As Object
            myForm = FinAuditInstance("Disparity_Form")
            myForm.Show()
        End Sub

#End Region

#Region "差异设置选定工作表"

        ''' <summary>
        ''' Same search as ActivateNamedSheet, for the name cq颢38, with messages cq颢47 for
        ''' duplicates and cq颢48 for none.
        ''' </summary>
        Public Sub ActivateSheetByLabel()

            On Error Resume Next

            Dim thisName As String '当前的工作表的名称
            Dim isWb As Workbook
            Dim isWs As Worksheet
            Dim isWs1 As Worksheet
            Dim wsCount As Integer
            Dim isClear As Boolean
            '-----
            thisName = cq颢38

            isWs1 = Nothing
            isClear = False

            wsCount = 0

            For Each isWb In AddInState._excelApp.Workbooks
                For Each isWs In isWb.Worksheets
                    If isWs.Name = thisName Then
                        isWs1 = isWs
                        wsCount = wsCount + 1
                    End If
                Next isWs
            Next isWb

            '检查工作表的数量
            If wsCount > 1 Then
                MessageDialogs.ShowMessage(cq颢47, vbOKOnly, cq颢17)
                Exit Sub
            End If

            If isWs1 Is Nothing Then
                MessageDialogs.ShowMessage(cq颢48, vbOKOnly, cq颢17)
            Else
                isWs1.Activate()
            End If

        End Sub

#End Region


#Region "设置分析工作表"


        ''' <summary>
        ''' 设置分析工作表
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub CreateContentsSheet()
            ' Finds or creates a sheet named cq颢49 at the end of the active workbook. It fills the
            ' sheet with a title, two headers and one hyperlinked row per other worksheet; there
            ' is no visibility test, so hidden sheets are listed too. RenameSheetsFromTable checks
            ' these same title and header cells and reads names from the column under cq颢52 and
            ' new names from the next column.
            On Error Resume Next

            Dim thiswb As Workbook
            Dim thisws As Worksheet
            Dim isWs As Worksheet
            Dim analyzeSheet$
            Dim isRng As Range
            Dim linkRng As Range
            Dim linkCount As Integer
            '----
            thiswb = AddInState._excelApp.ActiveWorkbook
            ' The backup is taken before the sheet may be added or cleared.
            If BackupManager.Enabled Then BackupManager.SaveBackupCopy(Nothing)

            analyzeSheet = cq颢49 '分析工作表
            thisws = Nothing
            For Each isWs In AddInState._excelApp.ActiveWorkbook.Worksheets
                If isWs.Name = analyzeSheet Then
                    thisws = isWs
                    Exit For
                End If
            Next


            If thisws Is Nothing Then
                Dim tmpwb As Workbook = AddInState._excelApp.ActiveWorkbook
                ' Passing the last sheet as the After argument appends the new sheet at the end.
                thisws = tmpwb.Worksheets.Add(, tmpwb.Worksheets(tmpwb.Worksheets.Count))
                thisws.Name = analyzeSheet
                tmpwb = Nothing
            End If

            thisws.Activate()

            ' A blank sheet's UsedRange is one cell, so two or more cells mean existing content.
            ' The user must confirm before it is cleared; answering No leaves the sheet active but
            ' untouched.
            If thisws.UsedRange.Cells.Count >= 2 Then
                If MsgBox(cq颢50, vbYesNo, cq96) = vbNo Then Exit Sub
                thisws.UsedRange.Clear()
            End If

            isRng = thisws.Range(cq颢09)
            isRng.Value = cq颢51
            isRng.Font.Size = 16
            isRng.Font.Bold = True


            isRng = Nothing

            thisws.Range(cq颢52).Value = cq颢53
            thisws.Range(cq颢54).Value = cq颢55
            thisws.Range(cq颢56).Interior.ColorIndex = AddInState.HeaderColorIndex
            thisws.Range(cq颢56).EntireColumn.ColumnWidth = 25

            linkCount = 0
            For Each isWs In thiswb.Worksheets
                ' The contents sheet does not list itself.
                If isWs.Name = thisws.Name Then Continue For

                linkCount = linkCount + 1
                ' linkCount doubles as the row offset, so links fill consecutive rows under cq颢52.
                linkRng = thisws.Range(cq颢52).Offset(linkCount, 0)
                thisws.Hyperlinks.Add(linkRng, cq颢57 & isWs.Name & cq颢35, , isWs.Name)

                '工作表名
                linkRng.Value = isWs.Name


            Next

            If BackupManager.Enabled Then BackupManager.RegisterUndo(cq颢51)

        End Sub


        ''' <summary>
        ''' 按分析表重命名工作表
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub RenameSheetsFromTable()

            ' Renames worksheets from the table CreateContentsSheet lays out, where each row pairs
            ' a current sheet name with an optional new name in the next column. All rows are read
            ' and checked before any rename. Renaming then runs under On Error GoTo, so the first
            ' failure stops the loop and is reported.
            On Error Resume Next


            Dim thiswb As Workbook
            Dim thisws As Worksheet

            Dim a1Rng, readRng As Range
            Dim preArr, arr As Dictionary(Of String, String)

            Dim row As Integer
            Dim iStart As Integer

            Dim keyrng, valuerng As Range

            Dim readKey$, readValue$

            Dim isWs As Worksheet
            Dim eq As KeyValuePair(Of String, String)

            '-----
            thiswb = AddInState._excelApp.ActiveWorkbook
            thisws = AddInState._excelApp.ActiveSheet

            '验证是否工作表名称,分析工作表
            With thisws
                ' The active sheet must carry the same title and headers that CreateContentsSheet
                ' writes.
                If (.Range(cq颢09).Value.ToString <> cq颢51) Or (.Range(cq颢52).Value.ToString <> cq颢53 Or .Range(cq颢54).Value.ToString <> cq颢55) Then
                    MessageDialogs.ShowMessage(cq颢58, vbOKOnly, cq颢17)
                    Exit Sub
                End If
            End With

            If BackupManager.Enabled Then BackupManager.SaveBackupCopy(Nothing)
            preArr = New Dictionary(Of String, String)
            arr = New Dictionary(Of String, String)

            iStart = 0

            readRng = thisws.Range(cq颢52)

            ' Reading stops at the first row with an empty current name; the upper bound only caps
            ' the scan near the sheet's last row.
            For row = 1 To AddInState._excelApp.Rows.Count - 3 - 1
                keyrng = readRng.Offset(row, 0)
                valuerng = readRng.Offset(row, 1)

                readKey = keyrng.Value
                readValue = valuerng.Value

                If readKey Is Nothing Then Exit For
                If readKey = "" Then Exit For

                If readValue Is Nothing Then
                    readValue = ""
                End If

                ' preArr maps each new name to the address of its cell. A new name given twice
                ' colors both cells with Color_Conflict and stops before any sheet is renamed.
                If readValue <> "" Then
                    If preArr.ContainsKey(readValue) = True Then
                        thisws.Range(preArr(readValue)).Interior.Color = ComponentInitializer.Color_Conflict
                        valuerng.Interior.Color = ComponentInitializer.Color_Conflict
                        MessageDialogs.ShowMessage(cq颢59, vbOKOnly, cq颢17)
                        Exit Sub
                    Else
                        preArr.Add(readValue, valuerng.Address(, , XlReferenceStyle.xlA1))
                    End If
                End If


                ' arr maps current name to new name; if a current name repeats, the first row wins
                ' and later rows are ignored.
                If arr.ContainsKey(readKey) = False Then
                    arr.Add(readKey, readValue)
                Else
                End If
            Next row

            ' Counts differ when some rows lack a new name or a current name repeats. For example,
            ' three rows with new names on two of them give 3 against 2, and the user is asked
            ' whether to continue.
            If arr.Count <> preArr.Count Then
                If MessageDialogs.ShowMessage(cq颢60, vbYesNo, cq颢62) = vbNo Then
                    Exit Sub
                End If
            End If

            ' From here errors are no longer skipped. A rename Excel rejects, such as a name
            ' already in use, jumps to objerror, and later pairs are not processed.
            On Error GoTo objerror

            ' Clearing the status column removes markers left by a previous run.
            thisws.Range(cq颢63).EntireColumn.Clear()

            For Each eq In arr
                For Each isWs In thiswb.Worksheets
                    ' Each pair scans all sheets for an exact name match, and a current name with
                    ' no matching sheet is skipped silently.
                    If isWs.Name = eq.Key Then
                        If eq.Value <> "" Then
                            ' The cell right of the new-name cell gets cq颢64 before the rename and
                            ' cq颢65 after it. If the rename throws, cq颢64 remains and marks the
                            ' row where the run stopped.
                            a1Rng = (thisws.Range(preArr(eq.Value))).Offset(0, 1)
                            a1Rng.Value = cq颢64
                            isWs.Name = eq.Value
                            a1Rng.Value = cq颢65
                        Else
                            '不用写入了，工作表名称已经有了
                        End If
                    End If
                Next isWs
            Next eq
            If BackupManager.Enabled Then BackupManager.RegisterUndo(cq颢62)
            MessageDialogs.ShowMessage(cq彩1_请检查工作表顺序, vbOKOnly, cq颢17)
            Exit Sub
objerror:
            MessageDialogs.ShowMessage(cq菜1_取值异常 + Err.Description, vbOKOnly, cq颢17)
        End Sub


#End Region

#Region "提取文件名等信息"
        ''' <summary>
        ''' Starts cq颢34 with the path from AddInState.InstallFolder and cq颢66, followed by cq颢67,
        ''' as its argument string. OpenUserGuide does the same with cq颢83. Failures to start are
        ''' swallowed.
        ''' </summary>
        Public Sub OpenHelpDocument()

            On Error Resume Next

            Dim myfile As String = System.IO.Path.Combine(AddInState.InstallFolder, cq颢66)
            Process.Start(cq颢34, myfile + cq颢67)

        End Sub


        ''' <summary>
        ''' Lets the user pick several files and lists them on a sheet named cq颢70, created at the
        ''' end of the active workbook if missing. Folder, name without extension and extension go
        ''' in the first, second and fourth columns under cq颢52. The third column is left empty for
        ''' new names, which RenameFilesFromTable reads.
        ''' </summary>
        Public Sub ImportFileNamesToSheet()

            On Error Resume Next

            Dim files As String()
            Dim pickFile As OpenFileDialog
            pickFile = New OpenFileDialog
            pickFile.Title = cq颢68
            pickFile.Filter = cq颢69
            pickFile.Multiselect = True

            If pickFile.ShowDialog() <> DialogResult.OK Then
                Exit Sub '没有选择文件
            End If


            files = pickFile.FileNames
            If files Is Nothing Or files.Count() <= 0 Then Exit Sub

            Dim thiswb As Workbook
            Dim thisws As Worksheet
            Dim isWs As Worksheet
            Dim analyzeSheet$

            Dim i As Integer
            Dim file As String
            '====
            If BackupManager.Enabled Then BackupManager.SaveBackupCopy(Nothing)
            analyzeSheet = cq颢70 '分析工作表
            thisws = Nothing

            For Each isWs In AddInState._excelApp.ActiveWorkbook.Worksheets
                If isWs.Name = analyzeSheet Then
                    thisws = isWs
                    Exit For
                End If
            Next

            If thisws Is Nothing Then
                thiswb = AddInState._excelApp.ActiveWorkbook
                thisws = thiswb.Worksheets.Add(, thiswb.Worksheets(thiswb.Worksheets.Count))
                thisws.Name = analyzeSheet
                thiswb = Nothing
            End If

            thisws.Activate()

            ' Same rule as the contents sheet: existing content is cleared only after the user
            ' confirms.
            If thisws.UsedRange.Cells.Count >= 2 Then
                If MsgBox(cq颢71, vbYesNo, cq96) = vbNo Then Exit Sub
                thisws.UsedRange.Clear()
            End If

            Dim titleRng As Range
            titleRng = thisws.Range(cq颢09)
            titleRng.Value = cq颢70
            titleRng.Font.Size = 16
            titleRng.Font.Bold = True
            titleRng = Nothing


            thisws.Range(cq颢52).Value = cq颢72
            thisws.Range(cq颢54).Value = cq颢73
            thisws.Range(cq颢75).Value = cq颢74
            thisws.Range(cq颢77).Value = cq颢76

            thisws.Range(cq表头区域2).Interior.ColorIndex = AddInState.HeaderColorIndex

            thisws.Range(cq颢52).EntireColumn.ColumnWidth = 32

            thisws.Range(cq列宽区域2).EntireColumn.ColumnWidth = 22

            i = 0
            ' i is the row offset under cq颢52, so the first file lands one row below the headers.
            ' A picked file report.xlsx gives report in the name column and .xlsx, dot included,
            ' in the extension column.
            For Each file In files
                i = i + 1
                With thisws.Range(cq颢52)
                    .Offset(i, 0).Value = System.IO.Path.GetDirectoryName(file)
                    .Offset(i, 1).Value = System.IO.Path.GetFileNameWithoutExtension(file)
                    .Offset(i, 3).Value = System.IO.Path.GetExtension(file)
                End With
            Next

            If BackupManager.Enabled = True Then
                BackupManager.RegisterUndo(cq颢70)
            End If

        End Sub

#End Region

#Region "填充文件名"

        ''' <summary>
        ''' Renames files on disk from the table ImportFileNamesToSheet builds. For each row, the
        ''' old path is the folder combined with name plus extension, and the new name is the
        ''' third-column text plus the same extension. Renaming runs under On Error GoTo, so the
        ''' first failing rename stops the rest and is reported, with earlier renames left in place.
        ''' </summary>
        Public Sub RenameFilesFromTable()
            On Error Resume Next

            Dim thiswb As Workbook
            Dim thisws As Worksheet
            thiswb = AddInState._excelApp.ActiveWorkbook
            thisws = AddInState._excelApp.ActiveSheet

            '验证是否工作表名称
            With thisws
                ' The active sheet must carry the exact title and four headers that
                ' ImportFileNamesToSheet writes.
                If (.Range(cq颢09).Value.ToString <> cq颢70) Or (.Range(cq颢52).Value.ToString <> cq颢72 Or .Range(cq颢54).Value.ToString <> cq颢73 Or .Range(cq颢75).Value.ToString <> cq颢74 Or .Range(cq颢77).Value.ToString <> cq颢76) Then
                    MessageDialogs.ShowMessage(cq颢79, vbOKOnly, cq颢17)
                    Exit Sub
                End If
            End With

            If BackupManager.Enabled Then BackupManager.SaveBackupCopy(Nothing)

            Dim preArr, arrFiles As Dictionary(Of String, String)
            Dim key As String, row As Integer
            Dim namerange, keyrange As Range
            Dim aname$, akey$, aext$
            Dim oldFile, newFileName As String

            preArr = New Dictionary(Of String, String)
            arrFiles = New Dictionary(Of String, String)

            row = 0

            With thisws.Range(cq颢52)
                For row = 1 To AddInState._excelApp.Rows.Count - 3 - 1
                    namerange = .Offset(row, 1)

                    keyrange = .Offset(row, 2)

                    aname = namerange.Value
                    akey = keyrange.Value
                    key = .Offset(row, 0).Value '是存放目录
                    aext = .Offset(row, 3).Value

                    ' The folder column ends the table: the first empty folder stops reading.
                    If key Is Nothing Then Exit For
                    If key = "" Then Exit For

                    If aname Is Nothing Then aname = ""
                    If akey Is Nothing Then akey = ""
                    If aext Is Nothing Then aext = ""

                    If akey <> "" Then
                        ' preArr only counts distinct non-empty new names. A repeated new name is
                        ' counted once, which makes the totals differ and triggers the
                        ' confirmation below rather than a hard stop.
                        If preArr.ContainsKey(akey) Then
                        Else
                            preArr.Add(akey, keyrange.Address(, , XlReferenceStyle.xlA1))
                        End If
                    End If
                    ' Folder F, name report, extension .xlsx and new name final give the old path
                    ' F combined with report.xlsx and the new name final.xlsx; the extension
                    ' cannot be changed through the table.
                    oldFile = System.IO.Path.Combine(key, aname + aext)
                    If akey = "" Then
                        newFileName = ""
                    Else
                        newFileName = akey + aext
                    End If
                    ' A file listed twice keeps the new name from its first row.
                    If arrFiles.ContainsKey(oldFile) = False Then
                        arrFiles.Add(oldFile, newFileName)
                    End If

                Next row

            End With

            Dim doneCount As Integer
            Dim eq As KeyValuePair(Of String, String)

            If arrFiles.Count <> preArr.Count Then
                If MessageDialogs.ShowMessage(cq颢80, vbYesNo, cq颢81) = vbNo Then
                    Exit Sub
                End If
            End If
            On Error GoTo objerror

            doneCount = 0
            For Each eq In arrFiles
                If eq.Value <> "" Then
                    ' Files that no longer exist are skipped and are not counted in doneCount.
                    If System.IO.File.Exists(eq.Key) = True Then
                        ' RenameFile takes a bare file name, so the file stays in its folder.
                        ' Files whose name already matches are left alone but still counted in
                        ' doneCount.
                        If System.IO.Path.GetFileName(eq.Key) <> eq.Value Then
                            Microsoft.VisualBasic.FileIO.FileSystem.RenameFile(eq.Key, eq.Value)
                        End If
                        doneCount = doneCount + 1
                    End If
                Else
                End If
            Next eq

            If BackupManager.Enabled Then BackupManager.RegisterUndo(cq颢81)

            MessageDialogs.ShowMessage(cq颢82 + doneCount.ToString, vbOKOnly, cq颢17)

            Exit Sub
objerror:
            MessageDialogs.ShowMessage(cq菜1_取值异常 + Err.Description, vbOKOnly, cq颢17)

        End Sub

#End Region

#Region "保存路径和扩展名"

        Public Sub OpenUserGuide()

            On Error Resume Next

            Dim myfile As String = System.IO.Path.Combine(AddInState.InstallFolder, cq颢66)
            Process.Start(cq颢34, myfile + cq颢83)

        End Sub

#End Region

#Region "提取文件_提取文件"
        Public Sub ShowExtractFileForm()
            Dim myform As Object
            myform = FinAuditInstance("ExtractFile_Form")
            myform.Show()
        End Sub

#End Region

#Region "提取文件_提取工作表"
        Public Sub ShowExtractSheetForm()
            Dim myform As Object
            myform = FinAuditInstance("ExtractSheet_Form")
            myform.Show()
        End Sub

#End Region

#Region "提取文件_提取工作表区域"
        Public Sub ShowExtractRangeForm()
            Dim myform As Object
            myform = FinAuditInstance("ExtractRange_Form")
            myform.Show()
        End Sub

#End Region


#Region "设置跳转位置_按选定的工作表"


        ''' <summary>
        ''' Returns a short label for the saved sheet. Names longer than 8 characters are cut to 8
        ''' and followed by cq颢84, so a 12-character name keeps its first 8; with nothing saved it
        ''' returns cq颢85.
        ''' </summary>
        Public Function GetDisplaySheetName() As String
            On Error Resume Next
            If currentwsname.Length > 0 Then
                If currentwsname.Length > 8 Then
                    Return currentwsname.Substring(0, 8) + cq颢84
                Else
                    Return currentwsname
                End If
            Else
                Return cq颢85
            End If
        End Function

#End Region
#Region "设置跳转位置_按选定的工作表"
        ''' <summary>
        ''' 跳转到已保存的工作表
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub ActivateSavedSheet()
            ' Restores the location saved by CaptureActiveSheet by matching an open workbook's
            ' FullName and then the sheet name, activating the workbook first and then the sheet.
            ' If nothing matches, the user is told which workbook and sheet were missing, and the
            ' saved location is cleared so later calls report that nothing is saved.
            On Error Resume Next

            Dim thisWs As Worksheet
            Dim thisWb As Workbook

            If currentwsname.Length = 0 Or currentwbfullname.Length = 0 Then
                MessageDialogs.ShowMessage(cq颢86, vbOKOnly, cq颢17)
                Exit Sub
            End If


            For Each thisWb In AddInState._excelApp.Workbooks
                If thisWb.FullName = currentwbfullname Then
                    For Each thisWs In thisWb.Worksheets
                        If thisWs.Name = currentwsname Then
                            thisWb.Activate()
                            thisWs.Activate()
                            Exit Sub
                        End If
                    Next
                End If
            Next

            MessageDialogs.ShowMessage(cq颢87 + cq颢88 + currentwbfullname + cq颢89 + currentwsname, vbOKOnly, cq颢17)

            currentwsname = ""
            currentwbfullname = ""

        End Sub
#End Region

#Region "设置将要跳转位置_按活动工作表"


        ''' <summary>
        ''' 保存当前活动工作表的位置
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub CaptureActiveSheet()
            ' Records the active workbook's full path and active sheet name for
            ' ActivateSavedSheet. With no workbook open, the reads fail under Resume Next and the
            ' previously saved location is kept.
            On Error Resume Next

            '记录当前工作表
            currentwbfullname = AddInState._excelApp.ActiveWorkbook.FullName
            currentwsname = AddInState._excelApp.ActiveWorkbook.ActiveSheet.Name

        End Sub

#End Region


    End Module
End Namespace
