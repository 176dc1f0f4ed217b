Imports Xunit
Imports Excel = Microsoft.Office.Interop.Excel

''' <summary>
''' Each fact sets up its own sheet and drives a ribbon action by id, then checks the cells, sheets
''' or files that action leaves behind.
''' </summary>
Public Class MoreAuditTests

    <Fact>
    Public Sub KeepFiltersDoWhatTheirLabelsSay()
        Dim ws = NewSheet()
        Dim ids = {"btn_letter_clear", "btn_num_del", "btn_notnum_del", "btn_chinese_del", "btn_notchinese_del"}
        Dim kept As New Dictionary(Of String, String) From {{"清除字母", "-1.5中文"}, {"清除数值", "ab中文"}, {"保留数值", "-1.5"}, {"清除中文", "ab-1.5"}, {"保留中文", "中文"}}
        ' Single throws if an id is missing from the ribbon XML or appears more than once.
        Dim ui = XDocument.Parse(VelnoMex.FinAudit.Main.GetCustomUI())
        For i = 0 To ids.Length - 1
            ' Each id gets its own row, so one filter's result never feeds the next.
            ws.Cells(i + 1, 1).Value = "ab-1.5中文"
            Sel(ws.Cells(i + 1, 1))
            Audit(ids(i))
            Assert.Equal(kept(ui.Descendants().Single(Function(x) CStr(x.Attribute("id")) = ids(i)).Attribute("label").Value), CStr(ws.Cells(i + 1, 1).Value))
        Next
    End Sub

    <Fact>
    Public Sub PasteIntoUnlockedCellsOnly()
        Dim ws = NewSheet()
        ' Only C2 is unlocked, so pasting the two copied rows at C1 must skip C1 and put the
        ' second value, "y", in C2.
        ws.Range("A1:A2").Value = New Object(,) {{"x"}, {"y"}}
        ws.Range("C2").Locked = False
        ws.Range("A1:A2").Copy()
        Sel(ws.Range("C1"))
        Dismissing(Sub() Audit("btn_pasteUnlock"))
        Assert.Null(ws.Range("C1").Value)
        Assert.Equal("y", CStr(ws.Range("C2").Value))
        ' The paste must stay on this sheet and add no extra worksheet to the workbook.
        Assert.Equal(1, DirectCast(ws.Parent, Excel.Workbook).Worksheets.Count)
    End Sub

    <Fact>
    Public Sub ShrinkToFitTogglesOnTheUsedCells()
        Dim ws = NewSheet()
        ws.Range("A1").Value = "a long text"
        Sel(ws.Range("A1"))
        Audit("btn_ResizeFill")
        Assert.True(CBool(ws.Range("A1").ShrinkToFit))
    End Sub

    <Fact>
    Public Sub SheetCodingWritesEachValueOnItsSheet()
        Dim ws = NewSheet()
        Dim wb As Excel.Workbook = ws.Parent
        Dim ws2 As Excel.Worksheet = wb.Worksheets.Add(, ws)
        Sel(ws.Range("A1"))
        ' Step 1 is answered with E1. The values step 2 reads sit beside that list: F2 for the
        ' first sheet and F3 for the second.
        AnswerInputBox("E1")
        Audit("btn_WsCoded1")
        ws.Range("F2").Value = "编号01"
        ws.Range("F3").Value = "编号02"
        AnswerInputBox("B1")
        ' Step 2, answered with B1, writes each listed value into B1 of the sheet it names.
        Dismissing(Sub() Audit("btn_WsCoded2"))
        Assert.Equal("编号01", CStr(ws.Range("B1").Value))
        Assert.Equal("编号02", CStr(ws2.Range("B1").Value))
        ' The second listed sheet renamed since step 1: its row finds no sheet and writes nowhere.
        ws2.Name = "改名"
        AnswerInputBox("C1")
        Dismissing(Sub() Audit("btn_WsCoded2"))
        Assert.Equal("编号01", CStr(ws.Range("C1").Value))
        ' The renamed sheet's cell stays empty, while the first sheet still gets its value in C1.
        Assert.Null(ws2.Range("C1").Value)
    End Sub

    <Fact>
    Public Sub BackToTheCompareAndDisparityReports()
        Dim ws = NewSheet()
        Dim wb As Excel.Workbook = ws.Parent
        ' Reports left open by other tests would make the jump ambiguous (it then only warns).
        For Each b In VelnoMex.Constant.GLB.xlApp.Workbooks.Cast(Of Excel.Workbook)().ToList()
            If b IsNot wb AndAlso b.Worksheets.Cast(Of Excel.Worksheet)().Any(Function(x) x.Name = "比较结果报告" OrElse x.Name = "尾差报告") Then b.Close(False)
        Next
        ' Both report sheets are put in this workbook, after ws.
        DirectCast(wb.Worksheets.Add(, ws), Excel.Worksheet).Name = "比较结果报告"
        DirectCast(wb.Worksheets.Add(, ws), Excel.Worksheet).Name = "尾差报告"
        ' ws is made active first, so each jump shows up as a change of ActiveSheet.
        ws.Activate()
        Dismissing(Sub() Audit("btn_ws_cmp_back"))
        Assert.Equal("比较结果报告", CStr(VelnoMex.Constant.GLB.xlApp.ActiveSheet.Name))
        Dismissing(Sub() Audit("btn_disparity_back"))
        Assert.Equal("尾差报告", CStr(VelnoMex.Constant.GLB.xlApp.ActiveSheet.Name))
    End Sub

    <Fact>
    Public Sub FilesRenamedFromTheFileList()
        Dim dir = IO.Path.Combine(IO.Path.GetTempPath(), "vmx-rename-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(dir)
        IO.File.WriteAllText(IO.Path.Combine(dir, "a.txt"), "x")
        Dim ws = NewSheet()
        ' The list as step 1 (1.文件列表) writes it.
        ws.Range("A1").Value = "文件 - 列表"
        ' Row 4 gives the folder, the old name, the new name and the extension, so a.txt must end
        ' up as b.txt in the same folder.
        ws.Range("A3:D4").Value = New Object(,) {{"路径", "文件名", "新文件名", "后缀名"}, {dir, "a", "b", ".txt"}}
        Sel(ws.Range("A1"))
        Dismissing(Sub() Audit("btn_file_rename"))
        Assert.True(IO.File.Exists(IO.Path.Combine(dir, "b.txt")))
        Assert.False(IO.File.Exists(IO.Path.Combine(dir, "a.txt")))
    End Sub
    <Fact>
    Public Sub RoundValuesInPlace()
        Dim ws = NewSheet()
        ws.Range("A1:A2").Value = New Object(,) {{2.345}, {"x"}}
        Sel(ws.Range("A1:A2"))
        ' Nothing as the answer acts as a cancel: the value stays 2.345.
        AnswerInputBox(Nothing)
        Audit("btn_round_real")
        Assert.Equal(2.345, CDbl(ws.Range("A1").Value), 9)
        AnswerInputBox("1")
        Audit("btn_round_real")
        ' With "1", 2.345 is rounded to 2.3 and given the matching "0.0" format. The text "x" in
        ' A2 is left alone.
        Assert.Equal(2.3, CDbl(ws.Range("A1").Value), 9)
        Assert.Equal("0.0", CStr(ws.Range("A1").NumberFormat))
        Assert.Equal("x", CStr(ws.Range("A2").Value))
    End Sub
End Class
