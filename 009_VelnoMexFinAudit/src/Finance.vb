' Converts the numbers in a chosen Excel range into Chinese uppercase currency text, back into
' numbers, or into English amount words, and sums a selection to the clipboard. Each converter
' follows the same path: it reads the range into an array, converts the cells in place, asks for a
' target cell, backs up the target block and writes the array over it. A second feature shows the
' active numeric cell in the status bar, formatted with m_showFormate. That display runs only
' while m_EnableShow is set, and showOn sets it before Excel events are started.
Imports Microsoft.Office.Interop
Imports VelnoMex.Utils
Imports VelnoMex.Constant
Imports VelnoMex.Component

Partial Module Finance

    Private m_EnableShow As Boolean = False
    ''' <summary>
    ''' Format used by showFNum for the status bar. Because it contains 万, 12345 shows as "1万2345",
    ''' while 500 uses only the part after 万 and shows as "500".
    ''' </summary>
    Public m_showFormate As String = "#万####"

    '考虑了四舍六入五成双的情况。 C是需要四舍五入的数，D是保留小数位。
    Public Function CRound(C As String, D As Integer) As Object
        On Error Resume Next
        '返回小数点所在位置
        Dim DotPostion As Integer, C1 As String
        DotPostion = InStr(C, ".")
        '把小数点从C中去掉。如果小数点后带有.5这样的数
        C1 = Replace(C, ".", "")
        ' Takes the half-to-even branch only when the digit right after the kept decimals is 5.
        ' For example, with C="2.45" and D=1, the dot is at 2 and the digit at position 4 is "5".
        If DotPostion <> 0 And Mid(C, DotPostion + D + 1, 1) = 5 Then
            ' Len(C1) <= DotPostion+D means nothing follows that 5, and the digit before it is
            ' tested for evenness. For "2.45" this gives C1="245", length 3 <= 3, and digit "4" is
            ' even, so the result is truncated to 2.4. For "2.55" the digit "5" is odd, so Excel's
            ' Round gives 2.6.
            If Len(C1) <= DotPostion + D And Mid(C1, DotPostion + D - 1, 1) Mod 2 = 0 Then
                ' The double negation turns the truncated text such as "2.4" into a number.
                CRound = -(-(Left(C, DotPostion + D)))
            Else
                CRound = xlApp.WorksheetFunction.Round(CDbl(C), D)
            End If
        Else
            CRound = xlApp.WorksheetFunction.Round(CDbl(C), D)
        End If
    End Function


    Public Function Fin_NumToRMB(Optional all As Excel.Range = Nothing) As Boolean
        On Error Resume Next
        If all Is Nothing Then
            all = RangeHelper.GetSelectionValid()
        End If
        If all Is Nothing Then
            CommHelper.MSGTT("请选择有效区域", MsgBoxStyle.Information, "数据助手")
            Return False
        End If
        ' Type:=8 makes Excel return a range reference. It defaults to the source address, so
        ' results overwrite the source unless the user picks another cell.
        Dim destRng As Excel.Range = xlApp.InputBox("请选择存放位置（选一个单元格）", "存放结果", all.Address, Type:=8)
        If destRng Is Nothing Then
            Return False
        End If
        ' Only the top-left cell is kept as the anchor, and it is later resized to the source
        ' shape.
        destRng = destRng.Cells(1, 1)

        Dim vArr As Object(,) = Nothing
        UnUseExcelHelper.ReadRange(all, vArr)

        Dim v As String

        Dim m As Integer = UBound(vArr, 1)
        Dim n As Integer
        ' The loops run from 1 To UBound, which matches the 1-based array that ReadRange fills.
        For I As Integer = 1 To m
            n = UBound(vArr, 2)
            For j As Integer = 1 To n
                v = vArr(I, j)
                ' Empty cells stay Nothing, and non-numeric cells keep their original text.
                If v Is Nothing Then Continue For
                If IsNumeric(v) Then
                    v = ChineseNumber.ChineseNum.Num2RMBNew(Convert.ToDecimal(v))
                    vArr(I, j) = v
                End If
            Next
        Next
        destRng = destRng.Resize(all.Rows.Count, all.Columns.Count)
        ' Saves the destination's current values before the write so the operation can be undone,
        ' then labels that backup once the write is done.
        Backup.Backup_RngValue(destRng)
        UnUseExcelHelper.WriteRange(destRng, vArr, all.Rows.Count, all.Columns.Count)
        Backup.Backup_DoOK("金额大写")
        Return True
    End Function

    Public Function Fin_RMBToNum(Optional DType As Integer = 1, Optional all As Excel.Range = Nothing) As Boolean
        '转换金额大写，DType=1转换大写;DType=2中数字
        On Error Resume Next
        If all Is Nothing Then
            all = RangeHelper.GetSelectionValid()
        End If
        If all Is Nothing Then
            CommHelper.MSGTT("请选择有效区域", MsgBoxStyle.Information, "数据助手")
            Return False
        End If
        Dim destRng As Excel.Range = xlApp.InputBox("请选择存放位置（选一个单元格）", "存放结果", all.Address,
                                                    Type:=8)
        If destRng Is Nothing Then
            Return False
        End If
        destRng = destRng.Cells(1, 1)

        Dim vArr As Object(,) = Nothing
        UnUseExcelHelper.ReadRange(all, vArr)

        Dim v As String

        Dim m As Integer = UBound(vArr, 1)
        Dim n As Integer

        For I As Integer = 1 To m
            n = UBound(vArr, 2)
            For j As Integer = 1 To n
                v = vArr(I, j)
                If v Is Nothing Then Continue For
                ' Reset for each cell so that a failed parse cannot reuse the previous amount.
                Dim AmountStr As Double = 0
                If DType = 1 Then
                    ' A cell is replaced only when RMB2Num reports success; otherwise its text is
                    ' kept. With any DType other than 1, the Str2Num result is written
                    ' unconditionally.
                    If ChineseNumber.ChineseNum.RMB2Num(v.ToString(), AmountStr) Then
                        vArr(I, j) = AmountStr
                    End If
                Else
                    vArr(I, j) = ChineseNumber.ChineseNum.Str2Num(v.ToString())
                End If
            Next
        Next

        destRng = destRng.Resize(all.Rows.Count, all.Columns.Count)
        Backup.Backup_RngValue(destRng)
        UnUseExcelHelper.WriteRange(destRng, vArr, all.Rows.Count, all.Columns.Count)
        Backup.Backup_DoOK("金额大写")
        Return True
    End Function

    Public Function Fin_NumToDollars(Optional all As Excel.Range = Nothing) As Boolean
        On Error Resume Next
        If all Is Nothing Then
            all = RangeHelper.GetSelectionValid()
        End If
        If all Is Nothing Then
            CommHelper.MSGTT("请选择有效区域", MsgBoxStyle.Information, "数据助手")
            Return False
        End If
        Dim destRng As Excel.Range = xlApp.InputBox("请选择存放位置（选一个单元格）", "存放结果", all.Address, Type:=8)
        If destRng Is Nothing Then
            Return False
        End If
        destRng = destRng.Cells(1, 1)
        Dim vArr As Object(,) = Nothing
        UnUseExcelHelper.ReadRange(all, vArr)
        Dim v As String
        Dim m As Integer = UBound(vArr, 1)
        Dim n As Integer

        For I As Integer = 1 To m
            n = UBound(vArr, 2)
            For j As Integer = 1 To n
                v = vArr(I, j)
                If v Is Nothing Then Continue For
                If IsNumeric(v) Then
                    ' Converts to Double here, unlike the Decimal conversion used for the RMB
                    ' text.
                    v = ChineseNumber.ChineseNum.Num2Dollars(Convert.ToDouble(v))
                    vArr(I, j) = v
                End If
            Next
        Next
        destRng = destRng.Resize(all.Rows.Count, all.Columns.Count)
        Backup.Backup_RngValue(destRng)
        UnUseExcelHelper.WriteRange(destRng, vArr, all.Rows.Count, all.Columns.Count)
        Backup.Backup_DoOK("金额转英文")
        Return True
    End Function


    Public Sub Fin_SumCopy()
        On Error Resume Next

        Dim rng As Excel.Range = RangeHelper.GetSelectionValid()
        If rng Is Nothing Then
            CommHelper.MSGTT("请选择有效区域", MsgBoxStyle.Information, "数据助手")
            Return
        End If
        Dim s As Double = 0
        ' Sums each area separately so that multi-area selections, picked with Ctrl, are all
        ' counted.
        For Each e As Excel.Range In rng.Areas
            s = s + xlApp.WorksheetFunction.Sum(e)
        Next
        System.Windows.Forms.Clipboard.SetDataObject(s.ToString())
        xlApp.StatusBar = "已经复制。总和: " & s.ToString()

    End Sub

    '显示格式化数字
    Public Sub btn_showFormatNumbic(ct1 As Microsoft.Office.Core.IRibbonControl, ByVal pressed As Boolean)
        ' When switched on, it shows the current selection at once instead of waiting for the next
        ' selection event.
        If Not pressed Then showOff() : Return
        showOn()
        show_SelectionChange(xlApp.ActiveSheet, CType(xlApp.Selection, Excel.Range))
    End Sub

    Private Function show_SelectionChange(sh As Object, ByVal target As Excel.Range)
        ' Shows a value only when the feature is on and exactly one cell is selected. Any other
        ' case resets the status bar to Excel's default by setting it to False.
        If m_EnableShow And target.Count = 1 Then
            Dim s As Object
            s = target.Cells(1, 1).value
            If IsNumeric(s) Then
                Dim numText As String = showFNum(s, m_showFormate)
                CommHelper.StatusBaxShow(numText, 5)
                Return True
            End If
        End If
        xlApp.StatusBar = False : Return False
    End Function

    Public Function showFNum(s As Double, formatstr As String)
        ' These three exact formats scale the value before formatting. For example, 123456 with
        ' "≈#万" becomes 12.3456 and is shown as "≈12万".
        If formatstr = "≈#万" Then
            s = s / 10000
            Return Format(s, formatstr)
        End If

        If formatstr = "≈#百万" Then
            s = s / 1000000
            Return Format(s, formatstr)
        End If

        If formatstr = "≈#.00亿" Then
            s = s / 100000000
            Return Format(s, formatstr)
        End If

        ' Drops the 万 prefix for magnitudes below 10000 so that a lone leading "万" does not
        ' appear.
        If formatstr.Contains("万") And Math.Abs(s) < 10000 Then
            Return Format(s, formatstr.Substring(formatstr.IndexOf("万") + 1))
        End If
        Return Format(s, formatstr)
    End Function
    ''' <summary>
    ''' Ribbon callback that reports the toggle state from m_EnableShow.
    ''' </summary>
    Public Function btn_showFormatNumbic_RetPressed() As Boolean
        Return m_EnableShow
    End Function

    Private Sub showOff()
        m_EnableShow = False
        xlApp.StatusBar = False
        StopExcelEvent()
    End Sub

    Private Sub showOn()
        m_EnableShow = True
        xlApp.DisplayStatusBar = True
        StartExcelEvent()
    End Sub

    '启动科目金额误差段管理窗体
    Public Sub btn_AcctNumDiff()
        Dim f As New AcctNumDiff_Form
        f.Show()
    End Sub

    ''' <summary>
    ''' Event handlers that refresh the status-bar display. They act only while showOn has events
    ''' running.
    ''' </summary>
    Private Sub XL_SheetSelectionChange(sh As Object, target As Excel.Range)
        On Error Resume Next
        show_SelectionChange(sh, target)
    End Sub

    Private Sub XL_SheetActivate(sh As Object)
        On Error Resume Next
        show_SelectionChange(sh, xlApp.Selection)
    End Sub

    Private Sub XL_WorkbookActivate(wb As Excel.Workbook)
        On Error Resume Next
        show_SelectionChange(wb.ActiveSheet, xlApp.Selection) '激活之前已经改变
    End Sub

    ''' <summary>
    ''' Closing any workbook switches the display off entirely and stops the events.
    ''' </summary>
    Private Sub XL_WorkbookBeforeClose(wb As Excel.Workbook, ByRef Cancel As Boolean)
        showOff()
    End Sub
End Module
