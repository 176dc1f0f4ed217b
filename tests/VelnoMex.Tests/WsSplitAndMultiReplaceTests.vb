Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit
Imports Excel = Microsoft.Office.Interop.Excel

''' <summary>002's sheet-split and multi-replace forms, driven in the shared stand-in host (past the licence gate).</summary>
<Collection("AddIn")>
Public Class WsSplitAndMultiReplaceTests
    ''' <summary>
    ''' The fixture is handed in by the "AddIn" collection. Every test here makes its own sheets
    ''' through it and reaches the host application through it.
    ''' </summary>
    Private ReadOnly f As AddInFixture

    Public Sub New(fixture As AddInFixture)
        f = fixture
    End Sub

    <Fact>
    Public Sub WsSplitMakesOneSheetPerKey()
        ' Column A is the split key, with the header "name" in row 1. The keys a, a, b should give
        ' two sheets, named "a" and "b".
        Dim ws = f.NewSheet("name", "a", "a", "b")
        ws.Range("B1").Value = "v" : ws.Range("B2").Value = 1 : ws.Range("B3").Value = 2 : ws.Range("B4").Value = 3
        Dim wb = CType(ws.Parent, Excel.Workbook)
        ' A saved book: the split backs the book up first, and asks where to save an unsaved one.
        wb.SaveAs(IO.Path.Combine(IO.Path.GetTempPath(), "P002ws_WsSplit.xlsx"))
        Using frm As New Global.VelnoMex.WsSplit_Form()
            frm.Show()
            ' Set to 1 with the first field picked. The asserts below show row 1 copied as a
            ' header onto each new sheet and the rows grouped by the value in column A.
            Ctl(Of NumericUpDown)(frm, "nb1").Value = 1
            Ctl(Of ComboBox)(frm, "CmbFields").SelectedIndex = 0
            ClosingReports(Sub() Ctl(Of Button)(frm, "Button1").PerformClick())
        End Using
        ' Worked result: sheet "a" gets header v, then 1 and 2, with B4 left blank. Sheet "b" gets
        ' the header row, then b with 3, and row 3 stays blank.
        Dim a As Excel.Worksheet = wb.Worksheets("a"), b As Excel.Worksheet = wb.Worksheets("b")
        ' CStr of an empty cell gives Nothing, and the & "" turns it into "". This lets blank
        ' cells compare equal to "" in the asserts.
        Dim texts = Function(sh As Excel.Worksheet, addrs As String()) addrs.Select(Function(x) CStr(sh.Range(x).Value) & "").ToArray()
        Assert.Equal({"v", "1", "2", ""}, texts(a, {"B1", "B2", "B3", "B4"}))
        Assert.Equal({"name", "b", "3", ""}, texts(b, {"A1", "A2", "B2", "B3"}))
    End Sub

    ''' <summary>A rule sheet in a new book: its one rule replaces cat by dog.</summary>
    Private Function CatToDogRules() As Excel.Worksheet
        ' The rules sit in a separate new workbook, so a run on the test sheet cannot rewrite
        ' them. The header is in row 6 and the single rule in row 7.
        Dim rules As Excel.Worksheet = f.App.Workbooks.Add().Worksheets(1)
        rules.Range("A6").Value = "find" : rules.Range("B6").Value = "replace"
        rules.Range("A7").Value = "cat" : rules.Range("B7").Value = "dog"
        Return rules
    End Function

    <Fact>
    Public Sub MultiReplaceReplacesByTheRuleSheet()
        Dim rules = CatToDogRules()
        Dim ws = f.NewSheet("a cat", "cow")
        CType(ws.Parent, Excel.Workbook).SaveAs(IO.Path.Combine(IO.Path.GetTempPath(), "P002ws_MultiReplace.xlsx"))
        Using frm As New Global.VelnoMex.MultiReplace_Form()
            frm.Show()
            ' The rule sheet is given as "[book]sheet". This is how the form is pointed at a sheet
            ' in another workbook.
            Ctl(Of TextBox)(frm, "tbWbWsName").Text = "[" & CType(rules.Parent, Excel.Workbook).Name & "]" & rules.Name
            ClosingReports(Sub() Ctl(Of Button)(frm, "btnOk").PerformClick())
        End Using
        Assert.Equal({"a dog", "cow"}, {CStr(ws.Range("A1").Value), CStr(ws.Range("A2").Value)})
        ' The rule cell still reads cat, so only the target book was changed.
        Assert.Equal("cat", CStr(rules.Range("A7").Value))
    End Sub

    <Fact>
    Public Sub MultiReplaceTagsOnlyTheDatesHoldingTheKey()
        Dim rules = CatToDogRules()
        Dim ws = f.NewSheet("a cat", New Date(2024, 1, 5))
        CType(ws.Parent, Excel.Workbook).SaveAs(IO.Path.Combine(IO.Path.GetTempPath(), "P002ws_MultiReplaceDates.xlsx"))
        ' The default fill is read before the run. The check below then compares against it
        ' without relying on a fixed colour number.
        Dim plain = CInt(ws.Range("A2").Interior.Color)
        Using frm As New Global.VelnoMex.MultiReplace_Form()
            frm.Show()
            Ctl(Of TextBox)(frm, "tbWbWsName").Text = "[" & CType(rules.Parent, Excel.Workbook).Name & "]" & rules.Name
            ' With dates included and tagging on, a cell's fill changes only where a key was
            ' found. The date cell holds no cat, so its fill must stay plain.
            Ctl(Of CheckBox)(frm, "ckDateTime").Checked = True
            Ctl(Of CheckBox)(frm, "ckTagColor").Checked = True
            ClosingReports(Sub() Ctl(Of Button)(frm, "btnOk").PerformClick())
        End Using
        ' The text cell held the key and is tagged; the date did not and keeps its fill.
        Assert.Equal("a dog", CStr(ws.Range("A1").Value))
        Assert.NotEqual(plain, CInt(ws.Range("A1").Interior.Color))
        Assert.Equal(plain, CInt(ws.Range("A2").Interior.Color))
    End Sub

    <Fact>
    Public Sub MultiReplaceKeepsAnInternalLinkInside()
        Dim rules = CatToDogRules()
        Dim ws = f.NewSheet("x")
        ' The link has an empty Address and the SubAddress "cat!A1", so it points inside the book.
        ' The key cat is the sheet part of that SubAddress.
        ws.Hyperlinks.Add(ws.Range("A1"), "", "cat!A1", , "go")
        CType(ws.Parent, Excel.Workbook).SaveAs(IO.Path.Combine(IO.Path.GetTempPath(), "P002ws_MultiReplaceLink.xlsx"))
        Using frm As New Global.VelnoMex.MultiReplace_Form()
            frm.Show()
            Ctl(Of TextBox)(frm, "tbWbWsName").Text = "[" & CType(rules.Parent, Excel.Workbook).Name & "]" & rules.Name
            Ctl(Of CheckBox)(frm, "ckLink").Checked = True
            ClosingReports(Sub() Ctl(Of Button)(frm, "btnOk").PerformClick())
        End Using
        Dim link As Excel.Hyperlink = ws.Hyperlinks(1)
        ' The Address is still empty after the run, so the link still points inside the book. Only
        ' the SubAddress text has become dog!A1.
        Assert.Equal({"", "dog!A1"}, {link.Address, link.SubAddress})
    End Sub

    <Fact>
    Public Sub MultiReplaceInAnAreaRunsEveryPassOfARule()
        Dim rules = CatToDogRules()
        Dim rulesName = "[" & CType(rules.Parent, Excel.Workbook).Name & "]" & rules.Name
        ' Links and values: the only ".htm" formula lies outside the area.
        Dim ws = f.NewSheet("a cat", "cow", "cat.htm")
        CType(ws.Parent, Excel.Workbook).SaveAs(IO.Path.Combine(IO.Path.GetTempPath(), "P002ws_MultiReplaceArea1.xlsx"))
        Using frm As New Global.VelnoMex.MultiReplace_Form()
            frm.Show()
            Ctl(Of TextBox)(frm, "tbWbWsName").Text = rulesName
            Ctl(Of CheckBox)(frm, "ckLink").Checked = True
            Ctl(Of CheckBox)(frm, "ckSpecifiedArea").Checked = True
            ' Only A1:A2 is searched. A3's "cat.htm" lies outside the area and must come out
            ' unchanged.
            SetRange(frm, "tbRngSpecified", ws.Range("A1:A2"))
            ClosingReports(Sub() Ctl(Of Button)(frm, "btnOk").PerformClick())
        End Using
        Assert.Equal({"a dog", "cow", "cat.htm"}, {CStr(ws.Range("A1").Value), CStr(ws.Range("A2").Value), CStr(ws.Range("A3").Value)})
        ' Formulas and comments: the key is also in a cell outside the area.
        Dim ws2 = f.NewSheet("a cat", "cow", "cat")
        ' This comment is on A2, inside the area. A3, which holds "cat", lies outside and keeps
        ' its text.
        ws2.Range("A2").AddComment("my cat")
        CType(ws2.Parent, Excel.Workbook).SaveAs(IO.Path.Combine(IO.Path.GetTempPath(), "P002ws_MultiReplaceArea2.xlsx"))
        Using frm As New Global.VelnoMex.MultiReplace_Form()
            frm.Show()
            Ctl(Of TextBox)(frm, "tbWbWsName").Text = rulesName
            Ctl(Of CheckBox)(frm, "ckFormula").Checked = True
            Ctl(Of CheckBox)(frm, "ckComment").Checked = True
            Ctl(Of CheckBox)(frm, "ckSpecifiedArea").Checked = True
            SetRange(frm, "tbRngSpecified", ws2.Range("A1:A2"))
            ClosingReports(Sub() Ctl(Of Button)(frm, "btnOk").PerformClick())
        End Using
        Assert.Equal({"a dog", "cat"}, {CStr(ws2.Range("A1").Value), CStr(ws2.Range("A3").Value)})
        ' Comment text is replaced like cell text: "my cat" becomes "my dog".
        Assert.Equal("my dog", ws2.Range("A2").Comment.Text())
    End Sub
    ''' <summary>A key at the start of the text: a ".htm" text with links only, then a comment with replace-once.</summary>
    <Fact>
    Public Sub MultiReplaceFindsTheKeyAtTheStart()
        Dim rules = CatToDogRules()
        Dim ws = f.NewSheet("cat.htm", "a cat")
        ws.Range("A2").AddComment("cat here")
        CType(ws.Parent, Excel.Workbook).SaveAs(IO.Path.Combine(IO.Path.GetTempPath(), "P002ws_MultiReplaceStart.xlsx"))
        ' Two runs go over the same sheet: first links only, then formulas, comments and
        ' replace-once. ckValue is cleared each time, so plain value replacement is off. A1 must
        ' read dog.htm after the first run and stay that way after the second.
        For Each boxes In {({"ckLink"}), ({"ckFormula", "ckComment", "ckReplaceOnce"})}
            Using frm As New Global.VelnoMex.MultiReplace_Form()
                frm.Show()
                Ctl(Of TextBox)(frm, "tbWbWsName").Text = "[" & CType(rules.Parent, Excel.Workbook).Name & "]" & rules.Name
                Ctl(Of CheckBox)(frm, "ckValue").Checked = False
                For Each b In boxes : Ctl(Of CheckBox)(frm, b).Checked = True : Next
                ClosingReports(Sub() Ctl(Of Button)(frm, "btnOk").PerformClick())
            End Using
            Assert.Equal("dog.htm", CStr(ws.Range("A1").Value))
        Next
        ' The comment is changed in the second run, where the key stands at the very start of "cat
        ' here".
        Assert.Equal("dog here", ws.Range("A2").Comment.Text())
    End Sub
End Class
