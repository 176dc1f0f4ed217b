Imports System.Windows.Forms
Imports Xunit
Imports VelnoMex.FinAudit
Imports Excel = Microsoft.Office.Interop.Excel

Public Class SubTotalTests

    ''' <summary>
    ''' Header row, then category A with 10, 20 and 30, and one B row with 5. A1 is selected.
    ''' </summary>
    Private Shared Function DataSheet() As Excel.Worksheet
        Dim ws = NewSheet()
        ws.Range("A1:B5").Value = New Object(,) {{"类别", "金额"}, {"A", 10}, {"A", 20}, {"A", 30}, {"B", 5}}
        Sel(ws.Range("A1"))
        Return ws
    End Function

    <Fact>
    Public Sub SubtotalsByKey()
        Dim ws = DataSheet()
        Using f As New Fin_SubTotal_Form
            f.Show()
            ' Ticks the third cell of the field grid's first row. The expected formulas show the
            ' rows grouped by column A.
            Ctl(Of DataGridView)(f, "dgField").Rows(0).Cells(2).Value = True
            Ctl(Of CheckBox)(f, "ckTotal").Checked = False
            Dismissing(Sub() Click(f, "Button1"))
        End Using
        ' A A A | 小计 | B | 小计
        Assert.Equal("=SUBTOTAL(9,B2:B4)", CStr(ws.Range("B5").Formula))
        Assert.Equal(60.0, CDbl(ws.Range("B5").Value))
        ' A group of one row gets a single-cell reference, B6, with no range colon.
        Assert.Equal("=SUBTOTAL(9,B6)", CStr(ws.Range("B7").Formula))
    End Sub

    <Fact>
    Public Sub SubtotalsByKeyWithPages()
        Dim ws = DataSheet()
        Dim wb As Excel.Workbook = ws.Parent
        Using f As New Fin_SubTotal_Form
            f.Show()
            Ctl(Of TabControl)(f, "TabControl1").SelectedIndex = 3
            Ctl(Of DataGridView)(f, "dgField1").Rows(0).Cells(2).Value = True
            Ctl(Of NumericUpDown)(f, "nbPageRow").Value = 2
            Ctl(Of CheckBox)(f, "ckTotal1").Checked = False
            Ctl(Of CheckBox)(f, "ckColNull").Checked = False
            Dismissing(Sub() Click(f, "btnProc1"))
        End Using
        ' Results go to a new sheet at the end of the workbook.
        Dim s As Excel.Worksheet = wb.Worksheets(wb.Worksheets.Count)
        Assert.Equal("分类分页小计", s.Name)
        ' Two rows a page: A10 A20 | page total | A30 | group total | B5 | total.
        Assert.Equal("=SUBTOTAL(9,B1:B2)", CStr(s.Range("B3").Formula))
        Assert.Equal(30.0, CDbl(s.Range("B3").Value))
        Assert.Equal("=SUBTOTAL(9,B4:B4)", CStr(s.Range("B5").Formula))
        Assert.Equal("=SUBTOTAL(9,B6:B6)", CStr(s.Range("B7").Formula))
        Assert.Equal(5.0, CDbl(s.Range("B7").Value))
        ' The source sheet is left as it was: B4 still holds 30.
        Assert.Equal(30.0, CDbl(ws.Range("B4").Value))
    End Sub
End Class
