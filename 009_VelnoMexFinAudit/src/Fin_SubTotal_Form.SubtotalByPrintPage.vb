' Inserts a subtotal row at each horizontal page break of a worksheet, and optionally a grand
' total, using per-column settings read from the field grid. subtotalbyprint turns the grid into a
' map from column to code, walks the page breaks calling AddTotalRow for each page, then widens
' the print area. AddTotalRow inserts and formats one row, then fills each mapped column according
' to its code. The workbook is backed up before the first insert and the backup is confirmed after
' the last. The window view is switched to page break preview for the run and restored on both
' exits.
Imports VelnoMex.Component
Imports VelnoMex.Constant
Imports VelnoMex.Utils
Imports Microsoft.Office.Interop

Partial Public Class Fin_SubTotal_Form
    Inherits VelnoMex.Component.MyForm

    Private Sub subtotalbyprint(ByVal ws As Excel.Worksheet, ByVal minR As Integer, ByVal maxR As Integer)
        Dim v = GLB.xlApp.ActiveWindow.View
        ' Page break preview is set before HPageBreaks is read so the break positions are laid
        ' out. The saved view is restored on both exits.
        GLB.xlApp.ActiveWindow.View = Excel.XlWindowView.xlPageBreakPreview
        Dim hs As Integer = Convert.ToInt32(nbFRow.Value)
        If ws.HPageBreaks.Count < 1 Then
            CommHelper.MSGTT("本表数据无竖行分页，无需分页小计", MsgBoxStyle.OkOnly, "报表工具")
            GLB.xlApp.ActiveWindow.View = v
            Exit Sub
        End If
        Dim dicsum As New Dictionary(Of Integer, Integer)

        ' Each grid row describes one sheet column. Cell 0 is its column index, 3 ticks an
        ' aggregate chosen in the combo at 4, 5 ticks carrying the value over, and 6 ticks writing
        ' the label.
        For Each vitem As DataGridViewRow In dgField.Rows : Dim colidx As Integer = CInt(vitem.Cells(0).Value)
            Dim rch1 = TryCast(vitem.Cells(3), DataGridViewCheckBoxCell)
            Dim rch2 = TryCast(vitem.Cells(5), DataGridViewCheckBoxCell)
            Dim rch3 = TryCast(vitem.Cells(6), DataGridViewCheckBoxCell)
            Dim rch = TryCast(vitem.Cells(4), DataGridViewComboBoxCell)
            ' Codes: 7 carries the value over and appends the label, 1 only carries the value
            ' over, 0 only writes the label. A column holds one code, so if it is also ticked for
            ' an aggregate, the aggregate is not added.
            If rch2.Value = True And rch3.Value = True Then : dicsum.Add(colidx, 7) : ElseIf rch2.Value = True Then : dicsum.Add(colidx, 1) : ElseIf rch3.Value = True Then : dicsum.Add(colidx, 0) : End If
            ' AddTotalRow turns codes 2 to 6 into SUBTOTAL function numbers 9, 3, 4, 5 and 1. A
            ' combo value not listed here leaves the column out.
            If rch1.Value = True AndAlso Not dicsum.ContainsKey(colidx) Then
                Select Case rch.Value
                    Case "求和"
                        dicsum.Add(colidx, 2)
                    Case "求个数"
                        dicsum.Add(colidx, 3)
                    Case "最大值"
                        dicsum.Add(colidx, 4)
                    Case "最小值"
                        dicsum.Add(colidx, 5)
                    Case "平均值"
                        dicsum.Add(colidx, 6)
                    Case Else
                End Select
            End If
        Next

        Backup.Backup_File(ws.Parent)

        Dim rg As Excel.Range = ws.UsedRange
        Dim minr1 As Integer = minR, i As Integer = minR, j As Integer = 1, bk As Integer = 1
        ' Each pass inserts one page subtotal at i covering rows minr1 to i-1, then moves minr1
        ' past it. Since the insert pushes the data down, maxR grows by one. Example: minR 5, maxR
        ' 100, a break at row 40 gives a row at 40 summing 5 to 39, then minr1 41 and maxR 101.
        ' With no further break, i becomes 102 and the last page sums 41 to 101.
        While i <= maxR
            If j > ws.HPageBreaks.Count Then
                i = maxR + 1 : bk = 2
            Else : i = ws.HPageBreaks(j).Location.Row
                ' When the break's Type is -4105, the subtotal goes one row above the break row.
                If ws.HPageBreaks(j).Type = -4105 Then : i = i - 1 : End If
                j = j + 1
            End If
            ' bk 2 marks the last subtotal, which takes its formats from the data row above it.
            If i > maxR Then : i = maxR + 1 : bk = 2 : End If
            AddTotalRow(ws, i, minr1, dicsum, 1, bk) : i = i + 1 : minr1 = i
            maxR = maxR + 1
        End While
        ' The grand total spans minR to the row before i, page subtotal rows included. SUBTOTAL
        ' skips cells that hold SUBTOTAL themselves, so those rows are not counted twice.
        If ckTotal.Checked Then : AddTotalRow(ws, i, minR, dicsum, 2, 2) : End If
        ' A set print area is widened over its own columns down to row i so the inserted rows
        ' print. It is rewritten only when the union adds cells.
        If ws.PageSetup.PrintArea <> "" Then
            rg = ws.Range(ws.PageSetup.PrintArea)
            Dim c As Excel.Range = ws.Range(ws.Cells(minR, rg.Column), ws.Cells(i, rg.Column + rg.Columns.Count - 1))
            Dim colu As Excel.Range = GLB.xlApp.Union(rg, c)
            If colu.Address <> rg.Address Then : ws.PageSetup.PrintArea = colu.Address : End If
        End If

        Backup.Backup_DoOK("分页小计")
        GLB.xlApp.ActiveWindow.View = v
    End Sub

    Private Sub AddTotalRow(ByVal ws As Excel.Worksheet, ByVal i As Integer, ByVal br As Integer, ByVal dicsum As Dictionary(Of Integer, Integer), Optional ByVal dType As Integer = 1, Optional SType As Integer = 1)
        Dim beginCol As Integer = ws.UsedRange.Column '第一列
        Dim endCol As Integer = ws.UsedRange.Column + ws.UsedRange.Columns.Count - 1
        Dim maxcol As Integer = ws.UsedRange.Column + ws.UsedRange.Columns.Count - 1
        Dim isStyle As Boolean = ckStyle.Checked, bkcolor = ColorTranslator.ToOle(lblBkColor.BackColor), fcolor = ColorTranslator.ToOle(lblColor.BackColor)
        Dim isBold As Boolean = ckBold.Checked, isLean As Boolean = ckLean.Checked
        ' Custom text is used when ticked, else a default chosen by the selected tab. The grand
        ' total (dType above 1) uses txtTotal instead.
        Dim txtSub As String = If(ckShowTxt.Checked, txtSubTotal.Text, If(TabControl1.SelectedIndex = 2, "本页小计：", "小计："))
        If dType > 1 Then : txtSub = txtTotal.Text : End If
        Dim excRG As Excel.Range = ws.Range(ws.Cells(i, beginCol), ws.Cells(i, endCol))
        excRG.EntireRow.Insert(Excel.XlInsertShiftDirection.xlShiftDown)
        ' The range is fetched again because the insert moves the old reference down with the
        ' shifted row.
        excRG = ws.Range(ws.Cells(i, beginCol), ws.Cells(i, endCol))
        If SType = 2 Then : excRG.Offset(-1, 0).Copy() : excRG.PasteSpecial(Excel.XlPasteType.xlPasteFormats, Excel.XlPasteSpecialOperation.xlPasteSpecialOperationNone) : End If
        If ckStyle.Checked Then : With excRG.Interior : .Color = bkcolor : End With
            With excRG.Font : .Color = fcolor : .Bold = isBold : .Italic = isLean : End With
        End If
        For Each u In dicsum.Keys
            ' The $ signs are removed so the formula holds relative references from br down to the
            ' row above the new one.
            Dim rg As Excel.Range = ws.Range(ws.Cells(br, u), ws.Cells(i - 1, u)), adr = rg.Address().Replace("$", "")
            Select Case dicsum.Item(u)
                Case 0
                    ws.Cells(i, u).value = txtSub
                Case 1
                    ' Code 1 copies the value of the page's last data row, and only in page
                    ' subtotals. In the grand total the cell stays empty.
                    If dType = 1 Then : ws.Cells(i, u).value = ws.Cells(i - 1, u).value : End If
                Case 2
                    ws.Cells(i, u).Formula = "=SUBTOTAL(9," & adr & ")"
                Case 3
                    ws.Cells(i, u).Formula = "=SUBTOTAL(3," & adr & ")"
                Case 4
                    ws.Cells(i, u).Formula = "=SUBTOTAL(4," & adr & ")"
                Case 5
                    ws.Cells(i, u).Formula = "=SUBTOTAL(5," & adr & ")"
                Case 6
                    ws.Cells(i, u).Formula = "=SUBTOTAL(1," & adr & ")"
                Case 7
                    ' Code 7 appends the label to the carried value. In the grand total only the
                    ' label is written.
                    If dType = 1 Then : ws.Cells(i, u).value = ws.Cells(i - 1, u).value & txtSub : Else : ws.Cells(i, u).value = txtSub : End If
                Case Else
            End Select
        Next
    End Sub

End Class
