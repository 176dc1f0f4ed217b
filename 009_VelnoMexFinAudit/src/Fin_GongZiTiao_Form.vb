' Builds a slip-style copy of the active worksheet: each data row below the header rows is written
' to another sheet with its own copy of the header above it and a blank spacer row of set height
' below it. Button1_Click reads the header row count and spacer height from the form and passes
' them, with a step of one row, to spByCount, which does all the work through the shared xlApp.
' When ckWrap is checked and the sheet has vertical page breaks, each row is also cut into column
' bands at those breaks, and the bands are stacked one below another. Screen updating and
' automatic calculation are switched off during the run and restored when it finishes or when the
' user stops it from the Waiter dialog.
Imports VelnoMex.Component
Imports VelnoMex.Constant
Imports VelnoMex.Utils
Imports Microsoft.Office.Interop
Public Class Fin_GongZiTiao_Form

    ''' <summary>
    ''' Defaults: spacer height 3, one header row, and later bands starting at column 3. The option
    ''' panel shows only while ckWrap is checked.
    ''' </summary>
    Private Sub Fin_GongZiTiao_Form_Load(sender As Object, e As EventArgs) Handles Me.Load
        TextBox_Num1.SetNum(3)
        TextBox_Num2.SetNum(1)
        TextBox_Num3.SetNum(3)
        Panel1.Visible = ckWrap.Checked
    End Sub

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        On Error Resume Next
        Dim iPageCount As Integer '间隔的行数
        Dim HeadRows As Integer '标题占的行数

        ' A step of one means each slip holds exactly one data row. spByCount uses this value as
        ' the number of rows per slip in its range arithmetic.
        iPageCount = 1
        HeadRows = TextBox_Num2.GetNum
        Dim SepHeight As Double = TextBox_Num1.GetNum
        Call spByCount(iPageCount, HeadRows, SepHeight)
    End Sub
    Private Sub spByCount(ByVal pageCnt As Integer, ByVal HeadRows As Integer, ByVal SepHeight As Double)
        On Error Resume Next
        Dim r As Object
        Dim timeBegin As DateTime = DateTime.Now

        Dim wk As Excel.Workbook = xlApp.ActiveWorkbook
        Dim ws As Excel.Worksheet = xlApp.ActiveSheet()
        If ws Is Nothing Then
            CommHelper.MSGTT("当前工作表无效！", MsgBoxStyle.Information, "办公助手")
            Return
        End If
        Dim NewStartCol As Integer = TextBox_Num3.GetNum '换行后的开始列
        ' This exit happens before any Excel setting is changed, so nothing needs restoring.
        If HeadRows >= ws.UsedRange.Rows.Count Then
            Return '如果标题行数大于等于总行数
        End If
        ' The last used row and column are absolute sheet positions. For example, a used range of
        ' B3:F20 has Row 3 and 18 rows, giving EndRow 20 and EndCol 6.
        Dim EndRow As Integer = ws.UsedRange.Row + ws.UsedRange.Rows.Count - 1
        Dim EndCol As Integer = ws.UsedRange.Column + ws.UsedRange.Columns.Count - 1


        '求第一个开始列值，不能隐藏
        Dim rngT As Excel.Range
        rngT = ws.Columns(NewStartCol)
        ' Moves the destination start column past hidden columns. For example, a start of 3 with
        ' column C hidden becomes 4.
        Do While rngT.Columns.Hidden
            NewStartCol = NewStartCol + 1
            rngT = ws.Columns(NewStartCol)
        Loop

        On Error Resume Next
        xlApp.ScreenUpdating = False
        xlApp.Calculation = Excel.XlCalculation.xlCalculationManual


        Call Waiter.ShowMsg("正在处理数据，请稍候", "", False, 0L, False, False)
        Dim ws2 As Excel.Worksheet
        ' ckHide appends a fresh empty sheet at the end. Otherwise the sheet is copied and its
        ' cells are cleared, so the copy keeps its column widths but no contents.
        If ckHide.Checked = True Then
            ws2 = wk.Worksheets.Add(After:=wk.Worksheets.Item(wk.Worksheets.Count))
        Else
            ws2 = WorkSheetHelper.GetCopyLastSheet(ws)
            ws2.Cells.Clear()
        End If
        ' Err is cleared around the rename so NameFailed reflects only this assignment, for
        ' example when a sheet with that name already exists. The sheet then keeps its default
        ' name, which the final message reports.
        Err.Clear()
        ws2.Name = ws.Name & "工资条"
        Dim NameFailed As Boolean = (Err.Number <> 0)
        Err.Clear()

        Dim rowCnt As Integer = 1 '新写入表的行数
        Dim SrowCnt As Integer = 0
        Dim PageCount As Integer = ws.VPageBreaks.Count
        Dim rng As Excel.Range = Nothing
        Dim rngs As Excel.Range = Nothing
        '如果选择了超版面自动换行，用以下代码
        If ckWrap.Checked = True And PageCount >= 1 Then
            Dim BeginCol As Integer = ws.UsedRange.Column
            For r = 1 + HeadRows To EndRow Step pageCnt
                SrowCnt = SrowCnt + 1
                Call Waiter.UpdateMsg("正在处理数据：" & SrowCnt.ToString() & "/" & (EndRow - HeadRows).ToString(), True)
                If (Waiter.IsStop) Then
                    Call Waiter.CloseForm()
                    Call Me.Focus()
                    CommHelper.MSGTT("用户中断处理！", vbOKOnly, "办公助手")
                    xlApp.ScreenUpdating = True
                    xlApp.DisplayAlerts = True
                    xlApp.Calculation = Excel.XlCalculation.xlCalculationAutomatic
                    Return    '如果用户中断就退出
                End If
                ' Each band runs from one break to the column before the next. For example, used
                ' columns 1 to 20 with breaks at 8 and 15 give bands 1-7, 8-14 and 15-20, that is
                ' PageCount+1 bands.
                For i = 0 To PageCount
                    Dim ColIndex As Integer
                    If i = 0 Then
                        ColIndex = BeginCol
                    Else
                        ColIndex = ws.VPageBreaks(i).Location.Column
                    End If
                    Dim EndColIndex As Integer
                    If i = PageCount Then
                        EndColIndex = EndCol
                    Else
                        EndColIndex = ws.VPageBreaks(i + 1).Location.Column - 1
                    End If
                    ' A break past the used columns would give an empty band, so banding stops
                    ' there.
                    If ColIndex > EndColIndex Then Exit For
                    Dim DestColIndex As Integer
                    ' Only the first band keeps its own column. Later bands are shifted to start
                    ' at NewStartCol.
                    If i = 0 Then
                        DestColIndex = BeginCol
                    Else
                        DestColIndex = NewStartCol
                    End If

                    If HeadRows >= 1 Then
                        ' Header cells are taken from sheet row 1 downward, within this band's
                        ' columns, and are repeated above every band.
                        rngs = ws.Range(ws.Cells(1, ColIndex), ws.Cells(HeadRows, EndColIndex))
                        rng = ws2.Cells(rowCnt, DestColIndex).resize(rngs.Rows.Count, rngs.Columns.Count)
                        rngs.Copy(rng)
                        rowCnt = rowCnt + HeadRows
                    End If
                    rngs = ws.Range(ws.Cells(r, ColIndex), ws.Cells(r + pageCnt - 1, EndColIndex))
                    rng = ws2.Cells(rowCnt, DestColIndex).resize(rngs.Rows.Count, rngs.Columns.Count)
                    rowCnt = rowCnt + pageCnt
                    rngs.Copy(rng)
                    ' Writing the value back over itself replaces the copied formulas with their
                    ' results, so the slip no longer depends on references that shifted during the
                    ' copy.
                    rng.Value = rng.Value
                Next

                '添加空行，只管高度
                ws2.Cells(rowCnt, 1).EntireRow.RowHeight = SepHeight
                rowCnt = rowCnt + 1


            Next
        Else
            '未全部转换后或未选择超版面换行，用以下代码
            For r = 1 + HeadRows To EndRow Step pageCnt
                SrowCnt = SrowCnt + 1
                Call Waiter.UpdateMsg("正在处理数据，请稍候" + vbCrLf + SrowCnt.ToString() & "/" & (EndRow - HeadRows).ToString(), True)

                If (Waiter.IsStop) Then
                    Call Waiter.CloseForm()
                    Call Me.Focus()
                    CommHelper.MSGTT("用户中断处理！", vbOKOnly, "办公助手")
                    xlApp.ScreenUpdating = True
                    xlApp.DisplayAlerts = True
                    xlApp.Calculation = Excel.XlCalculation.xlCalculationAutomatic
                    Return    '如果用户中断就退出
                End If

                If HeadRows >= 1 Then

                    '复制表头行
                    ws.Rows("1:" & HeadRows).Copy(ws2.Cells(rowCnt, 1))
                    For i As Integer = 1 To HeadRows   '按原表每行的高度来改变
                        ws2.Cells(rowCnt + i - 1, 1).EntireRow.RowHeight = ws.Rows(i).EntireRow.RowHeight
                    Next
                    rowCnt = rowCnt + HeadRows
                End If


                '复制原表内一段内容到新表
                rngs = ws.Range(ws.Cells(r, 1), ws.Cells(r + pageCnt - 1, EndCol))
                rng = ws2.Cells(rowCnt, 1).resize(rngs.Rows.Count, rngs.Columns.Count)
                rowCnt = rowCnt + pageCnt
                rngs.Copy(rng)
                rng.Value = rng.Value
                '变原表的行高
                For i As Integer = 1 To rngs.Rows.Count
                    rng.Rows(i).EntireRow.RowHeight = rngs.Rows(i).EntireRow.RowHeight
                Next
                '添加空行，只管高度
                ws2.Cells(rowCnt, 1).EntireRow.RowHeight = SepHeight
                rowCnt = rowCnt + 1
            Next

        End If

        ' This is reached only after every row has been processed. The stop branches restore these
        ' settings themselves before returning.
        xlApp.ScreenUpdating = True
        xlApp.Calculation = Excel.XlCalculation.xlCalculationAutomatic


        Call Waiter.CloseForm()
        Call Me.Focus()
        ' Elapsed time in seconds, rounded to two places; for example, 3.456 becomes 3.46.
        Dim sec1 As Double = Math.Round((DateTime.Now - timeBegin).TotalSeconds, 2)
        Call CommHelper.MSGTT("完成！共耗时" & sec1 & "秒" & If(NameFailed, vbCrLf & "无法将新工作表命名为" & ws.Name & "工资条，结果位于工作表：" & ws2.Name, ""), vbOKOnly, "办公助手")

        Return
    End Sub


    Private Sub ckWrap_CheckedChanged(sender As Object, e As EventArgs) Handles ckWrap.CheckedChanged
        Panel1.Visible = ckWrap.Checked
    End Sub
End Class
