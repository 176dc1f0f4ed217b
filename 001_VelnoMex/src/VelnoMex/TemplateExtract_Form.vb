Imports Microsoft.Office.Interop.Excel

Namespace VelnoMex
    ''' <summary>
    ''' The reverse of template filling: reads the same template cells from every sheet of the active
    ''' workbook and lists them, one row per sheet, on a new sheet.
    ''' </summary>
    Public Class TemplateExtract_Form
        Inherits Form

        Private txtCells As New TextBox With {.Dock = DockStyle.Top}
        Private WithEvents btnOK As New Button With {.Text = "提取", .Dock = DockStyle.Bottom}

        Public Sub New()
            Text = "模板提取"
            Width = 420
            Height = 130
            StartPosition = FormStartPosition.CenterScreen
            Controls.Add(New Label With {.Text = "模板单元格（逗号分隔）：", .Dock = DockStyle.Top})
            Controls.Add(txtCells)
            txtCells.BringToFront()
            Controls.Add(btnOK)
            ' The box is prefilled with each selected cell's relative address, comma separated;
            ' for example, selecting A1:B1 gives "A1,B1".
            Dim sel As Range = TryCast(AddInGlobals.AddInState._excelApp.Selection, Range)
            If sel IsNot Nothing Then
                Dim cells As New List(Of String)
                For Each c As Range In sel.Cells
                    cells.Add(c.Address(False, False))
                Next
                txtCells.Text = String.Join(",", cells)
            End If
        End Sub

        ''' <summary>Writes the extraction sheet and returns it.</summary>
        Public Function Extract(ByVal addresses As String()) As Worksheet
            Dim wb As Workbook = AddInGlobals.AddInState._excelApp.ActiveWorkbook
            ' The sheets are copied into a list first. The sheet added next changes wb.Worksheets,
            ' and it must not be read as a source.
            Dim sources As New List(Of Worksheet)
            For Each ws As Worksheet In wb.Worksheets
                sources.Add(ws)
            Next
            ' The new sheet goes after the last worksheet. Row 1 holds the heading in column A and
            ' the addresses from column B on. With two sheets and the addresses A1,C3, row 2 holds
            ' Sheet1's name with its A1 in B2 and its C3 in C2, and row 3 does the same for
            ' Sheet2.
            Dim target As Worksheet = wb.Worksheets.Add(After:=wb.Worksheets(wb.Worksheets.Count))
            target.Cells(1, 1).Value = "工作表"
            For j As Integer = 0 To addresses.Length - 1
                target.Cells(1, j + 2).Value = addresses(j)
            Next
            For i As Integer = 0 To sources.Count - 1
                target.Cells(i + 2, 1).Value = sources(i).Name
                For j As Integer = 0 To addresses.Length - 1
                    ' Values are copied through Value, so formulas arrive as their results, not as
                    ' formulas.
                    target.Cells(i + 2, j + 2).Value = sources(i).Range(addresses(j)).Value
                Next
            Next
            Return target
        End Function

        Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
            ' Empty pieces are dropped, so "A1,,B2" gives A1 and B2. A box holding only commas
            ' counts as empty and shows the message.
            Dim addresses As String() = txtCells.Text.Split(New Char() {","c}, StringSplitOptions.RemoveEmptyEntries)
            If addresses.Length = 0 Then
                Dialogs.MessageDialogs.ShowMessage("请先选择模板单元格", MsgBoxStyle.OkOnly, "模板提取")
                Exit Sub
            End If
            Extract(addresses).Activate()
            Close()
        End Sub
    End Class
End Namespace
