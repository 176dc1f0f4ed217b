' Lets the user set up subtotals for the active Excel worksheet through two parallel grids, each
' listing the visible columns of the sheet's used range with option checkboxes and an aggregate
' combo. On load, the row spinners on both tabs are seeded from the used range, the header cells
' are styled, and both grids are filled. Each refresh icon later rebuilds only its own grid from
' its own spinners. The two grids share a column layout (0 sheet column number, 1 header text,
' 2/3/5/6 checkboxes, 4 aggregate combo, 7 remembered aggregate) and share one set of edit
' handlers that keep the checkboxes consistent.
Imports Microsoft.Office.Interop
Imports VelnoMex.Utils
Partial Public Class Fin_SubTotal_Form
    Inherits VelnoMex.Component.MyForm

    Private Sub Fin_SubTotal_Form_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        TabControl1.SelectedIndex = 0
        Panel3.Visible = False
        ' Sets Panel4's top so that its bottom edge sits at the vertical middle of GroupBox1.
        Panel4.Top = GroupBox1.Top + GroupBox1.Height / 2 - Panel4.Height
        Dim ws As Excel.Worksheet = CType(Constant.GLB.xlApp.ActiveSheet, Excel.Worksheet)
        Dim uRng As Excel.Range = ws.UsedRange
        ' MaxR is the last used row. For a used range starting at row 1 with 50 rows, minR is 1
        ' and MaxR is 50, so the spinners become 2, 50 and 1.
        Dim minR As Integer = uRng.Row, MaxR As Integer = uRng.Row + uRng.Rows.Count - 1
        nbMinR.Value = minR + 1
        ' If the used range is a single row, MaxR is below minR + 1, so the upper bound is raised
        ' to minR + 1 to keep the range from being inverted.
        nbMaxR.Value = If(MaxR < minR + 1, minR + 1, MaxR)
        nbFRow.Value = minR
        ' Columns 3 and 4 are tinted LightCyan and columns 5 and 6 Thistle, in both grids.
        Dim cellHd As DataGridViewHeaderCell = dgField.Columns(3).HeaderCell
        cellHd.Style.BackColor = Color.LightCyan
        cellHd = dgField.Columns(4).HeaderCell
        cellHd.Style.BackColor = Color.LightCyan
        cellHd = dgField.Columns(5).HeaderCell
        cellHd.Style.BackColor = Color.Thistle
        cellHd = dgField.Columns(6).HeaderCell
        cellHd.Value = " 显示 " & vbCrLf & """小计"""
        cellHd.Style.BackColor = Color.Thistle

        ' The second tab's spinners get the same defaults as the first tab's.
        nbMinR1.Value = minR + 1
        nbMaxR1.Value = If(MaxR < minR + 1, minR + 1, MaxR)
        nbFRow1.Value = minR
        cellHd = dgField1.Columns(3).HeaderCell
        cellHd.Style.BackColor = Color.LightCyan
        cellHd = dgField1.Columns(4).HeaderCell
        cellHd.Style.BackColor = Color.LightCyan
        cellHd = dgField1.Columns(5).HeaderCell
        cellHd.Style.BackColor = Color.Thistle
        cellHd = dgField1.Columns(6).HeaderCell
        cellHd.Value = " 显示 " & vbCrLf & """小计"""
        cellHd.Style.BackColor = Color.Thistle
        ' Type 3 fills both grids, using the first used row as the header row.
        initgridview(ws, minR, minR, 3)
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click, btnExit.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' The type argument picks the target: 1 rebuilds dgField only, 2 rebuilds dgField1 only, and 3
    ''' rebuilds both.
    ''' </summary>
    Private Sub initgridview(ByVal ws As Excel.Worksheet, ByVal minR As Integer, ByVal titleR As Integer, Optional ByVal type As Integer = 3)
        If type <> 2 Then dgField.Rows.Clear()
        If type > 1 Then dgField1.Rows.Clear()
        Dim uRng As Excel.Range = ws.UsedRange
        Dim minC As Integer = uRng.Column, MaxC As Integer = uRng.Column + uRng.Columns.Count - 1
        For iCol As Integer = minC To MaxC
            If ws.Columns(iCol).Hidden Then Continue For
            ' The cell below the header row supplies the sample value used to decide whether the
            ' column is numeric.
            Dim fName As String = ws.Cells(titleR, iCol).value
            Dim cellFmt As String = ws.Cells(titleR + 1, iCol).value
            Dim iTmp As Integer = 1
            ' When the header cell is empty, the loop climbs upward one row at a time, reading no
            ' higher than row 1, until it finds text. A column with no text in any of those rows
            ' gets no grid row.
            While fName Is Nothing And titleR > iTmp
                fName = ws.Cells(titleR - iTmp, iCol).value : iTmp += 1
            End While
            If fName IsNot Nothing Then
                Dim r As DataGridViewRow
                If type <> 2 Then
                    r = New DataGridViewRow
                    r.CreateCells(dgField)
                    r.Cells(0).Value = iCol
                    r.Cells(1).Value = fName
                    r.Cells(2).Value = False
                    ' A numeric sample outside sheet column 1 starts with column 3 ticked and the
                    ' combo set to the default aggregate. Column 1 instead starts with column 6
                    ' ticked. Column 7 always starts with the default aggregate so that it can be
                    ' restored later.
                    r.Cells(3).Value = If(iCol <> 1 AndAlso IsNumeric(cellFmt), True, False)
                    r.Cells(4).Value = If(iCol = 1 Or Not IsNumeric(cellFmt), "", "求和")
                    r.Cells(5).Value = False
                    r.Cells(6).Value = iCol = 1
                    r.Cells(7).Value = "求和"
                    dgField.Rows.Add(r)
                End If
                If type > 1 Then
                    r = New DataGridViewRow
                    r.CreateCells(dgField1)
                    r.Cells(0).Value = iCol
                    r.Cells(1).Value = fName
                    r.Cells(2).Value = False
                    r.Cells(3).Value = If(iCol <> 1 AndAlso IsNumeric(cellFmt), True, False)
                    r.Cells(4).Value = If(iCol = 1 Or Not IsNumeric(cellFmt), "", "求和")
                    r.Cells(5).Value = False
                    r.Cells(6).Value = iCol = 1
                    r.Cells(7).Value = "求和"
                    dgField1.Rows.Add(r)
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Rebuilds only the first grid, treating the first tab's nbFRow value as the header row.
    ''' </summary>
    Private Sub btnReflash_Click(sender As Object, e As EventArgs) Handles PictureInfo1.Click
        Dim ws As Excel.Worksheet = CType(Constant.GLB.xlApp.ActiveSheet, Excel.Worksheet)
        Dim minR As Integer = Convert.ToInt32(nbMinR.Value)
        Dim fRow As Integer = Convert.ToInt32(nbFRow.Value)
        initgridview(ws, minR, fRow, 1)
    End Sub
    Private Sub PictureInfo2_Click(sender As Object, e As EventArgs) Handles PictureInfo2.Click
        Dim ws As Excel.Worksheet = CType(Constant.GLB.xlApp.ActiveSheet, Excel.Worksheet)
        Dim minR As Integer = Convert.ToInt32(nbMinR1.Value)
        Dim fRow As Integer = Convert.ToInt32(nbFRow1.Value)
        initgridview(ws, minR, fRow, 2)
    End Sub
    ''' <summary>
    ''' The style options can be edited only while their checkbox is ticked.
    ''' </summary>
    Private Sub ckStyle_CheckedChanged(sender As Object, e As EventArgs) Handles ckStyle.CheckedChanged
        Panel2.Enabled = ckStyle.Checked
    End Sub
    Private Sub ckStyle1_CheckedChanged(sender As Object, e As EventArgs) Handles ckStyle1.CheckedChanged
        Panel5.Enabled = ckStyle1.Checked
    End Sub
    Private Sub dgField_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles dgField.CellValueChanged, dgField1.CellValueChanged
        Dim dgt As DataGridView = CType(sender, DataGridView)
        ' A RowIndex below zero means the header row, which has no option cells.
        If e.RowIndex < 0 Then Exit Sub
        Dim r As DataGridViewRow = dgt.Rows(e.RowIndex)
        Dim c2 As DataGridViewCheckBoxCell = TryCast(r.Cells(2), DataGridViewCheckBoxCell)
        Dim c3 As DataGridViewCheckBoxCell = TryCast(r.Cells(3), DataGridViewCheckBoxCell)
        Dim c5 As DataGridViewCheckBoxCell = TryCast(r.Cells(5), DataGridViewCheckBoxCell)
        Dim c6 As DataGridViewCheckBoxCell = TryCast(r.Cells(6), DataGridViewCheckBoxCell)
        Dim c4 As DataGridViewComboBoxCell = TryCast(r.Cells(4), DataGridViewComboBoxCell)
        Select Case e.ColumnIndex
            ' Columns 2 and 3 exclude each other. Ticking column 2 clears column 3.
            Case 2
                If c2.Value = True Then
                    c3.Value = False
                End If
            Case 3
                ' Ticking column 3 clears and locks columns 5 and 6 and unlocks the combo,
                ' restoring the aggregate saved in column 7. Unticking it empties and locks the
                ' combo and unlocks columns 5 and 6.
                If c3.Value = True Then
                    c2.Value = False : c5.Value = False : c6.Value = False
                    c4.ReadOnly = False : c4.Value = r.Cells(7).Value : c5.ReadOnly = True : c6.ReadOnly = True
                Else
                    c4.ReadOnly = True : c4.Value = "" : c5.ReadOnly = False : c6.ReadOnly = False
                End If
            Case 4
                ' A non-empty combo choice is saved into column 7, so it survives the column 3
                ' checkbox being unticked and ticked again.
                If c4.Value <> "" Then
                    r.Cells(7).Value = c4.Value
                End If
            Case 5
                ' Column 5 is reverted to False while column 3 is ticked.
                If c3.Value = True And c5.Value = True Then
                    c5.Value = False
                ElseIf c5.Value = True Then
                End If
            Case 6
                If c3.Value = True And c6.Value = True Then
                    c6.Value = False
                ElseIf c6.Value = True Then
                    ' Column 6 allows only one ticked row per grid, so ticking it clears every
                    ' other row. Each cleared cell re-enters this handler with a False value,
                    ' which changes nothing further.
                    For I As Integer = 0 To dgt.Rows.Count - 1
                        If I <> e.RowIndex Then
                            r = dgt.Rows(I)
                            r.Cells(6).Value = False
                        End If
                    Next
                End If
        End Select

    End Sub

    ''' <summary>
    ''' New rows get the same lock state that the value-change handler applies on edits. Only the
    ''' row at e.RowIndex is checked, which covers initgridview because it adds one row per call.
    ''' </summary>
    Private Sub dgField_RowsAdded(sender As Object, e As DataGridViewRowsAddedEventArgs) Handles dgField.RowsAdded, dgField1.RowsAdded
        Dim dgt As DataGridView = CType(sender, DataGridView)
        If e.RowIndex < 0 Then Exit Sub
        Dim r As DataGridViewRow = dgt.Rows(e.RowIndex)
        Dim c2 As DataGridViewCheckBoxCell = TryCast(r.Cells(2), DataGridViewCheckBoxCell)
        Dim c3 As DataGridViewCheckBoxCell = TryCast(r.Cells(3), DataGridViewCheckBoxCell)
        Dim c5 As DataGridViewCheckBoxCell = TryCast(r.Cells(5), DataGridViewCheckBoxCell)
        Dim c6 As DataGridViewCheckBoxCell = TryCast(r.Cells(6), DataGridViewCheckBoxCell)
        Dim c4 As DataGridViewComboBoxCell = TryCast(r.Cells(4), DataGridViewComboBoxCell)
        If c3.Value = True Then
            c2.Value = False : c5.Value = False : c6.Value = False
            c4.ReadOnly = False : c5.ReadOnly = True : c6.ReadOnly = True
        Else
            c4.ReadOnly = True
        End If
    End Sub

    ''' <summary>
    ''' Checkbox and combo edits would otherwise commit only when the cell loses focus. Committing
    ''' while the cell is dirty makes CellValueChanged fire as soon as the user clicks.
    ''' </summary>
    Private Sub dgField_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles dgField.CurrentCellDirtyStateChanged, dgField1.CurrentCellDirtyStateChanged
        Dim dgt As DataGridView = CType(sender, DataGridView)
        If dgt.IsCurrentCellDirty Then
            dgt.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub

    ''' <summary>
    ''' Shared by both color labels. The chosen color is kept as the clicked label's BackColor.
    ''' </summary>
    Private Sub lblColor_Click(sender As Object, e As EventArgs) Handles lblColor.Click, lblColor1.Click
        On Error GoTo Err
        Dim infoLbl As Label = CType(sender, Label)
        If ColorDialog1.ShowDialog() = DialogResult.OK Then
            infoLbl.BackColor = ColorDialog1.Color
        End If
        Exit Sub
Err:
        ' Error number 32755 ends the handler silently. Any other error is reported through
        ' CommHelper.PR.
        If Err.Number = 32755 Then Exit Sub
        CommHelper.PR("color:" & Err.Description)
    End Sub

End Class
