' Static predicates that inspect the running Excel or WPS application and a given Range before an
' operation runs: open workbooks, protected view, cell edit mode, workbook, sheet and cell
' protection, size and area limits, partial array or spill formulas, blank ranges, pivot tables,
' merged cells, grouped sheets, formulas, multiple rows, columns or areas, and list objects. The
' methods are independent of each other and share only the application object xlApp and the host
' flags isWPS and ExcelVersion. Most of them catch exceptions, log them and return False, so a
' failed COM call reads as "condition absent". HasFormulaCells and IsMultiSheets have no handler
' and let exceptions reach the caller.
Imports VelnoMex.Constant
Imports VelnoMex.Utils
Imports Microsoft.Office.Core
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Interop.Excel

Public Class CheckUtil

    '''' <summary>
    '''' 是否有工作表
    '''' </summary>
    '''' <returns></returns>
    Public Shared Function HasWorkBook() As Boolean
        ' Errors from the COM call are suppressed instead of being thrown to the caller.
        On Error Resume Next
        If (xlApp.Workbooks.Count <= 0) Then
            Return False
        End If
        Return True
    End Function

    '''' <summary>
    '''' 是否有效的受保护模式窗口
    '''' </summary>
    '''' <returns></returns>
    Public Shared Function IsActiveProtectedViewWindow() As Boolean
        Try
            PR("开始，低于Excel2013返回False")
            ' And evaluates both operands. ActiveProtectedViewWindow is queried only for WPS or
            ' for Excel versions above 12.
            If Not isWPS And ExcelVersion <= 12 Then
                Return False
            End If

            PR("ActiveProtectedViewWindow")
            ' A non-Nothing window means the active window is in protected view.
            If (xlApp.ActiveProtectedViewWindow IsNot Nothing) Then
                PR("存在ActiveProtectedViewWindow属性，仍返回True")
                Return True
            End If
            PR("不存在ActiveProtectedViewWindow属性，仍返回False")
        Catch COMEx As COMException
            Log.Err("IsActiveProtectedViewWindow异常, COM异常, ex:" & COMEx.ToString())
            Return False
        Catch ex As Exception
            Log.Err("IsActiveProtectedViewWindow异常, ex:" & ex.ToString())
            Return False
        End Try
        PR("ActiveProtectedViewWindow最后返回True")
        ' Reached only when no protected-view window was found, so the result is False despite the
        ' preceding log text.
        Return False
    End Function

    ''' <summary>
    ''' 是否单元格处于编辑状态
    ''' </summary>
    ''' <returns>True:编辑状态; False:非编辑状态</returns>
    Public Shared Function IsEditing() As Boolean
        Try
            Dim cmd As CommandBarControl = Nothing
            ' The built-in button control with ID 18 is used as a probe: Excel disables it while a
            ' cell is being edited. If the control is missing or enabled, the result is False.
            cmd = xlApp.CommandBars.FindControl(MsoControlType.msoControlButton, 18)
            If cmd IsNot Nothing Then
                Log.Debug("是否编辑状态 前置判断")
                If cmd.Enabled = False Then
                    ' 编辑状态返回True
                    Return True
                End If
            End If
        Catch ex As Exception
            PR("是否单元格处于编辑状态 异常:" & ex.ToString())
            Log.Err("是否单元格处于编辑状态 异常:" & ex.ToString())
            Return False
        End Try
        Return False
    End Function

    ''' <summary>
    ''' 工作簿是否保护
    ''' </summary>
    ''' <param name="wb">工作簿</param>
    ''' <returns>True:工作簿保护; False:工作簿未保护</returns>
    Public Shared Function IsBookProtected(ByVal wb As Workbook) As Boolean
        Dim res As Boolean = False
        Try
            ' Either protection type is enough. Protected structure with unprotected windows still
            ' returns True.
            res = wb.ProtectStructure OrElse wb.ProtectWindows
        Catch ex As Exception
            Log.Err("IsBookProtected异常, 异常信息:" & ex.Message)
        End Try
        Return res
    End Function

    ''' <summary>
    ''' 工作簿是否保护
    ''' </summary>
    ''' <param name="rng">工作表range</param>
    ''' <returns>True:工作簿保护; False:工作簿未保护</returns>
    Public Shared Function IsBookProtected(ByVal rng As Range) As Boolean
        Dim res As Boolean = False
        Try
            ' The workbook is reached through the sheet's Parent. If TryCast yields Nothing, the
            ' next line throws, and the handler leaves the result False.
            Dim wb As Workbook = TryCast(rng.Worksheet.Parent, Workbook)
            res = wb.ProtectStructure OrElse wb.ProtectWindows
        Catch ex As Exception
            Log.Err("IsBookProtected异常, 异常信息:" & ex.Message)
        End Try
        Return res
    End Function

    ''' <summary>
    ''' 工作表是否保护
    ''' </summary>
    ''' <param name="rng">工作表range</param>
    ''' <returns>True:工作表保护; False:工作表未保护</returns>
    Public Shared Function IsProtectSheet(ByVal rng As Range) As Boolean
        Dim res As Boolean = False
        Try
            ' Only content protection is tested. Protection of drawing objects or scenarios alone
            ' gives False.
            res = (rng.Worksheet IsNot Nothing AndAlso rng.Worksheet.ProtectContents)
        Catch ex As Exception
            Log.Err("IsProtectSheet异常, 异常信息:" & ex.Message)
        End Try
        Return res
    End Function

    ''' <summary>
    ''' 范围内是否有保护区域
    ''' </summary>
    ''' <param name="rng">待检测范围</param>
    ''' <returns>True:存在保护区域; False:不存在保护区域</returns>
    Public Shared Function IsProtectRange(ByVal rng As Range) As Boolean
        Dim res As Boolean = False
        Try
            ' Locked only blocks edits while content protection is on, so an unprotected sheet
            ' always gives False.
            If rng.Worksheet.ProtectContents Then
                Dim LockCellValue As Object = rng.Locked
                ' On a range that mixes locked and unlocked cells, Locked is not a Boolean, and
                ' such a range counts as False. Only a range whose cells are all locked returns
                ' True.
                res = CBool(LockCellValue IsNot Nothing AndAlso LockCellValue IsNot DBNull.Value AndAlso Convert.ToBoolean(LockCellValue))
            End If
        Catch ex As Exception
            Log.Err("IsProtectRange 异常:" & ex.Message)
        End Try
        Return res
    End Function

    Public Shared Function IsMoreOneHundredMillion(ByVal rng As Microsoft.Office.Interop.Excel.Range) As Boolean
        Dim res As Boolean = False
        Try
            ' CountLarge is used because Count can overflow Int32 on large ranges. The test is
            ' strict: exactly 100,000,000 cells gives False, while a whole sheet of 1,048,576 ×
            ' 16,384 cells (about 17.2 billion) gives True.
            res = (Convert.ToInt64(rng.CountLarge) > 100000000L)
        Catch ex As Exception
            Log.Err("IsMoreOneHundredMillion 异常:" & ex.Message)
        End Try
        Return res
    End Function

    ''' <summary>
    ''' 是否大于限制的区域数
    ''' </summary>
    ''' <param name="rng">待检测范围</param>
    ''' <returns>True:区域数大于限制区域数; False:区域数未超过限制区域数</returns>
    Public Shared Function IsMoreLimitAreaBlockCount(ByVal rng As Microsoft.Office.Interop.Excel.Range) As Boolean
        Try
            PR("拆分大批量区域开始 IsMoreLimitAreaBlockCount")
            ' SplitVisbleAndHidden must run before IsMoreThanLimitBlock is read, because the flag
            ' comes from that split. The value 7000 is passed as the constructor's second
            ' argument.
            Dim rngSplit As RangeSplit = New RangeSplit(rng, 7000)
            PR("拆分大批量区域中")
            rngSplit.SplitVisbleAndHidden()
            PR("拆分大批量区域完成")
            Return rngSplit.IsMoreThanLimitBlock
        Catch ex As Exception
            Log.Err("IsMoreLimitAreaBlockCount 异常:" & ex.Message)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' 选区中是否包含部分数组公式
    ''' </summary>
    ''' <param name="rng">待检测范围</param>
    ''' <returns></returns>
    Public Shared Function HasPartArrayFormula(ByVal rng As Range) As Boolean
        ' Delegates without a handler, so exceptions from the helper reach the caller.
        Return FormulaArrayHelper.HasPartArray(rng)
    End Function

    Public Shared Function HasPartSpillFormula(ByVal rng As Range) As Boolean
        ' Delegates without a handler, as HasPartArrayFormula does.
        Return SpillHelper.HasPartSpillFormula(rng)
    End Function

    Public Shared Function IsBlank(ByVal rng As Range) As Boolean
        Dim res As Boolean = False
        Try
            ' Nothing is treated as blank.
            If rng Is Nothing Then Return True
            ' CountA counts non-empty cells, including formulas that return an empty string, so
            ' such a cell makes the range non-blank. An exception leaves the result False.
            Dim cntVal As Double = xlApp.WorksheetFunction.CountA(rng)
            If cntVal <= 0 Then Return True
        Catch ex As Exception
            Log.Err(ex.Message & "IsBlank" & ex.StackTrace)
        End Try
        Return res
    End Function

    ''' <summary>
    ''' 是否存在透视表
    ''' </summary>
    ''' <param name="rng"></param>
    ''' <returns></returns>
    Public Shared Function HasPivotTable(ByVal rng As Range) As Boolean
        Dim hasPTSheet As Boolean = False
        Dim sht As Worksheet = Nothing
        Dim pvtTables As Microsoft.Office.Interop.Excel.PivotTables = Nothing
        Try
            sht = rng.Worksheet
            If sht Is Nothing Then Return hasPTSheet
            ' Passing Type.Missing returns the sheet's whole PivotTables collection rather than
            ' one table.
            pvtTables = TryCast(sht.PivotTables(Type.Missing), Microsoft.Office.Interop.Excel.PivotTables)
            If pvtTables Is Nothing Then Return hasPTSheet
            ' The collection is 1-based. An empty collection skips the loop and returns False.
            For idx As Integer = 1 To pvtTables.Count
                Dim pvtRange As Range = Nothing
                Dim pvtTable As PivotTable = Nothing
                Dim rstRange As Range = Nothing
                Try
                    pvtTable = pvtTables.Item(idx)
                    If pvtTable Is Nothing Then Continue For
                    ' TableRange2 covers the whole pivot table including page fields, so touching
                    ' a filter area also counts.
                    pvtRange = pvtTable.TableRange2
                    ' Intersect returns Nothing when the two ranges do not overlap.
                    rstRange = rng.Application.Intersect(pvtRange, rng)
                    If rstRange IsNot Nothing Then
                        ' Returning here still runs both Finally blocks, so every COM reference
                        ' taken so far is released.
                        Return True
                    End If
                Finally
                    If pvtTable IsNot Nothing Then
                        Marshal.ReleaseComObject(pvtTable)
                        pvtTable = Nothing
                    End If
                    If pvtRange IsNot Nothing Then
                        Marshal.ReleaseComObject(pvtRange)
                        pvtRange = Nothing
                    End If
                    If rstRange IsNot Nothing Then
                        Marshal.ReleaseComObject(rstRange)
                        rstRange = Nothing
                    End If
                End Try
            Next
        Catch ex As Exception
            ' Any failure is reported as "no pivot table", and nothing is logged.
            hasPTSheet = False
        Finally
            If sht IsNot Nothing Then
                Marshal.ReleaseComObject(sht)
                sht = Nothing
            End If
            If pvtTables IsNot Nothing Then
                Marshal.ReleaseComObject(pvtTables)
                pvtTables = Nothing
            End If
        End Try
        Return hasPTSheet
    End Function

    Public Shared Function HasMergeCells(ByVal rng As Range) As Boolean
        Try
            Dim val As Object = rng.MergeCells
            ' MergeCells is True when every cell is merged, False when none is, and a non-Boolean
            ' Null when the range is mixed. Both True and Null give True. For example, A1:B1
            ' merged plus an unmerged C1 yields Null and therefore True.
            Return Not (TypeOf val Is Boolean) OrElse (TypeOf val Is Boolean AndAlso CBool(val) = True)
        Catch ex As Exception
            Log.Err("HasMergeCells :" & ex.ToString)
            Return False
        End Try
    End Function

    Public Shared Function IsMultiSheets(ByVal rng As Range) As Boolean
        Dim selSheets As Window = Nothing
        Dim sheets As Microsoft.Office.Interop.Excel.Sheets = Nothing
        Dim wb As Workbook = Nothing

        Try
            ' Only the application's active window is inspected, not the window that shows rng.
            ' Two or more grouped sheets give True.
            selSheets = rng.Application.ActiveWindow
            If selSheets IsNot Nothing Then
                If (selSheets.SelectedSheets.Count > 1) Then
                    Return True
                End If
            End If
            Return False
        Finally
            If selSheets IsNot Nothing Then Marshal.ReleaseComObject(selSheets)
            selSheets = Nothing
            If sheets IsNot Nothing Then Marshal.ReleaseComObject(sheets)
            If wb IsNot Nothing Then
                Marshal.ReleaseComObject(wb)
            End If
            wb = Nothing
        End Try
    End Function

    ''' <summary>
    ''' 检查是否有公式
    ''' </summary>
    ''' <param name="range"></param>
    ''' <returns></returns>
    Public Shared Function HasFormulaCells(ByVal range As Range) As Boolean
        Dim hasFormula As Boolean = False
        ' A single cell is tested with HasFormula directly. A larger range's HasFormula is True
        ' when every cell holds a formula and Null when only some do.
        If range.CountLarge = 1 Then
            If range.HasFormula IsNot Nothing AndAlso CBool(range.HasFormula) Then
                hasFormula = True
            End If
        Else
            ' False.Equals is True only for an exact Boolean False. Both True and the Null of a
            ' mixed range give True. For example, A1 holding a formula and A2 holding a constant
            ' yields Null, so the result is True.
            hasFormula = Not False.Equals(range.HasFormula)
        End If
        Return hasFormula
    End Function

    Public Shared Function IsMoreOneRows(ByVal rng As Range) As Boolean
        Dim res As Boolean = False
        Try
            ' Rows are counted on the range returned by GetAroundRectRange rather than on rng
            ' itself. Rows.Count of a multi-area range reflects only its first area.
            Dim newRange As Range = RangeMergeHelper.GetAroundRectRange(rng)
            res = newRange.Rows.Count > 1
        Catch ex As Exception
            Log.Err("IsMoreOneRows :" & ex.Message)
        End Try
        Return res
    End Function


    Public Shared Function IsMoreOneCols(ByVal rng As Range) As Boolean
        Dim res As Boolean = False
        Try
            Dim newRange As Range = RangeMergeHelper.GetAroundRectRange(rng)
            ' Uses the same rectangle as IsMoreOneRows, so a selection spread over several columns
            ' in separate areas is still detected.
            res = newRange.Columns.Count > 1
        Catch ex As Exception
            Log.Err("IsMoreOneCols :" & ex.Message)
        End Try
        Return res
    End Function

    Public Shared Function IsMoreAreas(ByVal rng As Range) As Boolean
        Dim res As Boolean = False
        Try
            ' More than one area means a non-contiguous selection, such as A1:A3 plus C1:C3.
            res = rng.Areas.Count > 1
        Catch ex As Exception
            Log.Err("IsMoreAreas :" & ex.Message)
        End Try
        Return res
    End Function

    Public Shared Function HasDataTable(ByVal rng As Range) As Boolean
        Dim res As Boolean = False
        Try
            Dim xltabs As ListObjects = rng.Worksheet.ListObjects
            ' Each ListObject (Excel table) on the sheet is tested for overlap, and the first one
            ' that overlaps ends the loop with True. Errors leave the result False.
            For Each xltbl As ListObject In xltabs
                If rng.Application.Intersect(rng, xltbl.Range) IsNot Nothing Then
                    Return True
                End If
            Next
        Catch ex As Exception
            Log.Err("HasTable :" & ex.Message)
        End Try
        Return res
    End Function

End Class
