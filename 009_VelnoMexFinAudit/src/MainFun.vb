' Implements the button handlers of a spreadsheet helper that works on the Excel application
' object held in GLB.xlApp; each public Sub is one command acting on the current selection, sheet
' or workbook and reporting through MSGTT. Commands that change cell values, formats or files
' follow one order: check the target, call a Backup method on it before writing, write, then call
' Backup.Backup_DoOK with a label for the action. Several features run in two steps that share
' state: btn_WsCoded1 leaves its list in m_codedRange for btn_WsCoded2; btn_ws_listName and
' btn_file_listName build sheets with fixed header text that btn_ws_rename and btn_file_rename
' check before acting; and btn_fast_SetHome stores the workbook and sheet that btn_fast_Home and
' Fast_Home_RetLabel read. The text-cleanup commands share RangeData_ProcessText, which keeps only
' the regex matches in each cell. Most handlers use On Error Resume Next, so a failing Excel call
' is skipped and the next statement runs.
Imports System.Collections.Generic
Imports VelnoMex.Utils
Imports VelnoMex.Component
Imports VelnoMex.Constant
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports System.IO
Imports System.Text.RegularExpressions
Imports Microsoft.VisualBasic.FileIO


Module MainFun
    ''' <summary>
    ''' Interior colour index for the header cells of the lists built by btn_WsCoded1,
    ''' btn_ws_listName and btn_file_listName, so all three share one header style.
    ''' </summary>
    Public m_TitleColorIndex As Integer = 37

    '   按钮处理-
    '   1.粘贴未锁定单元格
    Public Sub btn_pasteUnlock()
        ' Pastes the clipboard values onto the selection but writes only cells whose Locked
        ' property is False; locked cells keep their content.
        On Error Resume Next

        Dim rng1 As Range = GLB.xlApp.Selection
        If rng1 Is Nothing Then Exit Sub
        ' Only the top-left cell is kept, because the paste area takes its size from the copied
        ' data and not from the selection.
        rng1 = rng1.Cells(1, 1)

        ' A CutCopyMode of 0 means Excel holds no copied or cut range, so there is nothing to
        ' paste.
        If GLB.xlApp.CutCopyMode = 0 Then
            '没有复制或剪切
            MSGTT("未发现复制或剪切的数据!", MsgBoxStyle.Information, "表格助手")
            Exit Sub
        End If

        GLB.xlApp.ScreenUpdating = False
        GLB.xlApp.DisplayAlerts = False
        ' The clipboard is pasted as values onto a temporary sheet, read into an array and then
        ' deleted; the array is the only copy of the data used below.
        Dim ws As Worksheet = GLB.xlApp.ActiveWorkbook.Worksheets.Add()
        ws.Activate()
        '粘贴剪切板到Temp中
        ws.Range("A1").PasteSpecial(XlPasteType.xlPasteValues, XlPasteSpecialOperation.xlPasteSpecialOperationNone)
        ' After PasteSpecial the selection is the pasted block on the temporary sheet, so its row
        ' and column counts give the copied size.
        Dim cpysheet As Range = GLB.xlApp.Selection
        Dim dataArr(,) As Object = Nothing
        UnUseExcelHelper.ReadRange(cpysheet, dataArr)

        Dim csrow As Long = cpysheet.Rows.Count
        Dim cscol As Long = cpysheet.Columns.Count

        ' Alerts are off so deleting the temporary sheet raises no confirmation prompt.
        GLB.xlApp.DisplayAlerts = False
        ws.Delete()

        '定位对象到粘贴目标
        rng1.Activate()
        Dim r As Long, c As Long, v As String
        Dim newrng As Range = Nothing
        Dim cnt As Long = 0
        ' Target area equals the copied size anchored at the first selected cell. Example: a 3×2
        ' copy with B5 selected gives B5:C7, and that whole block is backed up before any cell is
        ' written.
        newrng = rng1.Resize(csrow, cscol)
        Backup.Backup_RngValue(newrng)

        For r = 1 To csrow
            For c = 1 To cscol
                ' dataArr is indexed from 1, so cell (r, c) of the copy maps to Offset(r - 1, c -
                ' 1) from the anchor.
                v = dataArr(r, c)
                Dim a As Range = rng1.Offset(r - 1, c - 1)
                If a.Locked = False Then
                    '未锁定
                    a.Value() = v
                    cnt = cnt + 1
                Else
                    '锁定区域则什么也不做
                End If
            Next

        Next

        newrng.Select()
        Backup.Backup_DoOK("粘贴未锁定单元格")
        GLB.xlApp.DisplayAlerts = True
        GLB.xlApp.ScreenUpdating = True


        ' cnt counts written cells only; zero means every cell in the paste area was locked.
        If cnt = 0 Then
            MSGTT("无法粘贴，粘贴区域都是锁定单元格", MsgBoxStyle.OkOnly, "表格助手")
        Else
            MSGTT("粘贴单元格个数:" & cnt, MsgBoxStyle.OkOnly, "表格助手")
        End If


    End Sub
    '2. 相反数----------------
    Public Sub btn_ChangeSign()
        On Error Resume Next
        ' Negates every numeric cell in the selection: constants become -n, and formulas are
        ' rewritten so that their result changes sign.
        Dim rng1 As Range = RangeHelper.GetSelectionValid
        If rng1 Is Nothing Then
            MSGTT("请选择有效区域", MsgBoxStyle.Information, "表格助手")
            Exit Sub
        End If

        ' Two reads of the same range: datart (flag False) holds the shown values used to test for
        ' numbers, formulart (flag True) holds the text that starts with "=" for formulas, and
        ' only formulart is edited and written back.
        Dim datart As New SingleAreaDatar
        datart.Read(rng1, False)
        Dim formulart As New SingleAreaDatar
        formulart.Read(rng1, True)


        Dim v As String, f As String
        Dim n As Double
        Dim r As Integer
        Dim c As Integer
        For r = 1 To datart.rows
            For c = 1 To datart.cols
                v = datart.data(r, c)
                f = formulart.data(r, c)

                If v Is Nothing Or f Is Nothing Then
                    Continue For
                End If

                ' The value, not the formula, decides: a formula whose result is text or blank is
                ' left alone, and a zero result is skipped because negating it changes nothing.
                If IsNumeric(v) And v.Length > 0 Then
                    '是数字
                    n = Convert.ToDouble(v)
                    If n = 0 Then Continue For


                    ' Formulas shorter than two characters, and "=-" alone, fall through this
                    ' block unchanged and are written back as read.
                    If f.Length > 0 And f.Substring(0, 1) = "=" Then
                        '公式

                        '-(....)
                        If f.Length >= 2 Then
                            If f.Substring(1, 1) = "-" Then
                                If f.Length >= 3 Then
                                    If f.Substring(2, 1) = "(" AndAlso TextAdv.ParenClosesAtEnd(f, 2) Then
                                        '是-(，去掉-
                                        f = "=" & f.Substring(3, (f.Length - 3 - 1))
                                    Else
                                        ' "=-A1+B1" or "=-(A1)+B1" is wrapped whole, as below.
                                        f = "=-(" & f.Substring(1) & ")"

                                    End If

                                End If

                            Else
                                ' Any other formula is wrapped in a negation. Example: "=A1+B1"
                                ' becomes "=-(A1+B1)", and "=-(A1+B1)" goes back to "=A1+B1" on
                                ' the branch above.
                                f = "=-(" & f.Substring(1) & ")"
                            End If
                        End If

                        formulart.data(r, c) = f
                    Else
                        '直接取反
                        formulart.data(r, c) = -n
                        Continue For

                    End If

                End If

            Next
        Next

        ' Backup sees the range before formulart is written over it.
        Backup.Backup_RngValue(rng1)
        formulart.Write(rng1, True)

        Backup.Backup_DoOK("相反数")

    End Sub

    ' 3. 关联复制
    Public Sub btn_association()
        On Error Resume Next


    End Sub
    ' 4. 行列转置
    Public Sub btn_opposite()
        ' Form.Show is modeless, so this Sub returns at once while the form stays open; the other
        ' form launchers below behave the same way.
        Dim op As New Opposite_Form()
        op.Show()
    End Sub
    ' ws_ Worksheet 
    ' 1. 公式转数值
    Public Sub btn_OnlyValue()
        On Error Resume Next
        ' Writes the read contents of the selection back over it, limited to the used range.
        Dim selrng As Range = GLB.xlApp.Selection
        Dim ws As Worksheet = selrng.Worksheet
        ' Intersect with UsedRange drops empty rows and columns outside the used area; it returns
        ' Nothing when the selection lies wholly outside, which triggers the message below.
        selrng = GLB.xlApp.Intersect(ws.UsedRange, selrng)
        If selrng Is Nothing Then
            MSGTT("请选择有效区域", MsgBoxStyle.OkOnly, "表格助手")
            Exit Sub
        End If

        Dim ary As New UnUseExcelDatar
        ary.ReadRange(selrng)

        ' Order matters: the backup is taken after reading but before WriteRange replaces the
        ' cells.
        Backup.Backup_RngValue(selrng)

        ary.WriteRange(selrng)

        Backup.Backup_DoOK("公式转数值")

        GLB.xlApp.DisplayAlerts = True
    End Sub

    ''' <summary>
    ''' Returns the concatenation of every match of reg in v, so only the characters the pattern
    ''' matches survive. Example: "ab12cd" with "[^A-Za-z]+" yields "12". A string with no match
    ''' returns "".
    ''' </summary>
    Private Function ProcessText(ByVal v As String, ByVal reg As String) As String
        On Error Resume Next
        Dim retStr As String = ""
        If v Is Nothing Then Return Nothing

        Dim str = v
        Dim exp As Regex = New Regex(reg)
        Dim MatchCol = exp.Matches(str)

        For Each item As Match In MatchCol
            retStr &= item.Value
        Next
        Return retStr
    End Function

    ''' <summary>
    ''' Applies ProcessText to every non-empty cell of the range in memory, then backs up and writes
    ''' the whole range back in one call.
    ''' </summary>
    Private Sub RangeData_ProcessText(ByVal all As Range, ByVal regexp As String, ByVal ProceName As String)
        On Error Resume Next
        Dim ary As New UnUseExcelDatar
        ary.ReadRange(all)

        Dim v As String
        For r = 1 To ary.rows
            For c = 1 To ary.cols
                v = ary.data(r, c)
                If v Is Nothing Then Continue For
                ary.data(r, c) = ProcessText(v, regexp)
            Next
        Next
        Backup.Backup_RngValue(all)

        ary.WriteRange(all)
        Backup.Backup_DoOK(ProceName)
    End Sub

    Public Sub btn_letter_clear()
        On Error Resume Next
        Dim all As Range = RangeHelper.GetSelectionValid
        If all Is Nothing Then
            MSGTT("请选择有效区域", MsgBoxStyle.Information, "表格助手")
            Exit Sub
        End If

        ' The pattern matches runs of non-letters, and only matches are kept, so letters are
        ' removed. Example: "Q3收入" becomes "3收入".
        Dim reg As String = "[^A-Za-z]+"
        RangeData_ProcessText(all, reg, "删除字母")

    End Sub
    ' 数字删除
    Public Sub btn_num_del()
        On Error Resume Next
        Dim all As Range = RangeHelper.GetSelectionValid
        If all Is Nothing Then
            MSGTT("请选择有效区域", MsgBoxStyle.Information, "表格助手")
            Exit Sub
        End If

        ' Matches runs of everything except digits, ".", "+" and "-", so those four kinds of
        ' character are removed. Example: "a1.5b" becomes "ab".
        Dim reg As String = "[^0-9\.+\-]+"
        RangeData_ProcessText(all, reg, "删除数字")
    End Sub
    ' 删除非数字
    Public Sub btn_notnum_del()
        On Error Resume Next
        Dim all As Range = RangeHelper.GetSelectionValid
        If all Is Nothing Then
            MSGTT("请选择有效区域", MsgBoxStyle.Information, "表格助手")
            Exit Sub
        End If

        ' Keeps runs of digits, ".", "+" and "-" only. Example: "净额-1.5元" becomes "-1.5".
        Dim reg As String = "[0-9\.+\-]+"
        RangeData_ProcessText(all, reg, "删除非数字")
    End Sub
    ' 删除中文
    Public Sub btn_chinese_del()
        On Error Resume Next
        Dim all As Range = RangeHelper.GetSelectionValid
        If all Is Nothing Then
            MSGTT("请选择有效区域", MsgBoxStyle.Information, "表格助手")
            Exit Sub
        End If

        Dim reg As String = "[^\u4e00-\u9fa5]+"
        RangeData_ProcessText(all, reg, "删除中文")
    End Sub
    ' 删除非中文
    Public Sub btn_notchinese_del()
        On Error Resume Next
        Dim all As Range = RangeHelper.GetSelectionValid
        If all Is Nothing Then
            MSGTT("请选择有效区域", MsgBoxStyle.Information, "表格助手")
            Exit Sub
        End If

        ' Keeps only runs inside the CJK range, dropping letters, digits and punctuation.
        Dim reg As String = "[\u4e00-\u9fa5]+"
        RangeData_ProcessText(all, reg, "删除非中文")
    End Sub
    ' 清除0值
    Public Sub btn_zero_clear()
        Try
            ' Unlike the handlers above, this one uses Try/Catch, so any failure stops the command
            ' and goes to Log.Err.
            Dim rng1 As Range = RangeHelper.GetSelectionValid
            If rng1 Is Nothing Then
                MSGTT("请选择有效区域", MsgBoxStyle.Information, "表格助手")
                Exit Sub
            End If

            ' Two copies as in btn_ChangeSign: ca_value is tested for zero, cu_value (flag True)
            ' is edited and written back. The third argument is False in both reads.
            Dim ca_value As New MultiAreaDatar
            ca_value.Read(rng1, False, False)
            Dim cu_value As New MultiAreaDatar
            cu_value.Read(rng1, True, False)

            Dim v As String = ""

            Dim r As Integer
            Dim c As Integer
            For r = 1 To cu_value.rows
                For c = 1 To cu_value.cols
                    ' Grid positions that IsInSelection reports as outside the selection are
                    ' skipped, so cells between the selected areas are not touched.
                    If ca_value.IsInSelection(r, c) = False Then Continue For

                    v = ca_value.rectData(r, c)
                    If v Is Nothing Then Continue For

                    If IsNumeric(v) And v.Length > 0 Then
                        '是数字
                        If Convert.ToDouble(v) = 0 Then
                            cu_value.rectData(r, c) = Nothing
                        End If
                    End If
                Next
            Next

            Backup.Backup_RngValue(rng1)
            cu_value.Write(rng1, True)
            Backup.Backup_DoOK("清除0值")
        Catch ex As Exception
            Log.Err(ex.ToString + vbCrLf + ex.StackTrace)
        End Try

    End Sub
    ' 真正的4舍5入
    Public Sub btn_round_real()
        On Error Resume Next

        Dim rng1 As Range = RangeHelper.GetSelectionValid
        If rng1 Is Nothing Then
            MSGTT("请选择有效区域", MsgBoxStyle.Information, "表格助手")
            Exit Sub
        End If
        ' Type:=1 restricts the input to a number; Cancel returns the Boolean False, which the
        ' next line treats as abort.
        Dim fcnt = GLB.xlApp.InputBox("要保留小数位数", "真正的四舍五入", 2, Type:=1) '2位数字类
        If fcnt Is Nothing OrElse TypeOf fcnt Is Boolean Then Exit Sub
        ' Abs makes a negative entry positive. Example: -3 keeps 3 places.
        Dim DecimalDigit As Integer = Math.Abs(Convert.ToInt32(fcnt))

        ' Builds a number format with as many zeros as kept decimals. Example: 2 gives "0.00" and
        ' 0 gives "0".
        Dim FmtStr = "0"
        If DecimalDigit > 0 Then
            FmtStr &= "."
            For i = 1 To DecimalDigit
                FmtStr &= "0"
            Next
        End If

        Dim d As New UnUseExcelDatar
        d.ReadRange(rng1)

        Dim v As String
        For r = 1 To d.rows
            For c = 1 To d.cols
                v = d.data(r, c)
                If v Is Nothing Then Continue For
                If IsNumeric(v) And v.ToString.Trim <> "" Then
                    ' WorksheetFunction.Round changes the stored value and rounds halves away from
                    ' zero. Example: 2.345 with 2 digits becomes 2.35, and the format set below
                    ' only fixes the display.
                    d.data(r, c) = GLB.xlApp.WorksheetFunction.Round(v, DecimalDigit)
                End If
            Next
        Next

        Backup.Backup_RngValue(rng1)
        d.WriteRange(rng1)
        ' The format is applied to the whole selection, including cells that were not numeric.
        rng1.NumberFormat = FmtStr
        Backup.Backup_DoOK("真正的四舍五入")

    End Sub


    '缩小字体填充
    Public Sub btn_ResizeFill()
        On Error Resume Next
        Dim rng1 As Range = GLB.xlApp.Selection
        Dim ws As Worksheet = rng1.Worksheet
        ' Limited to the used range, as in btn_OnlyValue, so selecting whole columns does not
        ' format empty cells.
        rng1 = GLB.xlApp.Intersect(ws.UsedRange, rng1)
        If rng1 Is Nothing Then
            MSGTT("请选择有效区域", MsgBoxStyle.OkOnly, "表格助手")
            Exit Sub
        End If

        GLB.xlApp.ScreenUpdating = False

        ' A format backup, not a value backup, because only the ShrinkToFit flag changes.
        Backup.Backup_RngFmt(rng1)

        ' Toggles the flag. On a selection with mixed settings Excel returns Null, which is not
        ' True, so the whole range is set to True.
        If rng1.ShrinkToFit = True Then
            rng1.ShrinkToFit = False
        Else
            rng1.ShrinkToFit = True
        End If

        Backup.Backup_DoOK("缩小字体填充")

        GLB.xlApp.ScreenUpdating = True
    End Sub
    '顶部
    Public Sub btn_insertBorder_Top()
        On Error Resume Next
        Dim rng1 As Range = GLB.xlApp.Selection
        If rng1 Is Nothing Then
            MSGTT("请选择有效区域", MsgBoxStyle.OkOnly, "表格助手")
            Exit Sub
        End If

        GLB.xlApp.ScreenUpdating = False
        Backup.Backup_RngFmt(rng1)

        ' Formats only the outer top edge of the selection, not the inner row borders.
        With rng1.Borders(XlBordersIndex.xlEdgeTop)
            .LineStyle = XlLineStyle.xlContinuous
            .ColorIndex = 0
            .TintAndShade = 0
            .Weight = XlBorderWeight.xlThin
        End With
        Backup.Backup_DoOK("顶部边框")

        GLB.xlApp.ScreenUpdating = True
    End Sub

    '增加 上下边框
    Public Sub btn_insertBorder_TopBottom()
        On Error Resume Next
        Dim rng1 As Range = GLB.xlApp.Selection
        If rng1 Is Nothing Then
            MSGTT("请选择有效区域", MsgBoxStyle.OkOnly, "表格助手")
            Exit Sub
        End If

        GLB.xlApp.ScreenUpdating = False
        Backup.Backup_RngFmt(rng1)

        With rng1.Borders(XlBordersIndex.xlEdgeTop)
            .LineStyle = XlLineStyle.xlContinuous
            .ColorIndex = 0
            .TintAndShade = 0
            .Weight = XlBorderWeight.xlThin
        End With

        With rng1.Borders(XlBordersIndex.xlEdgeBottom)
            .LineStyle = XlLineStyle.xlContinuous
            .ColorIndex = 0
            .TintAndShade = 0
            .Weight = XlBorderWeight.xlThin
        End With

        Backup.Backup_DoOK("顶部和底部边框")

        GLB.xlApp.ScreenUpdating = True
    End Sub
    '顶部和底部双线
    Public Sub btn_insertBorder_TopDoubleBottom()
        On Error Resume Next
        Dim rng1 As Range = GLB.xlApp.Selection
        If rng1 Is Nothing Then
            MSGTT("请选择有效区域", MsgBoxStyle.OkOnly, "表格助手")
            Exit Sub
        End If

        GLB.xlApp.ScreenUpdating = False
        Backup.Backup_RngFmt(rng1)

        With rng1.Borders(XlBordersIndex.xlEdgeTop)
            .LineStyle = XlLineStyle.xlContinuous
            .ColorIndex = 0
            .TintAndShade = 0
            .Weight = XlBorderWeight.xlThin
        End With

        ' The bottom edge is a double line; the top edge stays a single thin line.
        With rng1.Borders(XlBordersIndex.xlEdgeBottom)
            .LineStyle = XlLineStyle.xlDouble
            .ColorIndex = 0
            .TintAndShade = 0
            .Weight = XlBorderWeight.xlThick
        End With

        Backup.Backup_DoOK("顶部和底部双线边框")
        GLB.xlApp.ScreenUpdating = True
    End Sub

    ' 工作表----------------


    ' 工作表排序
    Public Sub btn_ws_sort2_bak()
        On Error Resume Next
        ' Reads the visible sheets, works out the order with SortBySmart, backs up the file and
        ' then moves the sheets with DoSort.
        Dim ws As New Audit.SortWorksheet(GLB.xlApp.ActiveWorkbook)
        ws.ReadVisibleSheet()
        ws.SortBySmart()
        Backup.Backup_File(Nothing)

        ' Enter and Quit bracket DoSort, so the sheet moves run inside the AppFast scope.
        Dim a As New AppFast(False)
        a.Enter()
        Dim r As Boolean = ws.DoSort()
        a.Quit()

        Backup.Backup_DoOK("排序工作表")
        If r = True Then
            MSGTT("未能完成排序", MsgBoxStyle.OkOnly, "表格助手")
        Else
            MSGTT("完成排序，升序", MsgBoxStyle.OkOnly, "表格助手")
        End If

    End Sub

    Public Sub btn_CellPivot()
        Dim op As New CellMap_Form()
        op.Show()
    End Sub

    ''' <summary>
    ''' The form is shown only when a workbook is active.
    ''' </summary>
    Public Sub btn_ws_unhide()
        On Error Resume Next
        Dim wb As Workbook = GLB.xlApp.ActiveWorkbook
        If (wb Is Nothing) Then Exit Sub

        Dim frm As New SheetUnHide_Form()
        frm.Show()

    End Sub
    Public Sub btn_ws_hide()
        On Error Resume Next
        Dim rng As Range = GLB.xlApp.Selection
        If (rng Is Nothing) Then Exit Sub

        ' Hides the sheet that holds the current selection.
        rng.Worksheet.Visible = XlSheetVisibility.xlSheetHidden
    End Sub

    Public Sub btn_ws_asyncArea()
        On Error Resume Next
        Dim rng As Range = GLB.xlApp.Selection
        If (rng Is Nothing) Then Exit Sub
        Dim wb As Workbook = GLB.xlApp.ActiveWorkbook
        If (wb Is Nothing) Then Exit Sub

        ' The address is taken without a sheet name, so it can be applied to every sheet. Example:
        ' "$B$2:$D$5".
        Dim raddr As String = rng.Address(, , XlReferenceStyle.xlA1)

        GLB.xlApp.ScreenUpdating = False
        For Each ws As Worksheet In wb.Worksheets
            ' A range can be selected only on the active sheet, so each sheet is activated before
            ' its range is selected.
            ws.Activate()
            Dim n As Range = ws.Range(raddr)
            n.Activate()
            n.Select()
            n = Nothing
        Next

        ' Returns to the starting sheet, so the visible result is unchanged while every sheet now
        ' has the same selection.
        rng.Worksheet.Activate()

        GLB.xlApp.ScreenUpdating = True
        GLB.xlApp.StatusBar = "已同步"

    End Sub

    Public Sub btn_WsCoded1()

        On Error Resume Next
        ' Type:=8 makes the input box return a Range; Cancel leaves r1 as Nothing.
        Dim r1 As Range = GLB.xlApp.InputBox("选择列表的存放位置（选一个单元格）", "1.生成并填写内容", Type:=8)
        If r1 Is Nothing Then Exit Sub
        r1 = r1.Cells(1, 1)


        Dim wb As Workbook = GLB.xlApp.ActiveWorkbook
        Dim ws As Worksheet = GLB.xlApp.ActiveSheet

        Backup.Backup_File(wb)

        Dim cur_ws As Worksheet
        Dim r As Range
        Dim rr As Integer = 0

        ' Writes the header "Worksheet" and "Value" at the chosen cell; btn_WsCoded2 checks these
        ' two texts before using the list.
        r1.Offset(rr, 0).Value() = "Worksheet"
        r1.Offset(rr, 1).Value() = "Value"
        r1.Offset(rr, 0).Interior.ColorIndex = m_TitleColorIndex
        r1.Offset(rr, 1).Interior.ColorIndex = m_TitleColorIndex
        rr += 1
        For Each cur_ws In wb.Worksheets
            If cur_ws.Visible = XlSheetVisibility.xlSheetVisible Then

                r = r1.Offset(rr, 0)
                ' Text format keeps sheet names that look like numbers, such as "2023", as text,
                ' so they match the sheet name again in step 2.
                r.NumberFormat = "@"
                r.Value() = cur_ws.Name
                ' Each name links to A1 of its sheet; the quotes around the name keep names with
                ' spaces valid in the reference.
                ws.Hyperlinks.Add(r, "", "'" & cur_ws.Name & "'!A1", cur_ws.Name)

                rr = rr + 1
            End If
        Next

        ' rr is one past the last filled row here. Example: three visible sheets listed from D2
        ' give D2:D5 (header plus three names).
        ws.Range(r1, r1.Offset(rr - 1, 0)).AutoFit()

        ' Stores the anchor for btn_WsCoded2; it is held in memory only, so step 2 works only in
        ' the same session after step 1.
        m_codedRange = r1

        Backup.Backup_DoOK("1.填充内容")
    End Sub

    ''' <summary>
    ''' Top-left cell of the last list made by btn_WsCoded1; stays Nothing until step 1 runs.
    ''' </summary>
    Private m_codedRange As Range = Nothing

    Public Sub btn_WsCoded2()
        On Error Resume Next
        If m_codedRange Is Nothing Then
            MSGTT("未发现由<1.填充内容> 生成的列表。请先执行第一步。", MsgBoxStyle.OkOnly, "表格助手")
            Exit Sub
        End If

        Dim ldv As Range = m_codedRange.Cells(1, 1)
        ' A moved or overwritten header means the stored cell no longer holds the list, so step 2
        ' refuses to run.
        If ldv.Value <> "Worksheet" Or ldv.Offset(0, 1).Value <> "Value" Then
            MSGTT("列表区域不是由<1.填充内容> 生成的列表。", MsgBoxStyle.OkOnly, "表格助手")
            Exit Sub
        End If
        Dim wb As Workbook = m_codedRange.Worksheet.Parent

        ' 2 行开始
        Dim ws As Worksheet = m_codedRange.Worksheet

        Dim cur_ws As Worksheet
        Dim vcnt = 0
        ' The list length is recounted from the visible sheets, which matches step 1 only if no
        ' sheet was shown, hidden, added or removed in between.
        For Each cur_ws In wb.Worksheets
            If cur_ws.Visible = XlSheetVisibility.xlSheetVisible Then vcnt += 1
        Next

        ' Rows below the header, two columns wide: sheet name and the value to write.
        ldv = ws.Range(ldv.Offset(1, 0), ldv.Offset(vcnt, 1))

        ' Value of a multi-cell range is a 1-based two-dimensional array, hence myarray(i, 1) for
        ' the name and myarray(i, 2) for the value.
        Dim myarray = ldv.Value()
        Dim inp = GLB.xlApp.InputBox("选择内容的存放位置（选一个单元格，将应用到每个表）", "2.完成填充。 每个表的此单元格都将写入对应内容", Type:=8)
        If inp Is Nothing Then Exit Sub
        Dim inpRng As Range = inp.Cells(1, 1)
        Dim addr As String = inpRng.Address(, , XlReferenceStyle.xlA1)


        Backup.Backup_File(wb)
        Dim v = 0
        For i = 1 To UBound(myarray)
            Dim t As String = myarray(i, 1)
            Dim c As String = myarray(i, 2)

            ' Rows with no value in the second column are skipped and leave their sheet unchanged.
            If c Is Nothing Then Continue For
            If c = "" Then Continue For

            ' cur_ws is reset first because a missing sheet name makes Worksheets(t) fail and,
            ' under Resume Next, leaves the variable untouched; the reset turns that case into
            ' Nothing, and the row is skipped.
            cur_ws = Nothing
            cur_ws = wb.Worksheets(t)
            If cur_ws Is Nothing Then Continue For
            ' The same cell address is used on every sheet. Example: a value on the "Sheet2" row
            ' with C1 chosen is written to Sheet2!C1.
            cur_ws.Range(addr).Value() = c
            v += 1
        Next
        Backup.Backup_DoOK("2.完成填充")

        MSGTT("已对" & v & "个工作表进行填充 （单元格位置：" & addr & "）", MsgBoxStyle.OkOnly, "表格助手")
    End Sub

    Public Sub btn_ws_cmp()
        On Error Resume Next
        Dim op As New WsComp_Form()
        op.Show()
    End Sub

    Public Sub btn_ws_cmp_back()
        On Error Resume Next
        Dim saveName As String = "比较结果报告"
        Dim ws2 As Worksheet = Nothing
        Dim findDup = False
        Dim dupCnt = 0
        '检查用户数据
        For Each wb As Workbook In GLB.xlApp.Workbooks
            For Each sht As Worksheet In wb.Worksheets
                If sht.Name = saveName Then ws2 = sht : dupCnt += 1
            Next
        Next

        ' With more than one match there is no single target, so nothing is activated.
        If dupCnt > 1 Then
            MSGTT("无法跳转。在打开的工作簿中发现多个[比较结果报告]。请先修改其他表名", MsgBoxStyle.OkOnly, "表格助手")
            Exit Sub
        End If

        If ws2 Is Nothing Then
            MSGTT("没有找到[比较结果报告]表", MsgBoxStyle.OkOnly, "表格助手") : Exit Sub
        End If

        ws2.Activate()
    End Sub

    ' 3. 尾差 
    Public Sub btn_disparity()
        On Error Resume Next
        Dim op As New Disparity_Form()
        op.Show()
    End Sub

    Public Sub btn_disparity_back()
        On Error Resume Next
        Dim saveName As String = "尾差报告"
        Dim ws2 As Worksheet = Nothing
        Dim findDup = False
        Dim dupCnt = 0
        '检查用户数据
        For Each wb As Workbook In GLB.xlApp.Workbooks
            For Each sht As Worksheet In wb.Worksheets
                If sht.Name = saveName Then ws2 = sht : dupCnt += 1
            Next
        Next

        If dupCnt > 1 Then
            MSGTT("无法跳转。在打开的工作簿中发现多个[尾差报告]。请先修改其他表名", MsgBoxStyle.OkOnly, "表格助手")
            Exit Sub
        End If

        If ws2 Is Nothing Then
            MSGTT("没有找到[尾差报告]表", MsgBoxStyle.OkOnly, "表格助手") : Exit Sub
        End If

        ws2.Activate()
    End Sub


    ' 生成表名列表
    Public Sub btn_ws_listName()
        On Error Resume Next
        Dim wb As Workbook = GLB.xlApp.ActiveWorkbook
        Backup.Backup_File(Nothing)

        Dim ws As Worksheet
        Dim dstName As String = "工作表重命名表"
        Dim dstws As Worksheet = Nothing
        ' Reuses the helper sheet if it exists, otherwise adds it after the last sheet.
        For Each ws In GLB.xlApp.ActiveWorkbook.Worksheets
            If ws.Name = dstName Then dstws = ws : Exit For
        Next

        If dstws Is Nothing Then
            Dim wwb As Workbook = GLB.xlApp.ActiveWorkbook
            dstws = wwb.Worksheets.Add(, wwb.Worksheets(wwb.Worksheets.Count))
            dstws.Name = dstName
        End If

        dstws.Activate()
        ' An empty sheet's UsedRange is the single cell A1, so two or more cells means existing
        ' content; clearing needs the user's consent.
        If dstws.UsedRange.Cells.Count >= 2 Then
            If MsgBox("工作表重命名表中发现用户数据，是否继续？ 继续将删除此表数据", MsgBoxStyle.YesNo, "是否继续") = MsgBoxResult.No Then Exit Sub
            dstws.UsedRange.Clear()
        End If

        Dim dst As Range = dstws.Range("A1")
        ' The title text in A1 and the headers in A3 and B3 are what btn_ws_rename checks, not the
        ' helper sheet's name.
        dst.Value() = "工作表 - 列表"
        dst.Font.Size = 16
        dst.Font.Bold = True


        dst = dstws.Range("A3")
        dst.Value() = "表名"
        dstws.Range("B3").Value() = "新表名"

        dstws.Range("A3:B3").Interior.ColorIndex = m_TitleColorIndex

        dstws.Range("A3:B3").EntireColumn.ColumnWidth = 25

        Dim i As Integer = 0
        ' 生成表名与超链接
        For Each ws In wb.Worksheets
            ' The helper sheet itself is not listed, so it cannot be renamed through the list.
            If ws.Name = dstws.Name Then Continue For
            i += 1
            Dim r As Range = dstws.Range("A3").Offset(i, 0)
            ' WPS and Excel take the "#" target in different Hyperlinks.Add arguments: as
            ' SubAddress for WPS and as Address for Excel.
            If VelnoMex.Constant.GLB.isWPS Then
                dstws.Hyperlinks.Add(r, "", "#'" & ws.Name & "'!A1", ws.Name)
            Else
                dstws.Hyperlinks.Add(r, "#'" & ws.Name & "'!A1",, ws.Name)
            End If
            ' The cell text is set after the link so that it holds exactly the sheet name, which
            ' btn_ws_rename reads back as the old name.
            r.Value = ws.Name
        Next

        Backup.Backup_DoOK("工作表 - 列表")
    End Sub

    ' 重命名表
    Public Sub btn_ws_rename()
        On Error Resume Next
        Dim wb1 As Workbook = GLB.xlApp.ActiveWorkbook
        Dim ws1 As Worksheet = GLB.xlApp.ActiveSheet
        With ws1
            ' 检查重命名表的内容
            If .Range("A1").Value.ToString <> "工作表 - 列表" _
            Or .Range("A3").Value.ToString <> "表名" _
            Or .Range("B3").Value.ToString <> "新表名" Then
                MSGTT("当前工作表不是由步骤一（1.表名列表）生成的表", MsgBoxStyle.OkOnly, "表格助手")
                Exit Sub
            End If

            Backup.Backup_File(Nothing)
            Dim ws2 As Worksheet
            Dim oldNamesDic As New Dictionary(Of String, String)
            Dim newNames As New Dictionary(Of String, String)
            '检查用户数据
            Dim oldname As String, newname As String
            Dim rOld As Range, rNew As Range
            With .Range("A3")
                Dim i = 0
                ' Reads rows 4 downward, with the Offset kept inside the sheet's row count, and
                ' stops at the first empty old name.
                For i = 1 To GLB.xlApp.Rows.Count - 3 - 1
                    rOld = .Offset(i, 0)
                    rNew = .Offset(i, 1)

                    oldname = rOld.Value()
                    newname = rNew.Value()

                    If oldname Is Nothing Then Exit For
                    If oldname = "" Then Exit For

                    If newname Is Nothing Then newname = ""

                    ' oldNamesDic is keyed by new name and holds its cell address, so a repeated
                    ' new name is caught before any sheet is renamed.
                    If newname <> "" Then
                        '新表不为空
                        If oldNamesDic.ContainsKey(newname) Then
                            ' Both cells holding the repeated name are highlighted, and the
                            ' command stops with nothing changed.
                            .Worksheet.Range(oldNamesDic(newname)).Interior.Color = HighLightArea.hlColor
                            rNew.Interior.Color = HighLightArea.hlColor
                            MSGTT("发现重名，请重新检查", MsgBoxStyle.OkOnly, "表格助手")
                            Exit Sub
                        End If
                        oldNamesDic.Add(newname, rNew.Address(, , XlReferenceStyle.xlA1))
                    End If

                    ' newNames maps old name to new name and keeps the first row for each old
                    ' name; a blank new name is stored as "".
                    If newNames.ContainsKey(oldname) = False Then
                        newNames.Add(oldname, newname)
                    End If

                Next
            End With

            ' newNames counts every listed sheet, oldNamesDic only rows with a new name. Example:
            ' five sheets listed with three new names gives 5 against 3, so the user is asked.
            If newNames.Count <> oldNamesDic.Count Then
                If MSGTT("新表名个数少于原表名个数，是否继续？", MsgBoxStyle.YesNo, "工作表重命名") = MsgBoxResult.No Then
                    Exit Sub
                End If
            End If

            '改名
            On Error GoTo Proc_Error
            ' Column C is the status column for each row, cleared before the rename pass.
            .Range("C1").EntireColumn.Clear()
            Dim pair As KeyValuePair(Of String, String)
            For Each pair In newNames
                For Each ws2 In wb1.Worksheets
                    If ws2.Name = pair.Key Then
                        If pair.Value <> "" Then
                            ' The row is found through the new name's address in column B, and
                            ' Offset(0, 1) is its status cell in column C.
                            rNew = .Range(oldNamesDic(pair.Value)).Offset(0, 1)
                            ' "Processing..." stays in the cell if the rename throws, for example
                            ' when Excel rejects a name already used in the workbook, which marks
                            ' the row that stopped the run.
                            rNew.Value() = "Processing..."
                            ws2.Name = pair.Value
                            rNew.Value() = "OK"
                        Else


                        End If
                    End If
                Next
            Next
            Backup.Backup_DoOK("工作表重命名")

            MSGTT("完成重命名", MsgBoxStyle.OkOnly, "表格助手")
            ' Exit Sub keeps the success path from falling into the handler.
            Exit Sub
Proc_Error:
            MSGTT("发送错误" & Err.Description, MsgBoxStyle.OkOnly, "表格助手")

        End With
    End Sub


    ' 重命名工作表帮助
    Public Sub btn_ws_rename_help()
        On Error Resume Next
        Dim hp As String = Path.Combine(VelnoMex.Constant.GLB.AppPath, "Help\Help.html")
        ' Opens the bundled help page in Internet Explorer at the anchor for sheet renaming.
        Process.Start("IExplore.exe", hp & "#WsRanme")
    End Sub


    ' 列出所有文件
    Public Sub btn_file_listName()

        On Error Resume Next
        Dim dlg As New OpenFileDialog
        dlg.Title = "请选择文件,按住Ctrl、Shift可多选"
        dlg.Filter = "所有文件|*.*"
        dlg.Multiselect = True
        If dlg.ShowDialog() <> DialogResult.OK Then Return

        Dim files = dlg.FileNames()
        ' When the first part is True, Or still evaluates files.Count; the On Error Resume Next
        ' above lets that pass.
        If files Is Nothing Or files.Count <= 0 Then Return

        Backup.Backup_File(Nothing)
        Dim ws As Worksheet
        Dim dstName As String = "文件 - 列表"
        Dim dstws As Worksheet = Nothing
        For Each ws In GLB.xlApp.ActiveWorkbook.Worksheets
            If ws.Name = dstName Then dstws = ws : Exit For
        Next

        If dstws Is Nothing Then
            Dim wwb As Workbook = GLB.xlApp.ActiveWorkbook
            dstws = wwb.Worksheets.Add(, wwb.Worksheets(wwb.Worksheets.Count))
            dstws.Name = dstName
        End If

        dstws.Activate()

        ' Same check as btn_ws_listName: more than one used cell means existing data, cleared only
        ' after Yes.
        If dstws.UsedRange.Cells.Count >= 2 Then
            If MsgBox("文件重命名表中发现用户数据，是否继续？ 继续将删除此表数据", MsgBoxStyle.YesNo, "是否继续") = MsgBoxResult.No Then Exit Sub
            dstws.UsedRange.Clear()
        End If

        Dim dst As Range = dstws.Range("A1")
        dst.Value() = "文件 - 列表"
        dst.Font.Size = 16
        dst.Font.Bold = True


        dst = dstws.Range("A3")

        ' Header texts "路径", "文件名", "新文件名" and "后缀名" in A3:D3 are what btn_file_rename checks.
        dst.Value() = "路径"
        dst = dst.Offset(0, 1)

        dst.Value() = "文件名"
        dst = dst.Offset(0, 1)

        dst.Value() = "新文件名"
        dst = dst.Offset(0, 1)

        dst.Value() = "后缀名"

        dstws.Range("A3:D3").Interior.ColorIndex = m_TitleColorIndex
        dstws.Range("A3").EntireColumn.ColumnWidth = 32
        dstws.Range("B3:C3").EntireColumn.ColumnWidth = 22

        Dim i As Integer = 0
        Dim dr As Range
        For Each f In files
            i += 1
            dr = dstws.Range("A3")
            ' Each file is split into folder, base name and extension, with column C left for the
            ' new name. Example: "dir\a.xlsx" gives "dir", "a" and ".xlsx".
            dr.Offset(i, 0).Value = System.IO.Path.GetDirectoryName(f)
            dr.Offset(i, 1).Value = System.IO.Path.GetFileNameWithoutExtension(f)
            dr.Offset(i, 3).Value = System.IO.Path.GetExtension(f)
            dr = Nothing
        Next
        Backup.Backup_DoOK("文件 - 列表")
    End Sub


    '  文件重命名
    Public Sub btn_file_rename()

        On Error Resume Next
        Dim wb1 As Workbook = GLB.xlApp.ActiveWorkbook
        Dim ws1 As Worksheet = GLB.xlApp.ActiveSheet
        With ws1
            ' 检查重命名表的内容
            If .Range("A1").Value.ToString <> "文件 - 列表" _
            Or .Range("A3").Value.ToString <> "路径" _
            Or .Range("B3").Value.ToString <> "文件名" _
            Or .Range("C3").Value.ToString <> "新文件名" _
            Or .Range("D3").Value.ToString <> "后缀名" Then
                MSGTT("当前工作表不是由步骤一（1.文件列表）生成的表", MsgBoxStyle.OkOnly, "表格助手")
                Exit Sub

            End If

            Backup.Backup_File(Nothing)
            Dim oldNamesDic As New Dictionary(Of String, String)
            Dim newNames As New Dictionary(Of String, String)
            '检查用户数据
            Dim oldname As String, newname As String, dirPath As String, ext As String
            Dim rOld As Range, rNew As Range
            With .Range("A3")
                Dim i = 0
                ' Reads rows 4 downward and stops at the first row with an empty folder path.
                For i = 1 To GLB.xlApp.Rows.Count - 3 - 1
                    rOld = .Offset(i, 1)
                    rNew = .Offset(i, 2)

                    oldname = rOld.Value()
                    newname = rNew.Value()
                    dirPath = .Offset(i, 0).Value()
                    ext = .Offset(i, 3).Value()

                    If dirPath Is Nothing Then Exit For
                    If dirPath = "" Then Exit For


                    If oldname Is Nothing Then oldname = ""
                    If newname Is Nothing Then newname = ""
                    If ext Is Nothing Then ext = ""

                    ' Unlike btn_ws_rename, a repeated new name is recorded only once and does not
                    ' stop the run.
                    If newname <> "" Then
                        '新表不为空
                        If oldNamesDic.ContainsKey(newname) = False Then
                            oldNamesDic.Add(newname, rNew.Address(, , XlReferenceStyle.xlA1))
                        End If
                    End If

                    ' The old full path is rebuilt from folder, base name and extension; the new
                    ' name keeps the original extension. Example: "dir", "a", new "b", ".xlsx"
                    ' maps dir\a.xlsx to "b.xlsx".
                    Dim xFile As String = System.IO.Path.Combine(dirPath, oldname & ext)
                    Dim newFile As String
                    If newname = "" Then
                        newFile = ""
                    Else
                        newFile = newname & ext
                    End If

                    If newNames.ContainsKey(xFile) = False Then
                        newNames.Add(xFile, newFile)
                    End If

                Next
            End With

            ' Every listed file counts in newNames, and only distinct non-empty new names count in
            ' oldNamesDic, so any blank new name leads to the prompt.
            If newNames.Count <> oldNamesDic.Count Then
                If MSGTT("新文件名称个数少于原文件名个数，是否继续？", MsgBoxStyle.YesNo, "文件重命名") = MsgBoxResult.No Then
                    Exit Sub
                End If
            End If

            '改名
            On Error GoTo Proc_Error
            Dim cntName = 0
            ' Files that no longer exist are skipped without an error.
            For Each pair In newNames
                If pair.Value <> "" Then
                    '检查存在
                    If File.Exists(pair.Key) Then
                        If System.IO.Path.GetFileName(pair.Key) <> pair.Value Then
                            ' RenameFile takes a bare name, so the file stays in its folder; a
                            ' rename to its current name is skipped but still counted in cntName.
                            FileIO.FileSystem.RenameFile(pair.Key, pair.Value)
                        End If
                        cntName += 1
                    End If
                Else

                End If
            Next
            Backup.Backup_DoOK("文件重命名")
            MSGTT("完成重命名文件个数" & cntName.ToString, MsgBoxStyle.OkOnly, "表格助手")
            Exit Sub
Proc_Error:
            ' Shown when a rename fails; files renamed before the failure keep their new names.
            MSGTT("发送错误" & Err.Description, MsgBoxStyle.OkOnly, "表格助手")
        End With
    End Sub

    ' 文件重命名帮助
    Public Sub btn_file_rename_help()
        On Error Resume Next
        Dim hp As String = Path.Combine(VelnoMex.Constant.GLB.AppPath, "Help\Help.html")
        Process.Start("IExplore.exe", hp & "#FileRename")
    End Sub

    ' 新功能

    ' 抽取工作簿
    Public Sub btn_extract_wb()
        Dim op As New ExtractFile_Form
        op.Show()

    End Sub

    ' 抽取工作表
    Public Sub btn_extract_ws()
        Dim op As New ExtractSheet_Form
        op.Show()
    End Sub

    ' 抽取区域
    Public Sub btn_extract_range()
        Dim op As New ExtractRange_Form()
        op.Show()
    End Sub


    ''' <summary>
    ''' Full path of the workbook and name of the sheet saved by btn_fast_SetHome; both empty means
    ''' no navigation sheet is set.
    ''' </summary>
    Private m_FaceHome_WbFullName As String = ""
    Private m_FaceHome_WsName As String = ""

    ''' <summary>
    ''' Returns the text for the navigation button: the saved sheet name cut to 8 characters plus
    ''' ".." when longer, or "导航表" when none is set. Example: a 10-character name shows its first 8
    ''' characters followed by "..".
    ''' </summary>
    Public Function Fast_Home_RetLabel() As String
        ' set f_home btn Label text.
        On Error Resume Next
        If m_FaceHome_WsName.Length > 0 Then
            If m_FaceHome_WsName.Length > 8 Then
                Return m_FaceHome_WsName.Substring(0, 8) & ".."
            Else
                Return m_FaceHome_WsName
            End If
        Else
            Return "导航表"
        End If
    End Function


    Public Sub btn_fast_Home()
        ' 导航表
        On Error Resume Next
        If m_FaceHome_WsName.Length = 0 Or m_FaceHome_WbFullName.Length = 0 Then
            MSGTT("未设置导航表。 请先激活要导航的工作表，并点击'设为导航表'。", MsgBoxStyle.OkOnly, "表格助手")
            Exit Sub
        End If

        ' Matches the workbook by its full path, so a same-named file from another folder does not
        ' count.
        For Each wb As Workbook In GLB.xlApp.Workbooks
            If wb.FullName <> m_FaceHome_WbFullName Then Continue For
            For Each ws As Worksheet In wb.Worksheets
                If ws.Name = m_FaceHome_WsName Then
                    ' The workbook is activated before the sheet so the switch reaches the right
                    ' window.
                    wb.Activate()
                    ws.Activate()
                    Exit Sub
                End If
            Next
        Next
        MSGTT("请确认工作簿已经打开。未找到：[" & m_FaceHome_WbFullName & "]" & m_FaceHome_WsName, MsgBoxStyle.OkOnly, "表格助手")
        ' Clears the saved target after a failed lookup, so Fast_Home_RetLabel falls back to the
        ' default label.
        m_FaceHome_WsName = ""
        m_FaceHome_WbFullName = ""
    End Sub

    Public Sub btn_fast_SetHome()
        On Error Resume Next
        ' Saves the active workbook's full path and its active sheet's name as the navigation
        ' target.
        m_FaceHome_WbFullName = GLB.xlApp.ActiveWorkbook.FullName
        m_FaceHome_WsName = GLB.xlApp.ActiveWorkbook.ActiveSheet.Name
    End Sub

End Module
