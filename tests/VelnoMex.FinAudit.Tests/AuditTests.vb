Imports System.Windows.Forms
Imports Xunit
Imports VelnoMex.FinAudit
Imports Excel = Microsoft.Office.Interop.Excel

Public Class AuditTests

    <Fact>
    Public Sub ZeroClear()
        Dim ws = NewSheet()
        ws.Range("A1:A3").Value = New Object(,) {{0}, {5}, {"x"}}
        Sel(ws.Range("A1:A3"))
        ' Only the numeric zero in A1 is emptied; the 5 and the text "x" must come through
        ' unchanged.
        Audit("btn_zero_clear")
        Assert.Null(ws.Range("A1").Value)
        Assert.Equal(5.0, CDbl(ws.Range("A2").Value))
        Assert.Equal("x", ws.Range("A3").Value)
    End Sub

    <Fact>
    Public Sub FormulasToValues()
        Dim ws = NewSheet()
        ws.Range("A1").Value = 3
        ws.Range("A2").Formula = "=A1*2"
        Sel(ws.Range("A1:A2"))
        Audit("btn_OnlyValue")
        ' A2 held =A1*2 with A1 = 3, so after conversion it must still read 6 but no longer hold a
        ' formula.
        Assert.Equal(6.0, CDbl(ws.Range("A2").Value))
        Assert.False(CBool(ws.Range("A2").HasFormula))
    End Sub

    <Fact>
    Public Sub NumberFormat()
        Dim ws = NewSheet()
        ws.Range("A1:B2").Value = New Object(,) {{1.5, 2}, {3, 4}}
        Sel(ws.Range("A1:B2"))
        Audit("btn_FormatNum")
        ' B2 is the far corner of the selection, so its format shows the whole block was covered,
        ' not just the first cell.
        Assert.Equal("0.00", CStr(ws.Range("B2").NumberFormat))
    End Sub

    <Fact>
    Public Sub TopAndBottomBorders()
        Dim ws = NewSheet()
        ws.Range("A1:B2").Value = New Object(,) {{1.5, 2}, {3, 4}}
        Sel(ws.Range("A1:B2"))
        Audit("btn_insertBorder_TopBottom")
        ' Only the top edge of the whole block is checked; the line style is compared as an
        ' integer because the interop property returns an Object.
        Assert.Equal(CInt(Excel.XlLineStyle.xlContinuous), CInt(ws.Range("A1:B2").Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle))
    End Sub

    <Fact>
    Public Sub SameAddressOnAllSheetsAndHideUnhideSheets()
        Dim ws = NewSheet()
        Dim wb As Excel.Workbook = ws.Parent
        Dim ws2 As Excel.Worksheet = wb.Worksheets.Add(, ws)
        Sel(ws.Range("C3"))
        ' With C3 selected on the first sheet, the command must carry that selection over, so
        ' activating the second sheet shows $C$3 there too.
        Audit("btn_ws_asyncArea")
        ws2.Activate()
        Assert.Equal("$C$3", DirectCast(VelnoMex.Constant.GLB.xlApp.Selection, Excel.Range).Address)
        Sel(ws2.Range("A1"))
        Audit("btn_ws_hide")
        Assert.Equal(Excel.XlSheetVisibility.xlSheetHidden, ws2.Visible)
        Sel(ws.Range("A1"))
        Audit("btn_ws_unhide")
        Dim f = Application.OpenForms.OfType(Of SheetUnHide_Form)().Single()
        ' After ws2 is hidden, the unhide dialog must list exactly one sheet, the hidden one.
        Assert.Equal(1, Ctl(Of CheckedListBox)(f, "cklst_ws").Items.Count)
        Dismissing(Sub() Click(f, "Button1"))
        f.Close()
        Assert.Equal(Excel.XlSheetVisibility.xlSheetVisible, ws2.Visible)
    End Sub

    <Fact>
    Public Sub SmartSheetSortPutsSheet9ABeforeSheet10A()
        Dim ws = NewSheet()
        Dim wb As Excel.Workbook = ws.Parent
        ws.Name = "表10A"
        wb.Worksheets.Add(, ws).Name = "表9A"
        Dim sorter As New VelnoMex.FinAudit.Audit.SortWorksheet(wb)
        ' The sorter needs its three steps in this order: read the visible sheets, work out the
        ' order, then move the sheets.
        sorter.ReadVisibleSheet()
        sorter.SortBySmart()
        sorter.DoSort()
        Assert.Equal("表9A", wb.Worksheets(1).Name)
        Assert.Equal("表10A", wb.Worksheets(2).Name)
    End Sub

    <Fact>
    Public Sub SheetListWithLinks()
        Dim ws = NewSheet()
        Dim wb As Excel.Workbook = ws.Parent
        wb.Worksheets.Add(, ws).Name = "资产负债表"
        Sel(ws.Range("A1"))
        ' The list is expected to start at D1: a "Worksheet" header, then one name per sheet in
        ' workbook order, each with a link.
        AnswerInputBox("D1")
        Audit("btn_WsCoded1")
        Assert.Equal("Worksheet", ws.Range("D1").Value)
        Assert.Equal(ws.Name, ws.Range("D2").Value)
        Assert.Equal("资产负债表", ws.Range("D3").Value)
        Assert.True(ws.Hyperlinks.Count >= 2)
    End Sub

    <Fact>
    Public Sub HomeBookmark()
        Dim ws = NewSheet()
        Dim wb As Excel.Workbook = ws.Parent
        Dim home As Excel.Worksheet = wb.Worksheets.Add(, ws)
        home.Name = "导航"
        home.Activate()
        ' Setting home while 导航 is active stores that sheet, so the home button's label then shows
        ' its name, and pressing it from another sheet returns there.
        Audit("btn_fast_SetHome")
        Assert.Equal("导航", Plugin().GetLabel_Action("getLabelAudit_act", New Ctl("btn_fast_Home")))
        ws.Activate()
        Audit("btn_fast_Home")
        Assert.Equal("导航", CStr(VelnoMex.Constant.GLB.xlApp.ActiveSheet.Name))
    End Sub

    <Fact>
    Public Sub CheckSumUnderAColumn()
        Dim ws = NewSheet()
        ws.Range("A1:A4").Value = New Object(,) {{10}, {20}, {5}, {36}}
        Sel(ws.Range("A1:A4"))
        Audit("btn_CheckSum")
        ' The check goes in the cell under the selection: 10 + 20 + 5 = 35, less the last value
        ' 36, gives -1.
        Assert.Equal("=SUM(A1:A3)-A4", CStr(ws.Range("A5").Formula).ToUpper())
        Assert.Equal(-1.0, CDbl(ws.Range("A5").Value))
    End Sub

    <Fact>
    Public Sub SheetRenamingList()
        Dim ws = NewSheet()
        Dim wb As Excel.Workbook = ws.Parent
        ws.Name = "旧表"
        Sel(ws.Range("A1"))
        ' The renaming list is a new sheet with the old names from A4 down; a new name typed in
        ' column B is applied by the rename command.
        Audit("btn_ws_listName")
        Dim list As Excel.Worksheet = VelnoMex.Constant.GLB.xlApp.ActiveSheet
        Assert.Equal("工作表重命名表", list.Name)
        Assert.Equal("旧表", list.Range("A4").Value)
        list.Range("B4").Value = "新表"
        Dismissing(Sub() Audit("btn_ws_rename"))
        Assert.Equal("新表", DirectCast(wb.Worksheets(1), Excel.Worksheet).Name)
    End Sub

    <Fact>
    Public Sub CellMapAcrossSheets()
        Dim ws = NewSheet()
        Dim wb As Excel.Workbook = ws.Parent
        Dim ws2 As Excel.Worksheet = wb.Worksheets.Add(, ws)
        ws.Range("B2").Value = 7
        ws2.Range("B2").Formula = "=1+2"
        Sel(ws.Range("B2"))
        Audit("btn_CellPivot")
        Dim f = Application.OpenForms.OfType(Of CellMap_Form)().Single()
        Dim lv = Ctl(Of ListView)(f, "ListView1")
        ' One row per sheet holding B2: the value 7 shows in the first row's second column, the
        ' formula =1+2 in the second row's third column.
        Assert.Equal(2, lv.Items.Count)
        Assert.Equal("7", lv.Items(0).SubItems(1).Text)
        Assert.Equal("=1+2", lv.Items(1).SubItems(2).Text)
        AnswerInputBox("E1")
        Click(f, "Button1")
        f.Close()
        ' The export to E1 puts the header row in E2, so the sheets follow in E3 and E4, the
        ' second sheet last.
        Assert.Equal("Sheet Name", ws.Range("E2").Value)
        Assert.Equal(ws2.Name, ws.Range("E4").Value)
    End Sub

    <Fact>
    Public Sub DisparityReport()
        Dim ws = NewSheet()
        Dim wb As Excel.Workbook = ws.Parent
        ' At one decimal place, 2.5 already fits and stays put, while 1.25 and 3.125 both change,
        ' so the report should hold exactly two addresses.
        ws.Range("A1:A3").Value = New Object(,) {{1.25}, {2.5}, {3.125}}
        Sel(ws.Range("A1:A3"))
        Audit("btn_disparity")
        Dim f = Application.OpenForms.OfType(Of Disparity_Form)().Single()
        SetBox(f, ws.Range("A1:A3"))
        Ctl(Of VelnoMex.Component.TextBox_Num)(f, "TextBox_Num1").SetNum(1)
        Dismissing(Sub() Click(f, "Button1"))
        f.Close()
        ' Values that change when rounded to 1 place: A1 and A3.
        Dim rep As Excel.Worksheet = wb.Worksheets("尾差报告")
        Assert.Equal("A1", CStr(rep.Range("A5").Value))
        Assert.Equal("A3", CStr(rep.Range("A6").Value))
        ' The report rows start at A5, so an empty A7 proves no third address was listed.
        Assert.Null(rep.Range("A7").Value)
    End Sub

    <Fact>
    Public Sub SheetCompareReport()
        Dim ws = NewSheet()
        Dim wb As Excel.Workbook = ws.Parent
        Dim ws2 As Excel.Worksheet = wb.Worksheets.Add(, ws)
        ws.Range("A1:A2").Value = New Object(,) {{1}, {2}}
        ws2.Range("A1:A2").Value = New Object(,) {{1}, {3}}
        Sel(ws.Range("A1"))
        ' A1 holds 1 on both sheets and A2 holds 2 against 3, so only A2 may appear among the
        ' differences.
        Audit("btn_ws_cmp")
        Dim f = Application.OpenForms.OfType(Of WsComp_Form)().Single()
        Ctl(Of ComboBox)(f, "cmbWb1").SelectedItem = wb.Name
        Ctl(Of ComboBox)(f, "cmbWb2").SelectedItem = wb.Name
        Ctl(Of ComboBox)(f, "cmbWs1").SelectedItem = ws.Name
        Ctl(Of ComboBox)(f, "cmbWs2").SelectedItem = ws2.Name
        Dismissing(Sub() Click(f, "Button1"))
        f.Close()
        Dim rep As Excel.Worksheet = wb.Worksheets("比较结果报告")
        ' Rows 7 to 10 of column A are where the report's addresses are looked for.
        Dim listed = Enumerable.Range(7, 4).Select(Function(r) CStr(rep.Cells(r, 1).Value)).ToList()
        Assert.Contains("A2", listed)
        Assert.DoesNotContain("A1", listed)
    End Sub

    <Fact>
    Public Sub ContraAccountsRegularAndExact()
        Dim ws = NewSheet()
        ' Two vouchers, each with one debit and one credit of equal amount, so each line's contra
        ' account is simply the other line of its voucher.
        ws.Range("A1:E5").Value = New Object(,) {{"凭证号", "科目", "方向", "金额", "对方科目"},
                                                 {"记1", "现金", "借", 100, Nothing}, {"记1", "银行存款", "贷", 100, Nothing},
                                                 {"记2", "管理费用", "借", 50, Nothing}, {"记2", "现金", "贷", 50, Nothing}}
        Sel(ws.Range("A1"))
        Audit("btn_opposite")
        Dim f = Application.OpenForms.OfType(Of Opposite_Form)().Single()
        Dim tr = Function(n As String) Ctl(Of VelnoMex.Component.Textbox_rng)(f, n)
        tr("TR11").SetRange(ws.Range("A1")) : tr("TR12").SetRange(ws.Range("B1")) : tr("TR13").SetRange(ws.Range("C1"))
        tr("TR14").SetRange(ws.Range("D1")) : tr("TR15").SetRange(ws.Range("E1"))
        Ctl(Of CheckBox)(f, "ckExactSameCol").Checked = False
        Dismissing(Sub() Click(f, "Button1"))
        f.Close()
        Assert.Equal("银行存款", ws.Range("E2").Value)
        Assert.Equal("现金", ws.Range("E3").Value)
        Assert.Equal("现金", ws.Range("E4").Value)
        Assert.Equal("管理费用", ws.Range("E5").Value)
        ' Exact mode works on a copy, "准确对方科目结果", pairing amounts.
        Dim wb As Excel.Workbook = ws.Parent
        ' Column E is emptied so the exact run cannot be mistaken for results left over from the
        ' first run.
        ws.Range("E2:E5").Value = Nothing
        Sel(ws.Range("A1"))
        Audit("btn_opposite")
        f = Application.OpenForms.OfType(Of Opposite_Form)().Single()
        tr("TR11").SetRange(ws.Range("A1")) : tr("TR12").SetRange(ws.Range("B1")) : tr("TR13").SetRange(ws.Range("C1"))
        tr("TR14").SetRange(ws.Range("D1")) : tr("TR15").SetRange(ws.Range("E1"))
        Ctl(Of CheckBox)(f, "ckExactSameCol").Checked = True
        Dismissing(Sub() Click(f, "Button1"))
        f.Close()
        ' The exact result sheet is taken to be the last sheet in the workbook.
        Dim x As Excel.Worksheet = wb.Worksheets(wb.Worksheets.Count)
        Assert.StartsWith("准确对方科目结果", x.Name)
        Assert.Equal("银行存款", x.Range("E2").Value)
        Assert.Equal("管理费用", x.Range("E5").Value)
    End Sub

    <Fact>
    Public Sub ExtractSameAreaFromSheets()
        Dim ws = NewSheet()
        Dim wb As Excel.Workbook = ws.Parent
        Dim ws2 As Excel.Worksheet = wb.Worksheets.Add(, ws)
        Dim dst As Excel.Worksheet = wb.Worksheets.Add(, ws2)
        ws.Range("A1:B1").Value = New Object(,) {{"x1", 1}}
        ws2.Range("A1:B1").Value = New Object(,) {{"y1", 2}}
        Sel(dst.Range("A1"))
        Audit("btn_extract_range")
        Dim f = Application.OpenForms.OfType(Of ExtractRange_Form)().Single()
        Dim lb = Ctl(Of ListBox)(f, "ListBox2")
        ' Only the entries for the two source sheets, written as "[book]sheet", are selected,
        ' which keeps the destination sheet out of the extraction.
        For k = 0 To lb.Items.Count - 1
            Dim t = CStr(lb.Items(k))
            lb.SetSelected(k, t = "[" & wb.Name & "]" & ws.Name OrElse t = "[" & wb.Name & "]" & ws2.Name)
        Next
        Ctl(Of TextBox)(f, "tbStart").Text = "A1"
        Ctl(Of TextBox)(f, "tbEnd").Text = "B1"
        Ctl(Of RadioButton)(f, "RadioButton1").Checked = True
        Ctl(Of CheckBox)(f, "CheckBox1").Checked = False
        Ctl(Of VelnoMex.Component.Textbox_rng)(f, "Textbox_rng1").SetRange(dst.Range("A1"))
        Dismissing(Sub() f.DoOK())
        f.Close()
        ' Extraction results are collected from the destination's top-left 3×3 block as text,
        ' since only their presence is asserted, not their layout.
        Dim got = Enumerable.Range(1, 3).SelectMany(Function(r) Enumerable.Range(1, 3).Select(Function(c) CStr(dst.Cells(r, c).Value))).ToList()
        Assert.Contains("x1", got)
        Assert.Contains("y1", got)
        ' ws2's B1 holds the number 2, which CStr turns into "2".
        Assert.Contains("2", got)
    End Sub
End Class
