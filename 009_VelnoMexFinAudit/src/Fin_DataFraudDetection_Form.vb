' Runs a leading-digit (Benford's law) check on the numbers in a chosen worksheet range and writes
' a 10-row by 5-column result table from a single chosen output cell. The Load handler fills the
' range box from the current Excel selection. The OK handler validates the source and output,
' backs up the output block, and reads the selection through MultiAreaDatar. It then writes either
' live worksheet formulas or values it has counted in code. Errors and the final report go through
' UserTask.
Imports Microsoft.Office.Interop
Imports VelnoMex.Component

Public Class Fin_DataFraudDetection_Form
    Private Sub Fin_DataFraudDetection_Form_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The range box starts out holding whatever is selected in the running Excel application.
        tbRng.Init(Constant.GLB.xlApp.Selection)
    End Sub

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        ' If Prepare fails, the handler returns before the Try block, so the report in Finally is
        ' not shown.
        If Not UserTask.Prepare(Me.Text, Me, "", "") Then Exit Sub
        Try
            Dim TgtRng As Excel.Range = RangeHelper.GetRangeValid(tbRng.GetRange)
            If TgtRng Is Nothing Then
                UserTask.ShowError("请选择有效区域", MsgBoxStyle.OkOnly, "表格助手")
                Exit Sub
            End If

            Dim outRng As Excel.Range = RangeHelper.InputBoxRange(Me, "请选择存放区域（仅需一个单元格）", "存放结果", "", 8)
            If outRng Is Nothing Then
                UserTask.ShowNone()
                Exit Sub
            End If

            ' Only the top-left cell of the picked range anchors the table, so picking a larger
            ' block still writes from its first cell.
            outRng = outRng.Cells(1, 1)

            ' A match here aborts before Start and before any backup, so no worksheet cell has
            ' been touched yet.
            If CheckXl.CheckIsMatch(outRng, New CheckCond() {CheckCond.CB_Cell_Empty}) Then
                UserTask.ShowError(CheckXl.CheckMsg, MsgBoxStyle.OkOnly, "表格助手")
                Exit Sub
            End If

            UserTask.Start(AppFastType.Normal, False, False)

            Dim useFormula As Boolean = ckUseFormula.Checked

            Dim mdr As New MultiAreaDatar()
            mdr.Read(TgtRng, False, True)

            ' 统计每个首位数字(1~9)在所有数值中出现的次数：
            Dim counts(9) As Integer
            ' counts has indices 0 to 9, so each digit indexes its own slot and slot 0 stays
            ' unused. totalCount equals the sum of counts(1..9) and is the denominator for the
            ' value-mode shares.
            Dim totalCount As Integer = 0
            For r = 1 To mdr.rows
                For c = 1 To mdr.cols
                    ' rectData covers rows by cols, and cells outside the selected areas are
                    ' skipped, so gaps between areas add nothing.
                    If Not mdr.IsInSelection(r, c) Then Continue For
                    Dim v = mdr.rectData(r, c)

                    ' 过滤空值/错误值：
                    If v Is Nothing Then Continue For
                    If ExcelErrorHelper.IsError(v) Then Continue For

                    ' 只识别数值：
                    Dim s As String
                    Dim d As Double
                    ' Parsing the text form means numeric text counts here, while formula mode
                    ' tests ISNUMBER and ignores text. Zero is skipped because it has no non-zero
                    ' digit.
                    If Double.TryParse(v.ToString(), d) Then
                        If d = 0 Then Continue For
                        ' Taking the absolute value drops the sign, and the first non-zero
                        ' character of the round-trip text is the leading digit even for fractions or
                        ' exponent form, e.g. 0.0042 gives 4 and 1.5E-07 gives 1.
                        s = Math.Abs(d).ToString("R")
                        For Each ch As Char In s
                            If Char.IsDigit(ch) AndAlso ch <> "0"c Then
                                Dim digit As Integer = Integer.Parse(ch.ToString())
                                If digit >= 1 AndAlso digit <= 9 Then
                                    counts(digit) += 1
                                    totalCount += 1
                                End If
                                ' Leaving at the first non-zero digit adds exactly one to counts
                                ' and totalCount for each value.
                                Exit For
                            End If
                        Next
                    End If
                Next
            Next

            ' The block is one header row plus nine digit rows, by five columns. It is backed up
            ' before anything is written to it.
            Dim resultRng As Excel.Range = outRng.Resize(10, 5)
            Backup.Backup_Rng(resultRng)
            Dim headers(4) As String
            headers(0) = "首位数字"
            headers(1) = "出现次数"
            headers(2) = "实际占比"
            headers(3) = "理论占比（本福特）"
            headers(4) = "差异值"
            For hc = 0 To 4
                outRng.Offset(0, hc).Value(Type.Missing) = headers(hc)
            Next

            Dim dataTargetRng As Excel.Range = outRng.Offset(1, 0)
            ' 输出每个首位数字的情况：
            If useFormula Then
                ' Each area's external address keeps the formula valid when the result sits on
                ' another sheet.
                For fmt_i = 1 To 9
                    Dim fmt_r = fmt_i - 1
                    dataTargetRng.Offset(fmt_r, 0).Value(Type.Missing) = fmt_i
                    ' The leading digit is INT(ABS(x)/10^INT(LOG10(ABS(x)))), e.g. 4321 gives
                    ' 4321/1000 = 4.321, so 4; cells whose test ends in an error, such as text and
                    ' blanks, count as 0 instead of an error for the whole sum.
                    Dim countFormula As String = "="
                    For Each area As Excel.Range In TgtRng.Areas
                        Dim areaAddr As String = area.Address(True, True, Excel.XlReferenceStyle.xlA1, True, Type.Missing)
                        ' Each area adds one term. A false test makes 1/0 an error, so ISNUMBER
                        ' gives 1 for a match and 0 otherwise. For example, 4321 with digit 4
                        ' gives 1/1, counted; with digit 3 it gives 1/0, not counted.
                        countFormula &= String.Format("+SUMPRODUCT(--ISNUMBER(1/(ISNUMBER({0})*(INT(ABS({0})/10^INT(LOG10(ABS({0}))))={1}))))", areaAddr, fmt_i)
                    Next
                    dataTargetRng.Offset(fmt_r, 1).Formula = countFormula
                    Dim countCellAddr As String = dataTargetRng.Offset(fmt_r, 1).Address(True, True, Excel.XlReferenceStyle.xlA1)
                    ' The ratio divides by the sum of all nine count cells. If every count is 0,
                    ' the cell shows #DIV/0!, whereas value mode writes 0.
                    Dim totalRangeAddr As String = dataTargetRng.Resize(9, 1).Offset(0, 1).Address(True, True, Excel.XlReferenceStyle.xlA1)
                    dataTargetRng.Offset(fmt_r, 2).Formula = String.Format("={0}/SUM({1})", countCellAddr, totalRangeAddr)
                    ' The expected share is log10(1+1/d): d=1 gives about 0.301, d=9 gives about
                    ' 0.046.
                    dataTargetRng.Offset(fmt_r, 3).Formula = String.Format("=LOG10(1+1/{0})", fmt_i)
                    Dim actualRatioAddr As String = dataTargetRng.Offset(fmt_r, 2).Address(True, True, Excel.XlReferenceStyle.xlA1)
                    Dim theoryRatioAddr As String = dataTargetRng.Offset(fmt_r, 3).Address(True, True, Excel.XlReferenceStyle.xlA1)
                    dataTargetRng.Offset(fmt_r, 4).Formula = String.Format("={0}-{1}", actualRatioAddr, theoryRatioAddr)
                Next
            Else
                ' Nine rows by five columns, zero-based, fill rows 2 to 10 of the result block in
                ' one write.
                Dim rData(8, 4) As Object
                For fmt_i = 1 To 9
                    Dim fmt_r = fmt_i - 1
                    Dim countVal As Integer = counts(fmt_i)
                    ' The guard gives 0 instead of NaN when no numbers were found. For example, 30
                    ' of 100 values starting with 1 gives 0.30, and the difference is 0.30 - 0.301
                    ' = -0.001.
                    Dim actualRatio As Double = If(totalCount > 0, CDbl(countVal) / totalCount, 0)
                    Dim theoryRatio As Double = Math.Log10(1 + 1 / fmt_i)
                    rData(fmt_r, 0) = fmt_i
                    rData(fmt_r, 1) = countVal
                    rData(fmt_r, 2) = actualRatio
                    rData(fmt_r, 3) = theoryRatio
                    rData(fmt_r, 4) = actualRatio - theoryRatio
                Next
                SingleAreaDatar.WriteOuterData(dataTargetRng, rData, 0, False)
            End If

            ' 设置百分比格式和差异值格式：
            resultRng.Columns(3).NumberFormat = "0.00%"
            ' The actual and theoretical shares show as percentages, but the difference column
            ' stays General, so it shows a raw fraction.
            resultRng.Columns(4).NumberFormat = "0.00%"
            resultRng.Columns(5).NumberFormat = "General"

            ' This is reached only on success; an exception skips it and is recorded and logged
            ' instead.
            Backup.Backup_DoOK(Me.Text)
        Catch ex As Exception
            UserTask.AddError(ex.Message)
            Utils.Log.Err(ex.ToString())
        Finally
            ' Finally also runs after the early Exit Sub checks inside Try, so those outcomes are
            ' reported too.
            UserTask.ShowReport()
        End Try
    End Sub

    Private Sub btnExit_Click(sender As Object, e As EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub
End Class
