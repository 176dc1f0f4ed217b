Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit
Imports Excel = Microsoft.Office.Interop.Excel

''' <summary>002's tool forms and panes, opened as the program opens them (past the ribbon's licence gate).</summary>
<Collection("AddIn")>
Public Class Part002Tests
    Private ReadOnly f As AddInFixture

    Public Sub New(fixture As AddInFixture)
        f = fixture
    End Sub

    ''' <summary>A control (Friend WithEvents) of a form.</summary>
    <Fact>
    Public Sub BankIDHidePartMasksTheMiddle()
        ' The 18-character value keeps its first 4 and last 4 characters with 10 asterisks between
        ' them. The 4-digit number in A2 comes back unchanged as a number.
        Dim ws = f.NewSheet("11010519491231002X", "1234")
        Using frm As New Global.VelnoMex.BankIDHidePart_Form()
            frm.Show()
            SetRange(frm, "Textbox_rng1", ws.Range("A1:A2"))
            Ctl(Of RadioButton)(frm, "rbMid8").Checked = True
            Ctl(Of Button)(frm, "Button1").PerformClick()
        End Using
        Assert.Equal("1101**********002X", CStr(ws.Range("A1").Value))
        Assert.Equal(1234.0, CDbl(ws.Range("A2").Value))
    End Sub

    <Fact>
    Public Sub ClearNTimeKeepsOnlyTimesOfDay()
        ' In Excel's day-fraction serials, 0.25 is a time of day and stays. The whole number 5 and
        ' the text "abc" are both cleared.
        Dim ws = f.NewSheet(0.25, 5, "abc")
        Using frm As New Global.VelnoMex.ClearNTime_Form()
            frm.Show()
            SetRange(frm, "Textbox_rng1", ws.Range("A1:A3"))
            Ctl(Of Button)(frm, "Button1").PerformClick()
        End Using
        Assert.Equal(0.25, CDbl(ws.Range("A1").Value))
        Assert.True(String.IsNullOrEmpty(CStr(ws.Range("A2").Value)))
        Assert.True(String.IsNullOrEmpty(CStr(ws.Range("A3").Value)))
    End Sub

    <Fact>
    Public Sub TextReplaceSpaceTabTurnsLineBreaksIntoBlanks()
        ' Only A1 contains a line feed; A2 checks that text without one is left as it is.
        Dim ws = f.NewSheet("a" & vbLf & "b", "c")
        Using frm As New Global.VelnoMex.TextReplace_Form()
            frm.Show()
            Ctl(Of TabControl)(frm, "TabControl1").SelectedIndex = 2
            Ctl(Of RadioButton)(frm, "rdNextLineToBlank").Checked = True
            SetRange(frm, "tbRngSpace", ws.Range("A1:A2"))
            Ctl(Of Button)(frm, "btnOkSpace").PerformClick()
        End Using
        Assert.Equal("a b", CStr(ws.Range("A1").Value))
        Assert.Equal("c", CStr(ws.Range("A2").Value))
    End Sub
    <Fact>
    Public Sub AddMinusDivMultiAddsTheAnsweredNumber()
        Dim ws = f.NewSheet(1, 2, "x")
        ' The handler answers the macro's input box with "10", so no dialog appears. It is reset
        ' in Finally, so later tests do not get this answer.
        Excel.ApplicationClass.InputBoxHandler = Function(prompt As String, title As String, def As String) "10"
        Try
            f.Run("CellArithmetic.m_AuxAddMinusDivMulti", "AddValue")
        Finally
            Excel.ApplicationClass.InputBoxHandler = Nothing
        End Try
        ' Worked case: 1+10=11 and 2+10=12, while the text in A3 is skipped.
        Assert.Equal(11.0, CDbl(ws.Range("A1").Value))
        Assert.Equal(12.0, CDbl(ws.Range("A2").Value))
        Assert.Equal("x", CStr(ws.Range("A3").Value))
    End Sub

    <Fact>
    Public Sub NavigationPaneListsTheSheetsAndActivatesOne()
        Dim ws = f.NewSheet(1)
        Dim wb As Excel.Workbook = ws.Parent
        Dim second As Excel.Worksheet = wb.Worksheets.Add(After:=ws)
        second.Name = "Second"
        ws.Activate()
        f.Run("NavigationPanes.NavPaneManager", "SetNavPaneVisible", True)
        ' Last picks the most recently added pane with this control type, since earlier tests in
        ' the same host may have left others in the collection.
        Dim pane = f.AddIn.CustomTaskPanes.Cast(Of Object)().Last(Function(p) p.Control.GetType().Name = "navPane")
        Assert.True(CBool(pane.Visible))
        Dim tree = Ctl(Of TreeView)(pane.Control, "tvSheets")
        ' The tree has one top-level node per workbook, named after it, with one child per sheet.
        ' The child's Tag holds the sheet, and Activate is called on it late-bound.
        Dim node = tree.Nodes.Cast(Of TreeNode)().First(Function(n) n.Text = wb.Name).Nodes.Cast(Of TreeNode)().First(Function(n) n.Text = "Second")
        node.Tag.Activate()
        Assert.Equal("Second", CStr(f.App.ActiveSheet.Name))
        f.Run("NavigationPanes.NavPaneManager", "SetNavPaneVisible", False)
        Assert.False(CBool(pane.Visible))
    End Sub

    <Fact>
    Public Sub CellMapPaneShowsTheCellOnEverySheet()
        Dim ws = f.NewSheet(7)
        Dim wb As Excel.Workbook = ws.Parent
        Dim other As Excel.Worksheet = wb.Worksheets.Add(After:=ws)
        other.Range("A1").Value = 9
        ws.Activate()
        ws.Range("A1").Select()
        f.Run("CellMap.Module_CellMap", "ShowCellMapVisible", True)
        ' A1 is selected again once the pane exists, so the cell the list shows is one selected
        ' while the pane is open.
        ws.Range("A1").Select()
        Dim pane = f.AddIn.CustomTaskPanes.Cast(Of Object)().Last(Function(p) p.Control.GetType().Name = "CellMapPanel")
        Dim lv = Ctl(Of ListView)(pane.Control, "lvMap")
        ' Column 1 of each row holds that sheet's value for the cell: 7 comes from the first sheet
        ' and 9 from the added one.
        Dim texts = lv.Items.Cast(Of ListViewItem)().Select(Function(i) i.SubItems(1).Text).ToList()
        Assert.Contains("7", texts)
        Assert.Contains("9", texts)
        f.Run("CellMap.Module_CellMap", "ShowCellMapVisible", False)
    End Sub

    ''' <summary>Hiding the map after a workbook with a pane was closed (its pane went with its window) hides the rest without an error.</summary>
    <Fact>
    Public Sub CellMapHidesAfterAWorkbookWithAPaneIsClosed()
        Dim wb As Excel.Workbook = f.NewSheet(1).Parent
        f.Run("CellMap.Module_CellMap", "ShowCellMapVisible", True)
        wb.Close(False)
        ' The workbook was closed without saving before hiding. Hiding must raise no report.
        Assert.Empty(ReportsOf(Sub() f.Run("CellMap.Module_CellMap", "ShowCellMapVisible", False)))
    End Sub

    ''' <summary>A pane width saved in an earlier session is the width the cell map opens with when the add-in starts again.</summary>
    <Fact>
    Public Sub CellMapPaneOpensWithTheSavedWidth()
        f.NewSheet(1)
        VelnoMex.Component.AppSettingHelper.SetValue("CellMap", "With", "450")
        Try
            ' The module starts afresh, as in a new session of the add-in.
            GetType(Global.VelnoMex.ThisAddIn).Assembly.GetType("CellMap.Module_CellMap", True).TypeInitializer.Invoke(Nothing, Nothing)
            f.Run("CellMap.Module_CellMap", "ShowCellMapVisible", True)
            Dim pane = f.AddIn.CustomTaskPanes.Cast(Of Object)().Last(Function(p) p.Control.GetType().Name = "CellMapPanel")
            Assert.Equal(450, CInt(pane.Width))
            f.Run("CellMap.Module_CellMap", "ShowCellMapVisible", False)
        Finally
            ' The saved width is cleared even when the test fails, so later cell-map tests open
            ' with their usual width.
            VelnoMex.Component.AppSettingHelper.SetValue("CellMap", "With", "")
        End Try
    End Sub
    <Fact>
    Public Sub TemplateFillMakesOneFilledCopyPerRecord()
        ' The data sheet has a header and two records, and the template holds a fixed label. Each
        ' record should yield a copy named by its number, with B1 filled from the "Name" field and
        ' A1 kept.
        Dim data = f.NewSheet("Name", "Ann", "Bob")
        data.Name = "Data"
        Dim wb As Excel.Workbook = data.Parent
        Dim tpl As Excel.Worksheet = wb.Worksheets.Add(After:=data)
        tpl.Name = "Tpl"
        tpl.Range("A1").Value = "Name:"
        Using frm As New Global.VelnoMex.TemplateFill_FormV2()
            frm.Show()
            CallByName(Ctl(Of Object)(frm, "TbsData"), "init", CallType.Method, "", wb.Name, "Data")
            CallByName(Ctl(Of Object)(frm, "TbsTemplate"), "init", CallType.Method, "", wb.Name, "Tpl")
            ' The change handler is raised by hand after init, so the form reads the data sheet's
            ' fields.
            frm.GetType().GetMethod("TbsData_SheetChanged", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm, {Nothing, EventArgs.Empty})
            Dim grid = Ctl(Of DataGridView)(frm, "RowMergeView1")
            ' The mapping row sets cell 0 to the target address, cell 1 to True and cell 4 to the
            ' field name.
            Dim i = grid.Rows.Add()
            grid.Rows(i).Cells(0).Value = "B1"
            grid.Rows(i).Cells(1).Value = True
            grid.Rows(i).Cells(4).Value = "Name"
            Ctl(Of Button)(frm, "Button1").PerformClick()
        End Using
        ' The copies are named "1" and "2", one per record in the order they appear.
        Assert.Equal("Ann", CStr(wb.Worksheets("1").Range("B1").Value))
        Assert.Equal("Bob", CStr(wb.Worksheets("2").Range("B1").Value))
        Assert.Equal("Name:", CStr(wb.Worksheets("2").Range("A1").Value))
    End Sub
    <Fact>
    Public Sub SameDelKeepsTheFirstOfRepeatedValues()
        Dim ws = f.NewSheet("x", "x", "y")
        Dim frm As New Global.VelnoMex.SameDel_Form()
        frm.Show()
        SetRange(frm, "Textbox_rng1", ws.Range("A1:A3"))
        ' A1:A3 holds x, x, y. Only the second x is cleared; the first of the repeats and the
        ' single y stay.
        Ctl(Of ComboBox)(frm, "cmbCount").SelectedIndex = 0
        Ctl(Of Button)(frm, "Button1").PerformClick()
        Assert.Equal("x", CStr(ws.Range("A1").Value))
        Assert.True(String.IsNullOrEmpty(CStr(ws.Range("A2").Value)))
        Assert.Equal("y", CStr(ws.Range("A3").Value))
    End Sub
    <Fact>
    Public Sub AdvDirectoryBuildsALinkedDirectorySheet()
        Dim ws = f.NewSheet(1)
        ws.Name = "Sales"
        Dim wb As Excel.Workbook = ws.Parent
        Dim other As Excel.Worksheet = wb.Worksheets.Add(After:=ws)
        other.Name = "Costs"
        Using frm As New Global.VelnoMex.AdvDirectory_Form()
            frm.Show()
            ' RadioButton2 together with the name "Dir" builds a sheet named Dir that lists the
            ' sheets in order, one per row, each with a link.
            Ctl(Of RadioButton)(frm, "RadioButton2").Checked = True
            Ctl(Of TextBox)(frm, "TBoxSheetName").Text = "Dir"
            Ctl(Of Button)(frm, "Button1").PerformClick()
        End Using
        Dim dirWs As Excel.Worksheet = wb.Worksheets("Dir")
        Assert.Equal("Sales", CStr(dirWs.Range("A1").Value))
        Assert.Equal("Costs", CStr(dirWs.Range("A2").Value))
        ' A2 of the directory, the Costs row, carries exactly one hyperlink.
        Assert.Equal(1, CInt(dirWs.Range("A2").Hyperlinks.Count))
        ' Return links in a new row at the chosen cell, on every linked sheet (Costs is the second).
        For Each sh In {ws, other}
            sh.Range("A1").Value = sh.Name & "1" : sh.Range("A2").Value = sh.Name & "2"
        Next
        dirWs.Activate()
        Using frm As New Global.VelnoMex.AdvDirectory_Form()
            frm.Show()
            ' The sixth tab adds return links. With rbNewrow, a new row is inserted at A2 on each
            ' sheet named in Dir!A1:A2, and it holds the text "Back".
            Ctl(Of TabControl)(frm, "TabControl1").SelectedIndex = 5
            Ctl(Of RadioButton)(frm, "rbNewrow").Checked = True
            Ctl(Of TextBox)(frm, "TextBox2").Text = "A2"
            Ctl(Of TextBox)(frm, "TbShowString").Text = "Back"
            Ctl(Of ComboBox)(frm, "cbBtnStyle").SelectedIndex = 6
            ' Textbox_rng4 takes the directory cells, so the sheets named there (Sales and Costs)
            ' are the ones that get the link row.
            SetRange(frm, "Textbox_rng4", dirWs.Range("A1:A2"))
            ClosingReports(Sub() Ctl(Of Button)(frm, "Button5").PerformClick())
        End Using
        For Each sh In {ws, other}
            ' Worked case for Sales: A1 "Sales1" stays, A2 becomes "Back", and the old A2 "Sales2"
            ' moves down to A3.
            Assert.Equal({sh.Name & "1", "Back", sh.Name & "2"}, {"A1", "A2", "A3"}.Select(Function(a) CStr(sh.Range(a).Value)).ToArray())
        Next
    End Sub
End Class
