Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit
Imports Excel = Microsoft.Office.Interop.Excel

''' <summary>002's sheet-split form, driven in the shared stand-in host (past the licence gate).</summary>
<Collection("AddIn")>
Public Class P002WsTests
    Private ReadOnly f As AddInFixture

    Public Sub New(fixture As AddInFixture)
        f = fixture
    End Sub

    Private Shared Function Ctl(Of T)(frm As Object, name As String) As T
        Return CType(frm.GetType().GetProperty(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(frm), T)
    End Function

    <Fact>
    Public Sub WsSplitMakesOneSheetPerKey()
        Dim ws = f.NewSheet("name", "a", "a", "b")
        ws.Range("B1").Value = "v" : ws.Range("B2").Value = 1 : ws.Range("B3").Value = 2 : ws.Range("B4").Value = 3
        Dim wb = CType(ws.Parent, Excel.Workbook)
        ' A saved book: the split backs the book up first, and asks where to save an unsaved one.
        wb.SaveAs(IO.Path.Combine(IO.Path.GetTempPath(), "P002ws_WsSplit.xlsx"))
        ' The split ends with a report box; it is closed as soon as it shows.
        Dim closer As New Timer With {.Interval = 200}
        AddHandler closer.Tick, Sub()
                                    For Each box In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Modal).ToList() : box.Close() : Next
                                End Sub
        Using frm As New Global.VelnoMex.WsSplit_Form()
            frm.Show()
            Ctl(Of NumericUpDown)(frm, "nb1").Value = 1
            Ctl(Of ComboBox)(frm, "CmbFields").SelectedIndex = 0
            closer.Start()
            Ctl(Of Button)(frm, "Button1").PerformClick()
            closer.Stop()
        End Using
        Dim a As Excel.Worksheet = wb.Worksheets("a"), b As Excel.Worksheet = wb.Worksheets("b")
        Dim texts = Function(sh As Excel.Worksheet, addrs As String()) addrs.Select(Function(x) CStr(sh.Range(x).Value) & "").ToArray()
        Assert.Equal({"v", "1", "2", ""}, texts(a, {"B1", "B2", "B3", "B4"}))
        Assert.Equal({"name", "b", "3", ""}, texts(b, {"A1", "A2", "B2", "B3"}))
    End Sub
End Class
