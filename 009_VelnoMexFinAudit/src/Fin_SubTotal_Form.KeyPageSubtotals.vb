' Builds a printable copy of the active sheet's chosen rows in which each page holds at most a set
' number of data rows and no page mixes rows from different key groups. The button handler checks
' the inputs, sets the page-tracking fields and calls subtotalbykeyPage. That method copies the
' sheet, trims it to the chosen rows and walks them, calling insertTotal at each page or group
' boundary. insertTotal calls AddTotalPageRow for the subtotal rows, then uses AddHeadTail to add
' the tail and repeat the title, and adds a page break. Row indexes i and maxR are passed ByRef so
' every insertion shifts the loop's position, and pageFirstRow carries the next page's start
' between calls.
Imports Microsoft.Office.Interop.Excel
Imports VelnoMex.Component
Imports VelnoMex.Utils
Imports VelnoMex.Constant

Partial Public Class Fin_SubTotal_Form
    Inherits MyForm

    ''' <summary>
    ''' Column codes come from the field grid, and the copied sheet is rewritten in place. Errors
    ''' from reading the grid are ignored; after that they go to ErrHandler.
    ''' </summary>
    Private Sub subtotalbykeyPage(ByVal ws As Worksheet, ByVal tar As Range,
                                  minR As Integer, maxR As Integer, pageR As Integer, tarTitle As Range, tarTail As Range)
        '此方法粘贴时，列宽丢失，而且合并单元格也有问题

        On Error Resume Next

        Waiter.ShowMsg("正在操作...", "", False, 0L, False, False)

        Dim bycols As New List(Of Integer)
        Dim dicsum As New Dictionary(Of Integer, Integer)

        For Each row As DataGridViewRow In dgField1.Rows

            ' Cell 0 holds the sheet column number; cells 2 to 6 hold that column's options.
            Dim colIndex As Integer = row.Cells(0).Value
            Dim ck1 As DataGridViewCheckBoxCell = TryCast(row.Cells(2), DataGridViewCheckBoxCell)
            Dim ck2 As DataGridViewCheckBoxCell = TryCast(row.Cells(3), DataGridViewCheckBoxCell)
            Dim ck3 As DataGridViewCheckBoxCell = TryCast(row.Cells(5), DataGridViewCheckBoxCell)
            Dim ck4 As DataGridViewCheckBoxCell = TryCast(row.Cells(6), DataGridViewCheckBoxCell)
            Dim ck5 As DataGridViewComboBoxCell = TryCast(row.Cells(4), DataGridViewComboBoxCell)

            ' Columns ticked in cell 2 make up the grouping key.
            If ck1.Value = True Then bycols.Add(colIndex)
            ' Code 7 writes the last row's value followed by the label, 1 copies that value and 0
            ' writes the label. A column already in dicsum keeps its first code, because a
            ' duplicate Add fails silently under On Error Resume Next.
            If ck3.Value = True And ck4.Value = True Then
                dicsum.Add(colIndex, 7)
            Else
                If ck3.Value = True Then dicsum.Add(colIndex, 1)
                If ck4.Value = True Then dicsum.Add(colIndex, 0)
            End If

            If ck2.Value = True Then
                ' The chosen aggregate becomes codes 2 to 6 (sum, count, max, min, average), which
                ' AddTotalPageRow turns into SUBTOTAL calls.
                Select Case ck5.Value
                    Case "求和"
                        dicsum.Add(colIndex, 2)
                    Case "求个数"
                        dicsum.Add(colIndex, 3)
                    Case "最大值"
                        dicsum.Add(colIndex, 4)
                    Case "最小值"
                        dicsum.Add(colIndex, 5)
                    Case "平均值"
                        dicsum.Add(colIndex, 6)
                End Select
            End If
        Next

        On Error GoTo ErrHandler

        ' Backs up the source workbook before any change; Backup_DoOK below runs only on success.
        Backup.Backup_File(ws.Parent)
        GLB.xlApp.ScreenUpdating = False

        Dim newwb As Workbook = ws.Parent
        ' The copy goes after the last sheet, so the next line finds it at the last index.
        ws.Copy(, newwb.Worksheets(newwb.Worksheets.Count))

        Dim newws As Worksheet = newwb.Worksheets(newwb.Worksheets.Count)
        newws.Name = WorkSheetHelper.GetNearlyValidWsName(newwb, "分类分页小计")

        ' Used columns of the copy; the final padding below copies formats across them.
        Dim minC As Integer = newws.UsedRange.Column
        Dim maxC As Integer = newws.UsedRange.Column + newws.UsedRange.Columns.Count - 1

        ' Rows below maxR are deleted before rows above minR, so maxR still uses the original
        ' numbering here.
        If maxR < newws.UsedRange.Row + newws.UsedRange.Rows.Count - 1 Then
            newws.Range(newws.Rows(maxR + 1), newws.Rows(newws.UsedRange.Row + newws.UsedRange.Rows.Count - 1)).Delete()
        End If

        If minR > 1 Then
            newws.Range(newws.Rows(1), newws.Rows(minR - 1)).Delete()
        End If

        ' The data now starts at row 1. For example, minR 3 and maxR 20 leave 18 rows.
        maxR = maxR - minR + 1

        ' Clears manual page breaks copied from the source, leaving only those that insertTotal
        ' adds.
        newws.ResetAllPageBreaks()

        Dim i As Integer = 0

        ' The title goes above row 1, so i skips past it and maxR shifts by its height.
        If tarTitle IsNot Nothing Then
            AddHeadTail(newws, 1, tarTitle)
            i += tarTitle.Rows.Count
            maxR = maxR + tarTitle.Rows.Count
        End If

        Dim total_key As String = ""
        Dim page_key As String = ""
        Dim preR As Integer = i + 1
        Dim rCount As Integer = 1
        Dim addrGroup As String = ""

        ' maxR grows whenever rows are inserted, so the loop ends at the last data row after the
        ' shifts.
        While Not ((i + 1) > maxR)

            i += 1
            total_key = ""

            ' Joins the key columns with "|" separators, so "ab","c" and "a","bc" differ. With no
            ' key columns the key is always "" and all rows form one group.
            For Each col As Integer In bycols
                Dim t As String = newws.Cells(i, col).value
                If t Is Nothing Then t = ""
                total_key &= "|" & t
            Next

            If page_key = "" Then page_key = total_key

            If page_key = total_key Then

                ' rCount is one more than the rows already on the page. With pageR 3, rows 1 to 3
                ' take it to 4, and row 4 triggers the break before itself. rCount is then 2
                ' because row 4 starts the new page.
                If rCount <= pageR Then
                    rCount += 1
                Else

                    '达到分页
                    insertTotal(newws, i, maxR, pageR, addrGroup, dicsum, tarTitle, tarTail)
                    rCount = 2
                End If

            Else

                page_key = total_key

                ' When blank rows are requested and the group's last page is short, rows are
                ' inserted before the new group's first row. For example, pageR 10 and rCount 5 (4
                ' rows) adds 6 rows. i then points at that first row again.
                If ckColNull.Checked And (rCount - 1) < pageR Then

                    Dim addres As Range = newws.Range(newws.Cells(i, 1), newws.Cells(i + pageR - rCount, 1))
                    addres.EntireRow.Insert(XlInsertShiftDirection.xlShiftDown)

                    '补行---------------------join
                    i += pageR - rCount + 1
                    maxR = maxR + (pageR - rCount + 1)
                End If

                ' The total closes the finished group; addrGroup is cleared only afterwards, so
                ' the group total still includes this last page.
                insertTotal(newws, i, maxR, pageR, addrGroup, dicsum, tarTitle, tarTail)

                preR = i
                rCount = 2
                addrGroup = ""
            End If

        End While


        ' Every pass leaves rCount at least 2, so this closes the last page whenever there was at
        ' least one data row.
        If rCount > 1 Then
            i += 1

            If ckColNull.Checked And (rCount - 1) < pageR Then

                Dim addres As Range = newws.Range(newws.Cells(i, 1), newws.Cells(i + pageR - rCount, 1))
                addres.EntireRow.Insert(XlInsertShiftDirection.xlShiftDown)
                ' Only this final padding copies the formats of the last data row onto the blank
                ' rows.
                newws.Range(newws.Cells(i - 1, minC), newws.Cells(i - 1, maxC)).Copy()
                newws.Range(newws.Cells(i, minC), newws.Cells(i + pageR - rCount, maxC)).PasteSpecial(XlPasteType.xlPasteFormats, XlPasteSpecialOperation.xlPasteSpecialOperationNone)

                '补行
                i += pageR - rCount + 1
                maxR = maxR + (pageR - rCount + 1)
            End If


            insertTotal(newws, i, maxR, pageR, addrGroup, dicsum, tarTitle, tarTail)
        End If


        ' The print area is set after all insertions so that it covers the added rows.
        newws.PageSetup.PrintArea = newws.UsedRange.Address
        GLB.xlApp.ScreenUpdating = True
        Waiter.CloseForm()
        Me.Focus()
        Backup.Backup_DoOK("分类小计")
        CommHelper.MSGTT("操作完成", MsgBoxStyle.OkOnly, "表格助手")
        Exit Sub
' The new sheet is left in the workbook as it stood when the error occurred.
ErrHandler:
        GLB.xlApp.ScreenUpdating = True
        Waiter.CloseForm()
        Me.Focus()
        CommHelper.MSGTT(Err.Description, MsgBoxStyle.OkOnly, "表格助手")
    End Sub

    ''' <summary>
    ''' The totals go at row i, before the row that opens the next page. On return, i points back at
    ''' that row, now pushed below the inserted totals, tail and title, and maxR has grown by the
    ''' same amount.
    ''' </summary>
    Private Sub insertTotal(newws As Worksheet, ByRef i As Integer, ByRef maxR As Integer, pageR As Integer, ByRef addrGroup As String, dicsum As Dictionary(Of Integer, Integer),
                            tarTitle As Range, tarTail As Range)
        ' A second row holds the group's running total when the total option is ticked.
        Dim joinR As Integer = If(ckTotal1.Checked, 2, 1)

        If i >= maxR Then
            AddTotalPageRow(newws, i, pageR, dicsum, addrGroup, joinR, 2)
        Else
            AddTotalPageRow(newws, i, pageR, dicsum, addrGroup, joinR, 1)
        End If


        i += joinR
        maxR = maxR + joinR

        If tarTail IsNot Nothing Then
            AddHeadTail(newws, i, tarTail)
            i += tarTail.Rows.Count
            maxR = maxR + tarTail.Rows.Count
        End If

        Dim trCount As Integer = 0

        ' The title is repeated only while data rows remain below i, so the last page gets none.
        If i <= maxR And tarTitle IsNot Nothing Then
            AddHeadTail(newws, i, tarTitle)
            i += tarTitle.Rows.Count
            maxR = maxR + tarTitle.Rows.Count
            trCount = tarTitle.Rows.Count
        End If

        '分页
        Dim minC As Integer = newws.UsedRange.Column
        ' The break sits above the repeated title so that the next page starts with it. Without a
        ' title, the break sits straight after the tail.
        newws.HPageBreaks.Add(newws.Cells(i - trCount, minC))
    End Sub

    ''' <summary>
    ''' Inserts as many rows as tar has at row i, then copies tar's used cells there, starting at
    ''' the sheet's first used column.
    ''' </summary>
    Private Sub AddHeadTail(ws As Worksheet, i As Integer, tar As Range)
        Dim addres1 As Range = ws.Range(ws.Cells(i, 1), ws.Cells(i + tar.Rows.Count - 1, 1))
        addres1.EntireRow.Insert(XlInsertShiftDirection.xlShiftDown)
        tar = GLB.xlApp.Intersect(tar, tar.Worksheet.UsedRange)
        tar.Copy(ws.Cells(i, ws.UsedRange.Column))
    End Sub

    ''' <summary>
    ''' The page being totalled starts at pageFirstRow; btnProc1_Click sets it and the header and
    ''' tail sizes, and AddTotalPageRow moves it past the rows it inserts.
    ''' </summary>
    Private pageFirstRow As Integer, pageHeadRows As Integer, pageTailRows As Integer

    ''' <summary>
    ''' The start row must be after the title row, and the area is clipped to the used range; no
    ''' overlap gives Nothing.
    ''' </summary>
    Private Sub btnProc1_Click(sender As Object, e As EventArgs) Handles btnProc1.Click
        Dim ws As Worksheet = GLB.xlApp.ActiveSheet
        Dim sRow As Integer = nbMinR1.Value
        Dim eRow As Integer = nbMaxR1.Value
        Dim xRow As Integer = nbFRow1.Value
        If eRow < sRow Then CommHelper.MSGTT("请输入有效的处理行数", MsgBoxStyle.OkOnly, "calvevo") : Exit Sub
        If sRow <= xRow Then CommHelper.MSGTT("标题行要小于处理区域", MsgBoxStyle.OkOnly, "calvevo") : Exit Sub
        Dim tar As Range = ws.Range(ws.Cells(sRow, ws.UsedRange.Column), ws.Cells(eRow, ws.UsedRange.Column + ws.UsedRange.Columns.Count - 1))
        tar = GLB.xlApp.Intersect(ws.UsedRange, tar)
        If tar Is Nothing Then CommHelper.MSGTT("请选择有效的数据处理区域", MsgBoxStyle.OkOnly, "calvevo") : Exit Sub
        If ckTotal1.Checked And txtTotal1.Text = "" Then CommHelper.MSGTT("请输入合计显示文本", MsgBoxStyle.OkOnly, "calvevo") : Exit Sub
        Dim tarTitle As Range = If(ckTitle.Checked, Textbox_rng1.GetRange(), Nothing)
        Dim tarTail As Range = If(ckTail.Checked, Textbox_rng2.GetRange(), Nothing)
        pageHeadRows = If(tarTitle Is Nothing, 0, tarTitle.Rows.Count)
        pageTailRows = If(tarTail Is Nothing, 0, tarTail.Rows.Count)
        ' The data is moved to start at row 1 with the title above it, so the first page starts
        ' just below the title.
        pageFirstRow = pageHeadRows + 1
        subtotalbykeyPage(ws, tar, sRow, eRow, CInt(nbPageRow.Value), tarTitle, tarTail)
    End Sub

    ''' <summary>
    ''' Inserts joinR rows at row i: the page subtotal over pageFirstRow..i-1 and, when joinR is 2,
    ''' the group's running total over addrGroup (the row spans of the group's pages, e.g.
    ''' "2:11,15:18"). SUBTOTAL skips the other subtotals inside those spans.
    ''' </summary>
    Private Sub AddTotalPageRow(ByVal ws As Worksheet, ByVal i As Integer, ByVal pageR As Integer, ByVal dicsum As Dictionary(Of Integer, Integer),
                                ByRef addrGroup As String, ByVal joinR As Integer, Optional ByVal dType As Integer = 1)
        Dim beginCol As Integer = ws.UsedRange.Column
        Dim endCol As Integer = ws.UsedRange.Column + ws.UsedRange.Columns.Count - 1
        Dim br As Integer = pageFirstRow
        ' Adds this page's span, for example "2:11" then "2:11,15:18".
        addrGroup = If(addrGroup = "", "", addrGroup & ",") & br & ":" & (i - 1)
        ws.Range(ws.Cells(i, beginCol), ws.Cells(i + joinR - 1, endCol)).EntireRow.Insert(XlInsertShiftDirection.xlShiftDown)
        Dim txtSub As String = If(ckShowTxt1.Checked, txtSubTotal1.Text, "本页小计：")
        For r As Integer = 0 To joinR - 1
            Dim row As Integer = i + r
            If ckStyle1.Checked Then
                With ws.Range(ws.Cells(row, beginCol), ws.Cells(row, endCol))
                    .Interior.Color = ColorTranslator.ToOle(lblBkColor1.BackColor)
                    .Font.Color = ColorTranslator.ToOle(lblColor1.BackColor) : .Font.Bold = ckBold1.Checked : .Font.Italic = ckLean1.Checked
                End With
            End If
            Dim txt As String = If(r = 0, txtSub, txtTotal1.Text)
            For Each u In dicsum.Keys
                ' Strips the row number from a row-1 address, for example "AB1" becomes "AB".
                Dim colAdr As String = ws.Cells(1, u).Address(False, False).TrimEnd("0123456789".ToCharArray())
                ' The group row turns each span into column ranges, for example "2:11,15:18"
                ' becomes "C2:C11,C15:C18".
                Dim adr As String = If(r = 0, colAdr & br & ":" & colAdr & (i - 1),
                                       String.Join(",", addrGroup.Split(","c).Select(Function(a) colAdr & a.Replace(":", ":" & colAdr))))
                ' SUBTOTAL function numbers: 9 sum, 3 count of non-empty cells, 4 max, 5 min, 1
                ' average.
                Select Case dicsum.Item(u)
                    Case 0 : ws.Cells(row, u).value = txt
                    Case 1 : ws.Cells(row, u).value = ws.Cells(i - 1, u).value
                    Case 2 : ws.Cells(row, u).Formula = "=SUBTOTAL(9," & adr & ")"
                    Case 3 : ws.Cells(row, u).Formula = "=SUBTOTAL(3," & adr & ")"
                    Case 4 : ws.Cells(row, u).Formula = "=SUBTOTAL(4," & adr & ")"
                    Case 5 : ws.Cells(row, u).Formula = "=SUBTOTAL(5," & adr & ")"
                    Case 6 : ws.Cells(row, u).Formula = "=SUBTOTAL(1," & adr & ")"
                    Case 7 : ws.Cells(row, u).value = ws.Cells(i - 1, u).value & txt
                End Select
            Next
        Next
        ' The next page's data starts after the totals, the tail and the repeated title. For
        ' example, i 12, joinR 2, tail 1 and title 2 give row 17.
        pageFirstRow = i + joinR + pageTailRows + pageHeadRows
    End Sub

End Class
