Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit
Imports Excel = Microsoft.Office.Interop.Excel

''' <summary>002's range-transform (AreaTS) and two-/one-dimension (Dimension) forms, driven in the shared stand-in host (past the licence gate).</summary>
<Collection("AddIn")>
Public Class AreaDimTests
    Private ReadOnly f As AddInFixture

    Public Sub New(fixture As AddInFixture)
        f = fixture
    End Sub

    ''' <summary>Runs a click whose tool ends with a modal report box, answering the result-cell box with cell.</summary>
    Private Shared Sub ClickInto(btn As Button, cell As String)
        ' A static hook that answers every input box with the given cell; cleared in Finally so
        ' later tests do not get this answer.
        Excel.ApplicationClass.InputBoxHandler = Function(prompt As String, title As String, def As String) cell
        Try
            ' ClosingReports closes the report box, so the click returns.
            ClosingReports(AddressOf btn.PerformClick)
        Finally
            Excel.ApplicationClass.InputBoxHandler = Nothing
        End Try
    End Sub

    Private Shared Function Texts(ws As Excel.Worksheet, ParamArray addrs() As String) As String()
        ' Appending "" turns an empty cell's Nothing into "", so blanks compare as "".
        Return addrs.Select(Function(a) CStr(ws.Range(a).Value) & "").ToArray()
    End Function

    <Fact>
    Public Sub AreaTSGroupsAColumnByFixedCount()
        ' A1:A5 holds 1 to 5.
        Dim ws = f.NewSheet(1, 2, 3, 4, 5)
        Using frm As New Global.VelnoMex.AreaTS_Form()
            frm.Show()
            ' Gather tab: groups of two become columns; split tab: groups of two become rows.
            Ctl(Of Object)(frm, "numFix").Value = 2
            ' Gather with 2: the groups {1,2}, {3,4} and {5} fill columns from C1, so C1:C2 = 1,2,
            ' D1:D2 = 3,4, E1 = 5, and E2 stays blank.
            ClickInto(Ctl(Of Button)(frm, "btnOK1"), "C1")
            Ctl(Of TabControl)(frm, "TabControl1").SelectedIndex = 1
            Ctl(Of Object)(frm, "numFix1").Value = 2
            ' Split with 2: the same groups fill rows from C4, so C4:D4 = 1,2, C5:D5 = 3,4, C6 =
            ' 5, and D6 stays blank.
            ClickInto(Ctl(Of Button)(frm, "btnOK11"), "C4")
        End Using
        Assert.Equal({"1", "3", "5", "2", "4", ""}, Texts(ws, "C1", "D1", "E1", "C2", "D2", "E2"))
        Assert.Equal({"1", "2", "3", "4", "5", ""}, Texts(ws, "C4", "D4", "C5", "D5", "C6", "D6"))
    End Sub

    <Fact>
    Public Sub DimensionPivotsAListByTheDraggedFields()
        Dim ws = f.NewSheet("Region", "East", "East", "West", "West")
        Dim rows = {({"Month", "Amt"}), ({"Jan", "1"}), ({"Feb", "2"}), ({"Jan", "3"}), ({"Feb", "4"})}
        ' Columns B and C get Month and Amt beside Region, giving rows East/Jan/1, East/Feb/2,
        ' West/Jan/3, West/Feb/4.
        For r = 0 To 4 : ws.Cells(r + 1, 2).Value = rows(r)(0) : ws.Cells(r + 1, 3).Value = rows(r)(1) : Next
        ws.Range("A1:C5").Select()
        ' A saved book: the export backs the book up first.
        CType(ws.Parent, Excel.Workbook).SaveAs(IO.Path.Combine(IO.Path.GetTempPath(), "AreaDim_Dimension.xlsx"))
        Using frm As New Global.VelnoMex.Dimension_Form()
            frm.Show()
            ' All three header fields are offered for dragging.
            Assert.Equal(3, Ctl(Of ListView)(frm, "lvAll").Items.Count)
            Ctl(Of ListView)(frm, "lvRow").Items.Add("Region")
            Ctl(Of ListView)(frm, "lvCol").Items.Add("Month")
            Ctl(Of ListView)(frm, "lvData").Items.Add("Amt")
            Ctl(Of Button)(frm, "btnView").PerformClick()
            ' Region as rows and Month as columns: E1 holds Region, F1:G1 Jan and Feb; East gets 1
            ' and 2, West gets 3 and 4.
            ClickInto(Ctl(Of Button)(frm, "btnExport"), "E1")
        End Using
        Assert.Equal({"Region", "Jan", "Feb", "East", "1", "2", "West", "3", "4"}, Texts(ws, "E1", "F1", "G1", "E2", "F2", "G2", "E3", "F3", "G3"))
    End Sub

    <Fact>
    Public Sub DimensionOmittingBlanksKeepsEachSourceRowInItsOwnRow()
        Dim ws = f.NewSheet("Name", "A", "B")
        ws.Range("B1").Value = "Q1" : ws.Range("C1").Value = "Q2"
        ' C2 is left empty: A's Q2 value is the blank.
        ws.Range("B2").Value = 1 : ws.Range("B3").Value = 3 : ws.Range("C3").Value = 4
        ws.Range("A1:C3").Select()
        CType(ws.Parent, Excel.Workbook).SaveAs(IO.Path.Combine(IO.Path.GetTempPath(), "AreaDim_DimensionOmit.xlsx"))
        Using frm As New Global.VelnoMex.Dimension_Form()
            frm.Show()
            Ctl(Of TabControl)(frm, "TabControl1").SelectedIndex = 2
            ' Two values a row; A's last value is blank and omitted.
            Ctl(Of Object)(frm, "tnumData").Value = 2
            Ctl(Of Object)(frm, "tnumDJ").Value = 2
            Ctl(Of CheckBox)(frm, "CheckBox2").Checked = True
            Ctl(Of Button)(frm, "btnView").PerformClick()
            ClickInto(Ctl(Of Button)(frm, "btnExport"), "E1")
        End Using
        ' A keeps its own row with G2 empty, and B's values are not shifted up into it.
        Assert.Equal({"A", "1", "", "B", "3", "4"}, Texts(ws, "E2", "F2", "G2", "E3", "F3", "G3"))
    End Sub

    <Fact>
    Public Sub DimensionExportThatFailsGivesExcelBackItsSettings()
        ' A band label starting with "=" is no formula Excel can take, so writing the table fails.
        Dim ws = f.NewSheet("Band", "'=>100", "<100")
        ws.Range("B1").Value = "Amt" : ws.Range("B2").Value = 1 : ws.Range("B3").Value = 2
        ws.Range("A1:B3").Select()
        CType(ws.Parent, Excel.Workbook).SaveAs(IO.Path.Combine(IO.Path.GetTempPath(), "AreaDim_DimensionFails.xlsx"))
        Using frm As New Global.VelnoMex.Dimension_Form()
            frm.Show()
            Ctl(Of TabControl)(frm, "TabControl1").SelectedIndex = 0
            Ctl(Of ListView)(frm, "lvRow").Items.Add("Band")
            Ctl(Of ListView)(frm, "lvData").Items.Add("Amt")
            Ctl(Of Button)(frm, "btnView").PerformClick()
            ' The export must throw, not swallow the failure.
            Assert.ThrowsAny(Of Exception)(Sub() ClickInto(Ctl(Of Button)(frm, "btnExport"), "E1"))
        End Using
        ' Even after a failed export, screen updating, alerts and automatic calculation must be
        ' back on.
        Assert.True(f.App.ScreenUpdating)
        Assert.True(f.App.DisplayAlerts)
        Assert.Equal(Excel.XlCalculation.xlCalculationAutomatic, f.App.Calculation)
    End Sub
End Class
