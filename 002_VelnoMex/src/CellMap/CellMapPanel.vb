Imports Microsoft.Office.Interop
Imports VelnoMex.Constant

Namespace CellMap
    ''' <summary>
    ''' The cell-map task pane: for the selected cell, the same address on every sheet of its
    ''' workbook with that cell's value and formula.
    ''' </summary>
    Public Class CellMapPanel
        Inherits System.Windows.Forms.UserControl

        Friend WithEvents lblAddress As New System.Windows.Forms.Label With {.Dock = System.Windows.Forms.DockStyle.Top, .Height = 22}
        ''' <summary>
        ''' lvMap is added before lblAddress so the later-added label docks first and takes the top
        ''' strip, leaving the rest to the list.
        ''' </summary>
        Friend WithEvents lvMap As New System.Windows.Forms.ListView With {.Dock = System.Windows.Forms.DockStyle.Fill, .View = System.Windows.Forms.View.Details, .FullRowSelect = True}

        Public Sub New()
            ' Each row added by RefreshData fills these three columns in this order: sheet name,
            ' displayed value, formula.
            lvMap.Columns.Add("表名", 100)
            lvMap.Columns.Add("单元格数值", 120)
            lvMap.Columns.Add("单元格公式", 140)
            Controls.Add(lvMap)
            Controls.Add(lblAddress)
        End Sub

        Public Sub RefreshData(selection As Object)
            ' A selection that is not a Range, such as a shape or Nothing, empties the list and
            ' blanks the label.
            Dim cell As Excel.Range = TryCast(selection, Excel.Range)
            lvMap.Items.Clear()
            If cell Is Nothing Then lblAddress.Text = "" : Exit Sub
            ' A multi-cell selection is reduced to its top-left cell: selecting B2:D5 maps B2
            ' only.
            cell = cell.Cells(1, 1)
            lblAddress.Text = "单元格地址:" & cell.Address
            ' Address gives an absolute form such as $B$2 that names the same cell on any sheet;
            ' every worksheet of the cell's workbook, the current one included, gets one row.
            For Each sht As Excel.Worksheet In CType(cell.Worksheet.Parent, Excel.Workbook).Worksheets
                Dim c As Excel.Range = sht.Range(cell.Address)
                Dim item = lvMap.Items.Add(sht.Name)
                ' Text is the cell's value as displayed with its number format; the formula column
                ' stays empty for cells holding constants.
                item.SubItems.Add(CStr(c.Text))
                item.SubItems.Add(If(c.HasFormula, CStr(c.Formula), ""))
            Next
        End Sub

        ''' <summary>
        ''' Finds the sheet by the row's name in whichever workbook is active at the moment of the
        ''' double-click.
        ''' </summary>
        Private Sub lvMap_DoubleClick(sender As Object, e As EventArgs) Handles lvMap.DoubleClick
            If lvMap.SelectedItems.Count = 0 Then Exit Sub
            Dim ws As Excel.Worksheet = CType(GLB.xlApp.ActiveWorkbook.Worksheets(lvMap.SelectedItems(0).Text), Excel.Worksheet)
            ws.Activate()
        End Sub
    End Class
End Namespace
