Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit
Imports Excel = Microsoft.Office.Interop.Excel

''' <summary>002's compare and sort forms, driven in the shared stand-in host (past the licence gate).</summary>
<Collection("AddIn")>
Public Class SameOrDifferentAndMultisortTests
    Private ReadOnly f As AddInFixture

    Public Sub New(fixture As AddInFixture)
        f = fixture
    End Sub

    <Fact>
    Public Sub SameOrDifferentColoursTheCellsThatDiffer()
        Dim ws = f.NewSheet("a", "b", "c")
        ws.Range("B1").Value = "A"
        ws.Range("B2").Value = "x"
        ws.Range("B3").Value = "c"
        Using frm As New Global.VelnoMex.SameOrDifferent_Form()
            frm.Show()
            SetRange(frm, "TbRngExact1", ws.Range("A1:A3"))
            SetRange(frm, "TbRngExact2", ws.Range("B1:B3"))
            Ctl(Of Button)(frm, "BtnOK1").PerformClick()
            Assert.Equal(1, Ctl(Of ListView)(frm, "Lv1").Items.Count)
            Ctl(Of Button)(frm, "Button10").PerformClick()
        End Using
        Assert.Equal(255, CInt(ws.Range("A2").Font.Color))
        Assert.NotEqual(255, CInt(ws.Range("A1").Font.Color))
    End Sub
    <Fact>
    Public Sub MultisortSortsRowsByTheChosenColumn()
        Dim ws = f.NewSheet("a", "b", "c")
        ws.Range("B1").Value = 3
        ws.Range("B2").Value = 1
        ws.Range("B3").Value = 2
        ws.Range("A1:B3").Select()
        ' A saved book: the sort backs the book up first, and asks where to save an unsaved one.
        CType(ws.Parent, Excel.Workbook).SaveAs(IO.Path.Combine(IO.Path.GetTempPath(), "Part002c_Multisort.xlsx"))
        Using frm As New Global.VelnoMex.Multisort_Form()
            frm.Show()
            Dim grid = Ctl(Of DataGridView)(frm, "DGV1")
            Assert.Equal(1, grid.Rows.Count)
            grid.Rows(0).Cells(0).Value = "列B"
            Ctl(Of Button)(frm, "Btn_OK").PerformClick()
        End Using
        Assert.Equal({"b", "c", "a"}, {CStr(ws.Range("A1").Value), CStr(ws.Range("A2").Value), CStr(ws.Range("A3").Value)})
        Assert.Equal(1.0, CDbl(ws.Range("B1").Value))
    End Sub

    ''' <summary>A run that fails midway puts the cells back: here the text '=>100' cannot be written back (Excel takes it as a formula).</summary>
    <Fact>
    Public Sub MultisortThatFailsPutsTheCellsBack()
        Dim ws = f.NewSheet("a", "'=>100", "c")
        ws.Range("B1").Value = 3 : ws.Range("B2").Value = 1 : ws.Range("B3").Value = 2
        ws.Range("A1:B3").Select()
        CType(ws.Parent, Excel.Workbook).SaveAs(IO.Path.Combine(IO.Path.GetTempPath(), "Part002c_MultisortFails.xlsx"))
        Using frm As New Global.VelnoMex.Multisort_Form()
            frm.Show()
            Ctl(Of DataGridView)(frm, "DGV1").Rows(0).Cells(0).Value = "列B"
            ClosingReports(Sub() Ctl(Of Button)(frm, "Btn_OK").PerformClick())
        End Using
        Assert.Equal({"a", "c", "3", "1", "2"}, {"A1", "A3", "B1", "B2", "B3"}.Select(Function(x) CStr(ws.Range(x).Value)).ToArray())
    End Sub
End Class
