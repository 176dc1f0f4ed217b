Imports Microsoft.Office.Interop.Excel
Imports Xunit

''' <summary>The automation add-in's worksheet functions on a workbook of the Excel stand-in.</summary>
Public Class UdfTests
    ''' <summary>
    ''' The shared fields initialise in declaration order, so app exists before Connect passes it
    ''' on. Every test in the class uses this one application and this one connected add-in object.
    ''' </summary>
    Private Shared ReadOnly app As New ApplicationClass()
    Private Shared ReadOnly udf As VelnoMex.UDF = Connect()

    ' The add-in gets its Application as Excel hands it over.
    Private Shared Function Connect() As VelnoMex.UDF
        Dim u As New VelnoMex.UDF()
        ' The add-in gets after-startup mode and an empty custom array, the way the host passes
        ' them when it loads an add-in.
        u.OnConnection(app, Extensibility.ext_ConnectMode.ext_cm_AfterStartup, Nothing, New Object() {})
        Return u
    End Function

    Private Shared Function NewSheet() As Worksheet
        ' Each test gets a fresh workbook, so one test's cells and formats never reach another's.
        Return CType(app.Workbooks.Add().Worksheets(1), Worksheet)
    End Function

    <Fact>
    Public Sub Math_BaseAndBankersRounding()
        ' FF in base 16 is 255, which is 11111111 in base 2. For 2.6 to base 5, the whole part
        ' stays 2, and 0.6 × 5 = 3 gives the digit 3, so the result is "2.3". In the last check,
        ' 2.5 rounds to 2, half to even, not away from zero.
        Assert.Equal("11111111", udf.BaseConvert("FF", 16, 2))
        Assert.Equal("2.3", udf.BaseConvert("2.6", 10, 5))
        Assert.Equal("2", udf.BaseConvert("10.0", 2, 16))
        Assert.Equal(2D, CDec(udf.RoundEx(2.5, 0)))
    End Sub

    <Fact>
    Public Sub ChartHelper_RoseTableRowSpansItsShareOfDegrees()
        Dim ws = NewSheet()
        ws.Range("A1:B3").Value = New Object(,) {{"name", "v"}, {"x", 1}, {"y", 3}}
        ' Weights 1 and 3 of 4: row "y" holds 3 over degrees 91 to 360 and 0 before.
        Dim r = udf.AssistSR(ws.Range("A1:B3"), 2, 3)
        ' The first 90 degrees are x's share: 1 out of 4 of 360 is 90.
        Assert.Equal(0.0, CDbl(r(1, 90)))
        Assert.Equal(3.0, CDbl(r(1, 91)))
        Assert.Equal(3.0, CDbl(r(1, 360)))
    End Sub

    <Fact>
    Public Sub Colour_BackgroundAndCount()
        Dim ws = NewSheet()
        ws.Range("A1:A3").Value = New Object(,) {{1}, {2}, {3}}
        ' Colour 255 is red in Excel's BGR order, and BgColor reports it in RGB order as "FF0000".
        ws.Range("A1").Interior.Color = 255
        ws.Range("A3").Interior.Color = 255
        Assert.Equal("FF0000", udf.BgColor(ws.Range("A1")))
        ' A1 and A3 carry the same fill as A1, while A2 has none, so the count is 2.
        Assert.Equal(2, CInt(udf.BgColorCount(ws.Range("A1"), ws.Range("A1:A3"))))
    End Sub

    <Fact>
    Public Sub CellInfo_FormulaAndComment()
        Dim ws = NewSheet()
        ws.Range("C1").Formula = "=1+1"
        ws.Range("C1").AddComment("note")
        Assert.Equal("=1+1", udf.GetFormula(ws.Range("C1")))
        Assert.Equal("note", udf.GetComment(ws.Range("C1")))
    End Sub

    <Fact>
    Public Sub Chinese_MoneyBothWaysLunarDateAndPinyin()
        ' 12.5 gives 壹拾贰元伍角整. With no whole yuan, 0.5 starts with 零元.
        Assert.Equal("壹拾贰元伍角整", udf.ZhMoney(12.5))
        Assert.Equal("零元伍角整", udf.ZhMoney(0.5))
        Assert.Equal(12.5, CDbl(udf.ZhMoneyToNum("壹拾贰元伍角")))
        Assert.Equal("甲辰年正月初一", udf.ZhLunarDate("2024-02-10"))
        Assert.Equal("zg", udf.PinYin("中国", True))
        Assert.Equal("中 5448 国 2590 ", udf.ZhCode("中国"))
    End Sub

    <Fact>
    Public Sub Text_SplitJoinCutDeleteInsertMatchRegex()
        Dim ws = NewSheet()
        ws.Range("A1:B3").Value = New Object(,) {{"x", "apple"}, {"", "banana"}, {"y", "cherry"}}
        ' Splitting "a-b,c" at both - and , gives a, b, c. Index -1 yields the last part, c.
        Assert.Equal("c", udf.TextSplit("a-b,c", -1, "-", ","))
        Assert.Equal("[b]", udf.CutMid("a[b]c", 1, "[", 1, "]"))
        ' With no markers given, the characters from position 2 to 4 ("bcd") are removed, leaving
        ' "aef".
        Assert.Equal("aef", udf.DelMid("abcdef", 2, "", 4, ""))
        ' The "-" is inserted after the first "b".
        Assert.Equal("ab-c", udf.InsertMid("abc", 1, "b", "-"))
        ' The nearest entry in the range is returned: "appel" matches "apple".
        Assert.Equal("apple", udf.TextMatch("appel", ws.Range("B1:B3")))
        ' The matches 1 and 22 come back joined by "|".
        Assert.Equal("1|22", udf.RegexRlt("a1b22", "\d+", 3, "", 0, "|"))
        ' The blank A2 is skipped in the join, giving "x,y".
        Assert.Equal("x,y", udf.TextJoinEx(ws.Range("A1:A3"), ","))
    End Sub

    <Fact>
    Public Sub Evaluate_Expression()
        NewSheet()
        ' Normal precedence applies: 1 + 2 × 3 = 7.
        Assert.Equal(7.0, CDbl(udf.EvaluateExp("1+2*3")))
        ' EvaluateRange reads the active sheet of the Excel the add-in was first connected to, which
        ' is UniqueTests' own when that class runs first.
        Dim ws = CType(VelnoMex.Constant.GLB.xlApp.Workbooks.Add().Worksheets(1), Worksheet)
        ws.Range("A1").Value = 1
        ws.Range("A12").Value = 5
        ws.Activate()
        ' References are swapped for their values: A1 → 1 and A12 → 5. A12 is read as a whole
        ' reference, not as A1 followed by "2".
        Assert.Equal("1+5", udf.EvaluateRange("A1+A12"))
    End Sub

    <Fact>
    Public Sub Files_CombineAndExists()
        Dim dir = IO.Path.GetTempPath()
        Dim file = IO.Path.Combine(dir, "udf_vb_test.txt")
        IO.File.WriteAllText(file, "x")
        Assert.Equal(file, udf.PathCombine(dir, "udf_vb_test.txt"))
        Assert.True(udf.FileExists(file))
    End Sub

    <Fact>
    Public Sub Barcode_PictureReplacedOnItsOwnSheet()
        Dim ws = NewSheet()
        ' Adding a sheet makes it the active one. The picture must therefore land on the sheet of
        ' E1, not on the active sheet.
        CType(ws.Parent, Workbook).Worksheets.Add()
        ' Both calls target the same cell and each returns an empty string. The second call's
        ' picture replaces the first, so one shape remains.
        Assert.Equal("", udf.QRCodeZXing("hello", ws.Range("E1"), 0))
        Assert.Equal("", udf.QRCodeZXing("hello", ws.Range("E1"), 0))
        Assert.Equal(1, ws.Shapes.Count)
    End Sub

    <Fact>
    Public Sub HostCell_EvaluatesThroughInstalledAddIn()
        Dim ws = NewSheet()
        ws.Range("A1:B4").Value = New Object(,) {{"a", 1}, {"b", 2}, {"a", 3}, {"c", 4}}
        ' The application is attached before the add-in is installed, so cell formulas can reach
        ' the add-in's functions.
        AutomationAddIns.Attach(app)
        ' The suite installs the add-in by its ProgId (010's UDF.InitUDFCom).
        Assert.True(VelnoMex.Component.UDF.InitUDFCom())
        ws.Range("F1").Value = "a"
        ' "a" is found in rows 1 and 3. The result 3 is the second match's value from column 2.
        ws.Range("D1").Formula = "=MLookup(F1,A1:B4,2,2)"
        Assert.Equal(3.0, CDbl(ws.Range("D1").Value))
    End Sub

    <Fact>
    Public Sub ReadWrite_HiddenFirstRowOnAnInactiveSheetStaysInPlace()
        Dim ws = NewSheet()
        ws.Range("A1:B3").Value = New Object(,) {{"h1", "h2"}, {"a", 1}, {"b", 2}}
        ' Row 1 is hidden and another sheet is made active, so the read and the write both run on
        ' an inactive sheet with a hidden row.
        ws.Range("A1").EntireRow.Hidden = True
        CType(CType(ws.Parent, Workbook).Worksheets.Add(), Worksheet).Activate()
        Dim data As Object(,) = Nothing
        ' data is indexed (row, column) from 1, so data(2, 1) is A2.
        VelnoMex.ExcelHelper.ReadRange(app, ws.Range("A1:B3"), data)
        Assert.Equal("a", data(2, 1))
        Assert.Equal("b", data(3, 1))
        data(2, 1) = "x"
        ' Three rows and two columns are written back from A1. The header h1 must stay in the
        ' hidden row 1, and each row stays in its place.
        VelnoMex.ExcelHelper.WriteRange(app, ws.Range("A1:B3"), data, 3, 2)
        Assert.Equal("h1", ws.Range("A1").Value)
        Assert.Equal("x", ws.Range("A2").Value)
        Assert.Equal("b", ws.Range("A3").Value)
    End Sub
End Class
