' Adds or removes thousands separators in the text of the selected Excel cells. The OK handler
' validates the range, starts a task sized by its cell count and calls Process, and the task
' report is shown whatever happens. Process reads the range into a MultiAreaDatar grid. It screens
' each selected cell with CheckValue, rewrites its text with InsertThousandSepor, then backs up
' the range, sets the written cells to text format and writes the grid back. InsertThousandSepor
' reformats every digit run in a string, keeps the text around it, and can round decimals to a
' chosen count.
Imports System.Text.RegularExpressions
Imports VelnoMex.Component
Imports VelnoMex.Constant
Imports VelnoMex.Utils
Imports Microsoft.Office.Interop

Public Class Fin_ThousandSeparator_Form
    ''' <summary>
    ''' On Error Resume Next lets the form open even if the current selection cannot initialise the
    ''' range box.
    ''' </summary>
    Private Sub Fin_ThousandCharacters_Form_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        On Error Resume Next
        txtRng.Init(GLB.xlApp.Selection)
    End Sub

    Private Sub BtnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Close()
    End Sub

    Private Sub BtnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        ' If preparation fails, the Try/Finally below is never entered, so no task starts and no
        ' report is shown.
        If Not Task.Prepare(Text, Me, "", "") Then Exit Sub

        Try

            Try

                Dim rng As Excel.Range
                rng = RangeHelper.GetRangeValid(txtRng.GetRange())
                ' Exit Sub inside the Try still runs the Finally, so the report is shown after
                ' this error and after a failed check below.
                If rng Is Nothing Then Task.ShowError("请选择有效区域", MsgBoxStyle.OkOnly, "数据助手") : Exit Sub
                ' OrElse stops at the first condition that matches, and the message shown is
                ' whatever CheckXl.CheckMsg holds at that point.
                If CheckXl.CheckCommCondition(rng) OrElse
                   CheckXl.CheckIsMatch(rng, CheckCond.CellWrite) OrElse
                   CheckXl.CheckIsMatch(rng, CheckCond.CellProtect) OrElse
                   CheckXl.CheckIsMatch(rng, CheckCond.WorkSheet_Protect) OrElse
                   CheckXl.CheckIsMatch(rng, CheckCond.Selectiion_MultiArea) Then Task.ShowError(CheckXl.CheckMsg, MsgBoxStyle.OkOnly, "数据助手") : Exit Sub
                ' The task is sized by CountLarge, the number of cells in the range.
                Task.Start(AppFastType.HugeData, rng.CountLarge)

                Process(rng, rbtnAdd.Checked, cbxDecimal.Checked, numDecimal.Value)

            Catch ex As Exception
                ' Errors go into the report and are logged in full rather than raised further.
                Task.AddError("出现错误：" & ex.Message)
                Log.Err(Text & " " & ex.ToString)
            End Try

        Finally
            Task.ShowReport()
        End Try

    End Sub

    Private Sub Process(rng As Excel.Range, isAdd As Boolean, inDecimal As Boolean, num As Integer)
        Dim errMsg As String = ""
        Dim datar As New MultiAreaDatar
        datar.Read(rng, False, False)

        With datar
            ' The grid is 1-based, and IsInSelection limits the work to cells that are actually
            ' selected.
            For i = 1 To .rows
                For j = 1 To .cols
                    If Not .IsInSelection(i, j) Then Continue For
                    ' Error and date cells get a tip and lose their selection flag, so the write
                    ' below leaves them untouched.
                    If Not CheckValue(.rectData(i, j), errMsg) Then Task.AddTip(errMsg, .GetReportCellInfo(i, j)) : .RemoveSelectionFlag(i, j) : Continue For
                    Dim str As String = .rectData(i, j)?.ToString()
                    ' Blank cells are skipped without a tip.
                    If String.IsNullOrEmpty(str) Then Continue For
                    ' On failure the grid keeps the cell's original value and only a tip is added,
                    ' because str is a separate local.
                    If InsertThousandSepor(str, isAdd, inDecimal, num, errMsg) Then
                        .rectData(i, j) = str
                    Else
                        Task.AddTip(errMsg, .GetReportCellInfo(i, j))
                    End If
                Next
            Next
        End With
        ' Backup_Rng runs before any format or value changes, and Backup_DoOK runs only after the
        ' write.
        Backup.Backup_Rng(rng)
        ' Text format keeps results such as "1,234.50" as typed. Otherwise Excel would turn
        ' them back into numbers. Skipped error and date cells are neither formatted nor written.
        For Each r As Excel.Range In datar.GetWriteFlagRangeLst() : r.NumberFormat = "@" : Next
        datar.Write(rng, True)
        Backup.Backup_DoOK("添加千位符")

    End Sub


    ''' <summary>
    ''' Consumes str match by match: the text before each number and the reformatted number move
    ''' into retStr, and the text after the last number is appended at the end, e.g. "Total
    ''' 1234567.5 kg" becomes "Total 1,234,567.5 kg".
    ''' </summary>
    Private Function InsertThousandSepor(ByRef str As String, isAdd As Boolean, inDecimal As Boolean, num As Integer, ByRef errMsg As String) As Boolean
        Try
            Dim retStr As String = String.Empty
            Dim mtchs As MatchCollection

            '科学计数法先转换成小数
            If Regex.IsMatch(str, "^[+-]?\d+(\.\d+)?[eE][+-]?\d+$") Then
                ' The converted value always uses num decimals, even when rounding is off, e.g.
                ' "1.5E3" with num 2 becomes "1500.00" under a culture with a '.' decimal point.
                Dim d As Double = Double.Parse(str, Globalization.NumberStyles.Float)
                str = d.ToString("F" & num.ToString())
            End If

            '正则表达式，匹配格式为数字（包括逗号、小数点）
            mtchs = Regex.Matches(str, "\d+(\,\d+)*(\.\d+)*")
            ' A string with no digits fails the cell.
            If mtchs.Count <= 0 Then
                errMsg = "未检测到数值"
                Return False
            End If
            For Each mtch As Match In mtchs
                Dim sNum As String = mtch.Value
                ' A match such as "1.2.3" has two points and fails the whole cell.
                If sNum.IndexOf(".") <> sNum.LastIndexOf(".") Then
                    errMsg = "存在不规范数值"
                    Return False
                End If

                '获取数字的位置，将数字前面的部分先放到结果字符串里
                Dim iNumIndex As Integer = str.IndexOf(sNum)
                ' Because str is cut after each match, IndexOf finds this match in the text that
                ' remains.
                retStr &= str.Substring(0, iNumIndex)

                '将str数值部分的前面部分去掉，一直循环，原始的str数值前的部分将一直放到结果里面
                str = str.Substring(iNumIndex + sNum.Length)

                '格式化数值千分位，先去逗号（处理存在多个逗号的情况）
                sNum = sNum.Replace(",", "")

                Dim iDecimalIndex As Integer = sNum.IndexOf(".")
                ' With no point, the index becomes the length and the decimal part is empty; it
                ' can't be 0 because every match starts with a digit.
                iDecimalIndex = If(iDecimalIndex > 0, iDecimalIndex, sNum.Length)

                If isAdd Then
                    Dim sInteger As String = sNum.Substring(0, iDecimalIndex)
                    Dim sDecimal As String = sNum.Substring(iDecimalIndex)
                    If inDecimal Then
                        If num = 0 Then
                            ' With num 0 the fraction is rounded half away from zero and carried
                            ' into the integer, e.g. "12.5" gives "13" and "12.4" gives "12".
                            If Math.Round(Convert.ToDouble("0" & sDecimal), MidpointRounding.AwayFromZero) >= 1 Then sInteger = (Convert.ToInt64(sInteger) + 1).ToString()
                            sDecimal = String.Empty
                        ElseIf sDecimal.Length >= 0 Then
                            ' With no fraction, num zeros are added ("12" with num 2 gives
                            ' "12.00"); a shorter fraction is padded instead (".5" gives ".50").
                            If sDecimal.Length = 0 Then
                                sDecimal = "." & String.Concat(Enumerable.Repeat("0", num))
                            ElseIf sDecimal.Length >= num + 1 Then
                                '保留多位小数，四舍五入
                                sDecimal = Math.Round(Convert.ToDouble("0" & sDecimal), num, MidpointRounding.AwayFromZero).ToString("F" & num.ToString())
                                ' Rounding ".456" to 2 gives "0.46", so ".46" is kept; ".996"
                                ' gives "1.00", so the integer goes up by one and the fraction
                                ' becomes ".00".
                                If CStr(sDecimal(0)) = "0" Then
                                    sDecimal = sDecimal.Substring(1)
                                Else
                                    '小数进位四舍五入，非整数
                                    sInteger = (Convert.ToInt64(sInteger) + 1).ToString()
                                    sDecimal = "." & String.Concat(Enumerable.Repeat("0", num))
                                End If
                            Else
                                ' 小于保留小数长度末尾添加0
                                sDecimal = sDecimal & String.Concat(Enumerable.Repeat("0", num - sDecimal.Length + 1))
                            End If
                        End If
                    End If
                    '整数部分，从右往左添加“，”
                    Dim iBegin As Integer = 1
                    ' A comma goes where the digits to its right number a multiple of three, and
                    ' the index steps past each inserted comma; starting at 1 prevents a leading
                    ' comma, e.g. "1234567" becomes "1,234,567".
                    Do While iBegin <= sInteger.Length - 1
                        If sInteger.Substring(iBegin).Length < 3 Then Exit Do
                        If sInteger.Substring(iBegin).Length Mod 3 = 0 Then
                            sInteger = sInteger.Insert(iBegin, ",")
                            iBegin += 1
                        End If
                        iBegin += 1
                    Loop
                    retStr &= sInteger & sDecimal
                Else
                    ' Commas were already stripped above, so removal writes the digits back
                    ' unchanged, e.g. "1,234.50" becomes "1234.50".
                    retStr &= sNum.Substring(0, iDecimalIndex).Replace(",", "") & sNum.Substring(iDecimalIndex)
                End If
            Next
            str = retStr & str
            Return True
        Catch ex As Exception
            ' The caller ignores str on False, so clearing it here never reaches the grid.
            str = Nothing
            Log.Err("千分位：" & ex.ToString())
            errMsg = "处理出错"
            Return False
        End Try
    End Function

    ''' <summary>
    ''' 添加千位符错误检查
    ''' </summary>
    Private Function CheckValue(obj As Object, ByRef errMsg As String) As Boolean
        ' Error values and DateTime values fail with a message; everything else passes this check.
        If ExcelErrorHelper.IsError(obj) Then errMsg = "该单元格为错误值，跳过" : Return False
        If TypeOf obj Is DateTime Then errMsg = "该单元格为日期或者时间，跳过" : Return False
        Return True
    End Function


End Class
