' Inserts subtotal rows into the active Excel worksheet using options chosen on this form. The
' small handlers keep the option controls consistent, and the context-menu handlers set the
' per-field flags held in the dgField grid. Button1 checks the row range and then picks a routine
' by tab: grouping by key columns, grouping by a fixed number of rows, or subtotalbyprint. Both
' grouping routines turn the grid into a map from column number to a total code. They call
' Backup.Backup_File before editing, insert totals through AddTotalRow while moving maxR down, and
' finish with Backup.Backup_DoOK.
Imports Microsoft.Office.Interop.Excel
Imports VelnoMex.Component
Imports VelnoMex.Utils.CommHelper
Imports VelnoMex.Constant.GLB

Partial Public Class Fin_SubTotal_Form
    Inherits Component.MyForm

    Private Sub lblBkColor_Click(sender As Object, e As EventArgs) Handles lblBkColor.Click, lblBkColor1.Click
        On Error GoTo ErrHandler
        ' One handler serves both labels, so the chosen colour goes to whichever label raised the
        ' click.
        Dim thiscolor As System.Windows.Forms.Label = sender
        If ColorDialog1.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub
        thiscolor.BackColor = ColorDialog1.Color
        Exit Sub
ErrHandler:
        ' Error 32755 leaves quietly; any other error is reported through PR.
        If Err.Number = 32755 Then Exit Sub
        PR("color:" & Err.Description)
    End Sub

    Private Sub ckShowTxt_CheckedChanged(sender As Object, e As EventArgs) Handles ckShowTxt.CheckedChanged
        txtSubTotal.Visible = ckShowTxt.Checked
    End Sub

    Private Sub ckShowTxt1_CheckedChanged(sender As Object, e As EventArgs) Handles ckShowTxt1.CheckedChanged
        txtSubTotal1.Visible = ckShowTxt1.Checked
    End Sub

    Private Sub ckTotal_CheckedChanged(sender As Object, e As EventArgs) Handles ckTotal.CheckedChanged
        txtTotal.Visible = ckTotal.Checked
    End Sub

    Private Sub ckTotal1_CheckedChanged(sender As Object, e As EventArgs) Handles ckTotal1.CheckedChanged
        txtTotal1.Visible = ckTotal1.Checked
    End Sub

    Private Sub ckTitle_CheckedChanged(sender As Object, e As EventArgs) Handles ckTitle.CheckedChanged
        Textbox_rng1.Enabled = ckTitle.Checked
    End Sub

    Private Sub ckTail_CheckedChanged(sender As Object, e As EventArgs) Handles ckTail.CheckedChanged
        Textbox_rng2.Enabled = ckTail.Checked
    End Sub

    Private Sub nbFRow_ValueChanged(sender As Object, e As EventArgs) Handles nbFRow.ValueChanged
        ' Keeps the start row strictly below the title row: with nbFRow set to 3 and nbMinR at 3,
        ' nbMinR becomes 4 and cannot go lower. Lowering nbFRow only lowers the minimum and leaves
        ' nbMinR where it is.
        If nbFRow.Value >= nbMinR.Value Then nbMinR.Value = nbFRow.Value + 1
        nbMinR.Minimum = nbFRow.Value + 1
    End Sub

    Private Sub nbMinR_ValueChanged(sender As Object, e As EventArgs) Handles nbMinR.ValueChanged
        ' Keeps the end row at or after the start row by raising it and its minimum together.
        If nbMaxR.Value < nbMinR.Value Then nbMaxR.Value = nbMinR.Value
        nbMaxR.Minimum = nbMinR.Value
    End Sub

    Private Sub nbFRow1_ValueChanged(sender As Object, e As EventArgs) Handles nbFRow1.ValueChanged
        ' Same rule as nbFRow, applied to the controls on the second tab.
        If nbFRow1.Value >= nbMinR1.Value Then nbMinR1.Value = nbFRow1.Value + 1
        nbMinR1.Minimum = nbFRow1.Value + 1
    End Sub

    Private Sub nbMinR1_ValueChanged(sender As Object, e As EventArgs) Handles nbMinR1.ValueChanged
        ' Same rule as nbMinR, applied to the second tab's end row.
        If nbMaxR1.Value < nbMinR1.Value Then nbMaxR1.Value = nbMinR1.Value
        nbMaxR1.Minimum = nbMinR1.Value
    End Sub

    Private Sub 全选ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 全选ToolStripMenuItem.Click
        ' Commits any cell being edited so the loop does not overwrite, or get overwritten by, a
        ' pending edit. Grid columns: 0 holds the sheet column number, 2 the key flag, 3 the total
        ' flag, 4 the function combo, and 5 and 6 two further flags.
        dgField.EndEdit()
        For i As Integer = 0 To dgField.Rows.Count - 1
            Dim dr As DataGridViewRow = dgField.Rows(i)
            Dim cb As DataGridViewCheckBoxCell = TryCast(dr.Cells(2), DataGridViewCheckBoxCell)
            Dim cbc As DataGridViewCheckBoxCell = TryCast(dr.Cells(3), DataGridViewCheckBoxCell)
            Dim cbs1 As DataGridViewCheckBoxCell = TryCast(dr.Cells(5), DataGridViewCheckBoxCell)
            Dim cbs2 As DataGridViewCheckBoxCell = TryCast(dr.Cells(6), DataGridViewCheckBoxCell)
            Dim cb2 As DataGridViewComboBoxCell = TryCast(dr.Cells(4), DataGridViewComboBoxCell)
            ' Every field becomes a totalled field, so the key flag and flags 5 and 6 are cleared
            ' and locked, and only the function combo stays editable.
            cbc.Value = True : cb.Value = False : cbs1.Value = False : cbs2.Value = False
            cb2.ReadOnly = False : cbs1.ReadOnly = True : cbs2.ReadOnly = True
        Next
    End Sub

    Private Sub 反选ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 反选ToolStripMenuItem.Click
        dgField.EndEdit()
        For i As Integer = 0 To dgField.Rows.Count - 1
            Dim dr As DataGridViewRow = dgField.Rows(i)
            Dim cb As DataGridViewCheckBoxCell = TryCast(dr.Cells(2), DataGridViewCheckBoxCell)
            Dim cbc As DataGridViewCheckBoxCell = TryCast(dr.Cells(3), DataGridViewCheckBoxCell)
            Dim cbs1 As DataGridViewCheckBoxCell = TryCast(dr.Cells(5), DataGridViewCheckBoxCell)
            Dim cbs2 As DataGridViewCheckBoxCell = TryCast(dr.Cells(6), DataGridViewCheckBoxCell)
            Dim cb2 As DataGridViewComboBoxCell = TryCast(dr.Cells(4), DataGridViewComboBoxCell)
            ' Toggles the total flag; fields that become totalled lose their key and 5/6 flags,
            ' while fields that stop being totalled keep their 5/6 values and make them editable
            ' again.
            cbc.Value = Not cbc.Value
            If cbc.Value = True Then
                cb.Value = False : cbs1.Value = False : cbs2.Value = False
                cb2.ReadOnly = False : cbs1.ReadOnly = True : cbs2.ReadOnly = True
            Else
                cb2.ReadOnly = True : cbs1.ReadOnly = False : cbs2.ReadOnly = False
            End If

        Next
    End Sub

    Private Sub 全不选ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 全不选ToolStripMenuItem.Click
        dgField.EndEdit()
        For i As Integer = 0 To dgField.Rows.Count - 1
            Dim dr As DataGridViewRow = dgField.Rows(i)
            Dim cb As DataGridViewCheckBoxCell = TryCast(dr.Cells(2), DataGridViewCheckBoxCell)
            Dim cbc As DataGridViewCheckBoxCell = TryCast(dr.Cells(3), DataGridViewCheckBoxCell)
            Dim cbs1 As DataGridViewCheckBoxCell = TryCast(dr.Cells(5), DataGridViewCheckBoxCell)
            Dim cbs2 As DataGridViewCheckBoxCell = TryCast(dr.Cells(6), DataGridViewCheckBoxCell)
            Dim cb2 As DataGridViewComboBoxCell = TryCast(dr.Cells(4), DataGridViewComboBoxCell)
            ' Only the total flag is cleared; key flags are left untouched.
            cbc.Value = False
            cbs1.ReadOnly = False : cbs2.ReadOnly = False : cb2.ReadOnly = True
        Next
    End Sub

    Private Sub 除分类外全选ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 除分类外全选ToolStripMenuItem.Click
        dgField.EndEdit()
        For i As Integer = 0 To dgField.Rows.Count - 1
            Dim dr As DataGridViewRow = dgField.Rows(i)
            Dim cb As DataGridViewCheckBoxCell = TryCast(dr.Cells(2), DataGridViewCheckBoxCell)
            Dim cbc As DataGridViewCheckBoxCell = TryCast(dr.Cells(3), DataGridViewCheckBoxCell)
            Dim cbs1 As DataGridViewCheckBoxCell = TryCast(dr.Cells(5), DataGridViewCheckBoxCell)
            Dim cbs2 As DataGridViewCheckBoxCell = TryCast(dr.Cells(6), DataGridViewCheckBoxCell)
            Dim cb2 As DataGridViewComboBoxCell = TryCast(dr.Cells(4), DataGridViewComboBoxCell)
            ' Key fields become untotalled and keep their 5/6 values as editable; all other fields
            ' become totalled with 5/6 cleared and locked. The combo stays editable in every row.
            Dim bCh As Boolean = cb.Value
            cbc.Value = Not bCh
            cbs1.Value = If(bCh, cbs1.Value, False) : cbs2.Value = If(bCh, cbs2.Value, False)
            cb2.ReadOnly = False : cbs1.ReadOnly = Not bCh : cbs2.ReadOnly = Not bCh
        Next
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim ws As Worksheet = xlApp.ActiveSheet
        Dim sRow As Integer = nbMinR.Value
        Dim eRow As Integer = nbMaxR.Value
        Dim xRow As Integer = nbFRow.Value
        ' Both checks run before the sheet is touched, so bad input leaves the workbook unchanged.
        If eRow < sRow Then MSGTT("请输入有效的处理行数", MsgBoxStyle.OkOnly, "calvevo") : Exit Sub
        If sRow <= xRow Then MSGTT("标题行要小于处理区域", MsgBoxStyle.OkOnly, "calvevo") : Exit Sub
        ' The range spans all used columns; Intersect returns Nothing when the chosen rows lie
        ' wholly outside the used range.
        Dim fCol As Integer = ws.UsedRange.Column
        Dim eCol As Integer = ws.UsedRange.Column + ws.UsedRange.Columns.Count - 1
        Dim rng As Range = ws.Range(ws.Cells(sRow, fCol), ws.Cells(eRow, eCol))
        rng = xlApp.Intersect(ws.UsedRange, rng)
        If rng Is Nothing Then MSGTT("请选择有效的数据处理区域", MsgBoxStyle.OkOnly, "calvevo") : Exit Sub
        ' Total text is required only when a grand total is requested.
        If ckTotal.Checked And txtTotal.Text = "" Then MSGTT("请输入合计显示文本", MsgBoxStyle.OkOnly, "calvevo") : Exit Sub
        Select Case TabControl1.SelectedIndex
            Case 0 : subtotalbykey(ws, sRow, eRow)
            Case 1 : subtotalbyrows(ws, sRow, eRow)
            Case 2 : subtotalbyprint(ws, sRow, eRow)
        End Select
    End Sub

    ''' <summary>
    ''' Groups consecutive rows that share the same key-column values, and inserts a total row after
    ''' each group.
    ''' </summary>
    Private Sub subtotalbykey(ByVal ws As Worksheet, ByVal minR As Integer, ByVal maxR As Integer)
        Dim iKey As New List(Of Integer)
        Dim fld As New Dictionary(Of Integer, Integer)
        For Each dr As DataGridViewRow In dgField.Rows
            Dim thisfld As Integer = dr.Cells(0).Value
            Dim cbs As DataGridViewCheckBoxCell = TryCast(dr.Cells(2), DataGridViewCheckBoxCell)
            Dim cbc As DataGridViewCheckBoxCell = TryCast(dr.Cells(3), DataGridViewCheckBoxCell)
            Dim cbs1 As DataGridViewCheckBoxCell = TryCast(dr.Cells(5), DataGridViewCheckBoxCell)
            Dim cbs2 As DataGridViewCheckBoxCell = TryCast(dr.Cells(6), DataGridViewCheckBoxCell)
            Dim cb2 As DataGridViewComboBoxCell = TryCast(dr.Cells(4), DataGridViewComboBoxCell)
            If cbs.Value = True Then iKey.Add(thisfld)
            ' Codes in fld: flags 5 and 6 together give 7, 5 alone 1, 6 alone 0, and a total
            ' function gives 2 to 6 (sum, count, max, min, average). An unmatched combo value adds
            ' nothing. Dictionary.Add allows one code per column, which the menu handlers respect
            ' by keeping the total flag apart from flags 5 and 6.
            If cbs1.Value = True And cbs2.Value = True Then
                fld.Add(thisfld, 7)
            Else
                If cbs1.Value = True Then fld.Add(thisfld, 1)
                If cbs2.Value = True Then fld.Add(thisfld, 0)
            End If
            If cbc.Value = True Then
                Select Case cb2.Value
                    Case "求和" : fld.Add(thisfld, 2)
                    Case "求个数" : fld.Add(thisfld, 3)
                    Case "最大值" : fld.Add(thisfld, 4)
                    Case "最小值" : fld.Add(thisfld, 5)
                    Case "平均值" : fld.Add(thisfld, 6)
                End Select
            End If
        Next
        ' Checked before the backup, so a missing key changes nothing.
        If iKey.Count = 0 Then MSGTT("请选择分类的字段!", MsgBoxStyle.OkOnly, "calvevo") : Exit Sub

        Call Backup.Backup_File(ws.Parent)
        Dim strKy As String = "", strKynext As String = ""
        ' t_r starts one row above minR because the loop increments it before reading. Ttype 1
        ' marks a group total and Ttype 2 marks the last one.
        Dim s_r As Integer = minR, t_r As Integer = minR - 1, Ttype As Integer = 1
        Do While t_r <= maxR
            t_r = t_r + 1 : strKy = ""
            'get line key
            For Each tidx As Integer In iKey
                Dim content As String = ws.Cells(t_r, tidx).value
                If content Is Nothing Then content = ""
                ' The key joins each key cell with "|", so key cells "A" and "x" give "|A|x";
                ' empty cells still add a "|".
                strKy = strKy & "|" & content
            Next
            ' strKy always holds at least one "|", so this seeds the first group's key only once.
            If strKynext = "" Then strKynext = strKy
            If strKynext = strKy And t_r <= maxR Then
            Else
                ' Past maxR, the last group is closed even though no row differs.
                If t_r > maxR Then Ttype = 2
                'add total row
                strKynext = strKy
                AddTotalRow(ws, t_r, s_r, fld, 1, Ttype)
                ' Steps over the inserted row and starts the next group there; maxR grows by one
                ' because the data below has moved down a row. Trace with rows 2 to 5 keyed A, A,
                ' B, B: a total goes in at row 4, the B rows move to rows 5 and 6, and the last
                ' total goes in at row 7.
                t_r = t_r + 1 : s_r = t_r : maxR = maxR + 1
            End If
        Loop
        If ckTotal.Checked Then
            ' After the loop, t_r is the row just below the last subtotal; the grand total goes
            ' there with codes 2 and 2, spanning from minR.
            AddTotalRow(ws, t_r, minR, fld, 2, 2)
        End If

        Call Backup.Backup_DoOK("分类小计")
    End Sub
    ''' <summary>
    ''' Inserts a total after every nbRows rows, with a shorter last group if the rows do not divide
    ''' evenly.
    ''' </summary>
    Private Sub subtotalbyrows(ByVal ws As Worksheet, ByVal minR As Integer, ByVal maxR As Integer)
        Dim fld As New Dictionary(Of Integer, Integer)
        For Each dr As DataGridViewRow In dgField.Rows
            Dim thisfld As Integer = dr.Cells(0).Value
            Dim cbc As DataGridViewCheckBoxCell = TryCast(dr.Cells(3), DataGridViewCheckBoxCell)
            Dim cbs1 As DataGridViewCheckBoxCell = TryCast(dr.Cells(5), DataGridViewCheckBoxCell)
            Dim cbs2 As DataGridViewCheckBoxCell = TryCast(dr.Cells(6), DataGridViewCheckBoxCell)
            Dim cb2 As DataGridViewComboBoxCell = TryCast(dr.Cells(4), DataGridViewComboBoxCell)
            If cbs1.Value = True And cbs2.Value = True Then
                fld.Add(thisfld, 7)
            Else
                If cbs1.Value = True Then fld.Add(thisfld, 1)
                If cbs2.Value = True Then fld.Add(thisfld, 0)
            End If
            If cbc.Value = True Then
                Select Case cb2.Value
                    Case "求和" : fld.Add(thisfld, 2)
                    Case "求个数" : fld.Add(thisfld, 3)
                    Case "最大值" : fld.Add(thisfld, 4)
                    Case "最小值" : fld.Add(thisfld, 5)
                    Case "平均值" : fld.Add(thisfld, 6)
                End Select
            End If
        Next

        Call Backup.Backup_File(ws.Parent)
        Dim s_r As Integer = minR
        Dim t_r As Integer = minR
        Dim s_row As Integer = nbRows.Value
        Dim Ttype As Integer = 1
        Do While t_r <= maxR
            'Get Totalrow
            t_r = t_r + s_row
            ' The last group is cut at the end of the data. Trace with minR 2, maxR 6 and nbRows
            ' 2: totals go in at rows 4 and 7, then t_r 10 is clamped to 9, and the last total
            ' covers row 8 alone.
            If t_r > maxR Then
                t_r = maxR + 1
                Ttype = 2 'last total
            End If
            AddTotalRow(ws, t_r, s_r, fld, 1, Ttype)
            ' As in the key routine, skip the inserted row and move maxR down by one to follow the
            ' shifted data.
            t_r = t_r + 1 : s_r = t_r : maxR = maxR + 1
        Loop
        If ckTotal.Checked Then
            AddTotalRow(ws, t_r, minR, fld, 2, 2)
        End If

        Call Backup.Backup_DoOK("等距小计")
    End Sub

End Class
