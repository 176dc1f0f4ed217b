Imports System.Reflection
Imports System.Drawing
Imports System.Windows.Forms
Imports Xunit
Imports Excel = Microsoft.Office.Interop.Excel

''' <summary>Starts the add-in once for the whole run in the stand-in Excel host (HostServices takes one add-in).</summary>
Public Class AddInFixture
    ''' <summary>
    ''' A field initializer, so the host exists before the constructor uses its application and
    ''' loads the add-in.
    ''' </summary>
    Public ReadOnly Host As New ExcelHost.Host()
    Public ReadOnly App As Excel.Application
    Public ReadOnly AddIn As Global.VelnoMex.ThisAddIn
    Public ReadOnly Ribbon As Object

    Public Sub New()
        App = Host.App
        ' A workbook is opened before the add-in loads, so the add-in starts with one already
        ' open.
        App.Workbooks.Add()
        ' LoadAddIn takes the path of the add-in assembly and returns the started add-in instance.
        AddIn = DirectCast(Host.LoadAddIn(GetType(Global.VelnoMex.ThisAddIn).Assembly.Location), Global.VelnoMex.ThisAddIn)
        Ribbon = Host.RibbonObject
    End Sub

    ''' <summary>Runs a tool of the add-in directly, past the ribbon's licence gate.</summary>
    Public Sub Run(typeName As String, method As String, ParamArray args() As Object)
        ' The True argument makes an unknown type name throw. GetMethod(name) finds public methods
        ' only, and args must match their parameters.
        GetType(Global.VelnoMex.ThisAddIn).Assembly.GetType(typeName, True).GetMethod(method).Invoke(Nothing, args)
    End Sub

    ''' <summary>A new workbook whose first sheet holds the values, with A1:An selected.</summary>
    Public Function NewSheet(ParamArray values() As Object) As Excel.Worksheet
        Dim wb As Excel.Workbook = App.Workbooks.Add()
        Dim ws As Excel.Worksheet = wb.Worksheets(1)
        ' values(i) goes to row i + 1 of column A. NewSheet(0, 5) puts 0 in A1 and 5 in A2 and
        ' selects A1:A2.
        For i As Integer = 0 To values.Length - 1
            ws.Cells(i + 1, 1).Value = values(i)
        Next
        ws.Range("A1:A" & values.Length).Select()
        Return ws
    End Function
End Class

''' <summary>Every test class that drives the add-in shares the one started add-in.</summary>
<CollectionDefinition("AddIn")>
Public Class AddInCollection
    Implements ICollectionFixture(Of AddInFixture)
End Class

''' <summary>Driving the add-in's forms: their controls by name, range boxes, the tools' modal report boxes.</summary>
Module FormDriving
    Function Ctl(Of T)(frm As Object, name As String) As T
        Const flags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public
        ' Looks for a property first (WithEvents designer controls), then a field. A name that is
        ' neither gives Nothing, and GetValue then throws a NullReferenceException.
        Dim p = frm.GetType().GetProperty(name, flags)
        Return CType(If(p IsNot Nothing, p.GetValue(frm), frm.GetType().GetField(name, flags).GetValue(frm)), T)
    End Function

    Sub SetRange(frm As Object, box As String, rng As Excel.Range)
        ' Late-binds SetRange on whichever range-box control the name gives, so this works for any
        ' box type that has such a method.
        CallByName(Ctl(Of Object)(frm, box), "SetRange", CallType.Method, rng)
    End Sub

    ''' <summary>Runs an action whose tool ends with a modal report box, closing the box as soon as it shows.</summary>
    Sub ClosingReports(act As Action)
        ' Discards the collected texts, for tests that only need the box out of the way.
        ReportsOf(act)
    End Sub

    ''' <summary>Runs an action, closing each modal report box as soon as it shows, and gives back the text of each box it closed.</summary>
    Function ReportsOf(act As Action) As List(Of String)
        Dim texts As New List(Of String)
        ' A WinForms Timer ticks through the message loop, which a modal box's own loop keeps
        ' pumping. So the ticks arrive while act is blocked showing the box.
        Dim closer As New Timer With {.Interval = 200}
        AddHandler closer.Tick, Sub()
                                    For Each box In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Modal).ToList()
                                        ' msgbox_text is a private field read through reflection.
                                        ' For a modal form without that field, the ?. operator
                                        ' adds Nothing, so there is still one entry per closed
                                        ' box.
                                        texts.Add(CStr(box.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)?.GetValue(box))) : box.Close()
                                    Next
                                End Sub
        closer.Start()
        Try
            act()
        Finally
            ' Stopped in Finally, so no later tick closes a modal form that another test opens on
            ' purpose.
            closer.Stop()
        End Try
        Return texts
    End Function
End Module

''' <summary>
''' The collection ties this class to AddInFixture, so every test shares one loaded add-in and one
''' Excel. Each test works in new workbooks from NewSheet instead of resetting shared state.
''' </summary>
<Collection("AddIn")>
Public Class AddInTests

    Private ReadOnly f As AddInFixture

    Public Sub New(fixture As AddInFixture)
        f = fixture
    End Sub

    <Fact>
    Public Sub StartsLoadsRibbonAndShutsDown()
        ' Every callback the ribbon XML names is a public method of the ribbon class.
        Dim xml = XDocument.Parse(VelnoMex.Constant.GLB.RibbonXml)
        For Each a In xml.Descendants().Attributes().Where(Function(x) x.Name.LocalName.StartsWith("on") OrElse x.Name.LocalName.StartsWith("get"))
            ' f.Ribbon is the ribbon object the host got from the add-in. Its type must have a
            ' method named after every onX and getX attribute value.
            Assert.NotNull(f.Ribbon.GetType().GetMethod(a.Value))
        Next
        Assert.NotNull(f.Host.Ribbon.Find("btn_ShowLog"))
        ' The plug-ins start and stop with the add-in.
        Dim fg = {"VelnoMex.FormulaGuide.dll", "VelnoMex.FormulaGuide.Main"}
        Assert.True(VelnoMex.Constant.PluginInvoker.IsLoaded(fg(0), fg(1)))
        f.Host.Unload()
        ' Unloading the host must also stop the plug-in, which IsLoaded now reports as not loaded.
        Assert.False(VelnoMex.Constant.PluginInvoker.IsLoaded(fg(0), fg(1)))
    End Sub

    ''' <summary>
    ''' The tab's tag carries the plug-in's dll and class joined by "|", the same pair that IsLoaded
    ''' takes. The click on btnLg_AddIferror is forwarded to that plug-in.
    ''' </summary>
    <Fact>
    Public Sub PluginTabJoinsTheRibbonAndItsClickReachesThePlugin()
        ' 005's tab comes from its Main.GetCustomUI; the click goes on to 005 under its own callback name.
        Assert.Equal("VelnoMex.FormulaGuide.dll|VelnoMex.FormulaGuide.Main", CStr(f.Host.Ribbon.Find("tab_FormulaGuide").Attribute("tag")))
        Dim ws = f.NewSheet(0)
        ws.Range("A1").Formula = "=1/0"
        ws.Range("A1").Select()
        f.Host.Click("btnLg_AddIferror")
        ' Closes any VIPReg_Form the click left open, so it does not linger into later tests.
        For Each nag In Application.OpenForms.OfType(Of VelnoMex.Component.VIPReg_Form)().ToList() : nag.Close() : Next
        ' The selected formula =1/0 is wrapped to =IFERROR(1/0,"") with an empty-string fallback.
        Assert.Equal("=IFERROR(1/0,"""")", ws.Range("A1").Formula)
    End Sub

    <Fact>
    Public Sub LicenceGateStopsRibbonTools()
        Dim ws = f.NewSheet(0, 5)
        f.Host.Click("btn_ShowLog")
        ' A1 still holds 0 because the ribbon click opened the registration dialog instead of
        ' running the tool.
        Assert.Equal(0.0, CDbl(ws.Range("A1").Value))
        ' The gate showed the registration dialog instead; it is closed, as the user would.
        Application.OpenForms.OfType(Of SoftRegAPIVI.SoftReg_Form)().Single().Close()
    End Sub

    <Fact>
    Public Sub ZeroClearingEmptiesZeroCells()
        ' A1 holds the number 0 and must be emptied, while A2's 5 must stay. A3 holds the text "0"
        ' and is not checked.
        Dim ws = f.NewSheet(0, 5, "0")
        f.Run("ExcelTools.ExcelMacros", "ClearZeroFormulas")
        Assert.Null(ws.Range("A1").Value)
        Assert.Equal(5.0, CDbl(ws.Range("A2").Value))
    End Sub

    <Theory>
    <InlineData("ApplyRegexPassOne", "a" & ChrW(&H201C) & "x" & ChrW(&H201D) & "b" & ChrW(&H201C) & "y" & ChrW(&H201D))>
    <InlineData("ApplyRegexPassTwo", "a[x]b[y]")>
    <InlineData("ApplyRegexPassThree", "a(x)b(y)")>
    <InlineData("ApplyRegexPassFour", "a<x>b<y>")>
    <InlineData("ApplyRegexPassFive", "a{x}b{y}")>
    Public Sub BracketExtractionKeepsTheBracketedText(tool As String, text As String)
        ' Each case puts two bracketed parts in A1 and the bracket-free "none" in A2. Each tool
        ' keeps only the text inside its kind of brackets, so A1 becomes "xy" and A2 is emptied.
        Dim ws = f.NewSheet(text, "none")
        f.Run("ExcelTools.ExcelMacros", tool)
        Assert.Equal("xy", CStr(ws.Range("A1").Value))
        Assert.Null(ws.Range("A2").Value)
    End Sub

    <Fact>
    Public Sub UndoThroughAutomationServiceRestoresValues()
        Dim ws = f.NewSheet(0, 7)
        ' BackupManager.Enabled is a public static field, switched on through reflection so the
        ' tool's changes are recorded for undo.
        GetType(Global.VelnoMex.ThisAddIn).Assembly.GetType("WorkbookBackup.BackupManager").GetField("Enabled").SetValue(Nothing, True)
        f.Run("ExcelTools.ExcelMacros", "ClearZeroFormulas")
        Assert.Null(ws.Range("A1").Value)
        ' The COM add-in entry's Object is the add-in's automation service. Its undo routine is
        ' called late-bound, by name.
        Dim service As Object = f.App.COMAddIns.Item("VelnoMex").Object
        CallByName(service, "VelnoMex_UndoCall", CallType.Method)
        Assert.Equal(0.0, CDbl(ws.Range("A1").Value))
        Assert.Equal(7.0, CDbl(ws.Range("A2").Value))
    End Sub

    <Fact>
    Public Sub FastInputTakesEntriesFromTheSelectionAndWritesThem()
        ' Stopped first, so a script left running by an earlier test does not interfere. It is
        ' then loaded while the sheet holds 甲 and 乙, which become its entries.
        f.Host.Click("btn_FastInput_StopLoadScript")
        Dim ws = f.NewSheet("甲", "乙")
        f.Host.Click("btn_FastInput_LoadScript")
        ws.Range("B1:B2").Select()
        f.Host.Click("btnFastInputItem1")
        Assert.Equal("乙", CStr(ws.Range("B2").Value))
        f.Host.Click("btn_FastInput_StopLoadScript")
        ' Stopping empties the dmFastInput dynamic menu.
        Assert.Empty(f.Host.Ribbon.Content(f.Host.Ribbon.Find("dmFastInput")).Elements())
    End Sub

    <Fact>
    Public Sub HighlightToggleFillsThenClearsTheSelection()
        Dim ws = f.NewSheet(1, 2)
        ' Excel colours are OLE BGR integers. ToOle converts Yellow into the same form so the two
        ' values can be compared.
        Dim yellow As Double = ColorTranslator.ToOle(Color.Yellow)
        f.Host.Click("btn_toggle_FillColor", True)
        Assert.Equal(yellow, CDbl(ws.Range("A2").Interior.Color))
        ' The second toggle comes the way hotkeys and the function search come: IUserUIContext.ClikControl.
        VelnoMex.Constant.GLB.UserUI.ClikControl("btn_toggle_FillColor", "toggleBtn_act")
        Assert.NotEqual(yellow, CDbl(ws.Range("A2").Interior.Color))
    End Sub

    <Fact>
    Public Sub TemplateExtractListsTheTemplateCellOfEverySheet()
        Dim ws = f.NewSheet("v1")
        Dim wb As Excel.Workbook = ws.Parent
        Dim ws2 As Excel.Worksheet = wb.Worksheets.Add(After:=ws)
        ws2.Range("A1").Value = "v2"
        ' With one address, the result sheet has a header row with the address in B1, then one row
        ' per sheet: the sheet name in column A and that sheet's A1 value in column B.
        Dim result = New Global.VelnoMex.TemplateExtract_Form().Extract({"A1"})
        Assert.Equal("A1", CStr(result.Range("B1").Value))
        Assert.Equal(ws.Name, CStr(result.Range("A2").Value))
        Assert.Equal("v1", CStr(result.Range("B2").Value))
        Assert.Equal("v2", CStr(result.Range("B3").Value))
    End Sub

    <Fact>
    Public Sub SelectionExporterPutsReferencesOfEachSelectionOnTheClipboard()
        Dim ws = f.NewSheet(1, 2)
        ' While active, each selection change puts a reference to the new selection on the
        ' clipboard, so selecting B3 gives "=B3".
        f.Run("ClipboardExport.SelectionExporter", "SetActive", True)
        ws.Range("B3").Select()
        Dim text = Clipboard.GetText()
        f.Run("ClipboardExport.SelectionExporter", "SetActive", False)
        Assert.Equal("=B3", text)
    End Sub
    <Fact>
    Public Sub CellAddressFormListensToSelectionChanges()
        Dim ws = f.NewSheet(1)
        Dim frm As New Global.VelnoMex.CopyCellsAddressSetting_Form()
        ' Only selections made between ListenStart and ListenStop are copied. Selecting D5 after
        ' the stop leaves C4's entry on the clipboard.
        frm.ListenStart()
        ws.Range("C4").Select()
        frm.ListenStop()
        ws.Range("D5").Select()
        Assert.Contains("#C4R", Clipboard.GetText())
    End Sub

    ''' <summary>A1 = a(x1)b(y2), selected, as programs other than Excel write it: an inline string, its fill a bare patternFill.</summary>
    Private Function OtherProgramsBook() As Excel.Worksheet
        ' The streaming workbook writes cell strings inline instead of into a shared string table,
        ' which is the case the bracket test below targets.
        Dim wb As New NPOI.XSSF.Streaming.SXSSFWorkbook()
        Dim fill As New NPOI.XSSF.UserModel.Extensions.XSSFCellFill()
        ' Adds a patternFill element with no patternType. PutFill returns its index, which becomes
        ' the style's fillId.
        fill.GetCTFill().AddNewPatternFill()
        Dim ce = wb.CreateSheet("Sheet1").CreateRow(0).CreateCell(0)
        ce.SetCellValue("a(x1)b(y2)")
        ce.CellStyle = wb.CreateCellStyle()
        DirectCast(ce.CellStyle, NPOI.XSSF.UserModel.XSSFCellStyle).GetCoreXf().fillId = CUInt(wb.XssfWorkbook.GetStylesSource().PutFill(fill))
        ' A new GUID name each time, so the two tests that call this open distinct files.
        Dim fp = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".xlsx")
        Using s = IO.File.Create(fp) : wb.Write(s) : End Using
        Dim ws As Excel.Worksheet = f.App.Workbooks.Open(fp).Worksheets(1)
        ws.Range("A1").Select()
        Return ws
    End Function

    <Fact>
    Public Sub BracketExtractionOverwritesAnInlineString()
        Dim ws = OtherProgramsBook()
        f.Run("ExcelTools.ExcelMacros", "ApplyRegexPassThree")
        ' For a(x1)b(y2), the parenthesised parts are joined into "x1y2" and written over the
        ' inline string.
        Assert.Equal("x1y2", CStr(ws.Range("A1").Value))
    End Sub

    <Fact>
    Public Sub HighlightToggleFillsAtOnceAFillWithoutPatternType()
        Dim ws = OtherProgramsBook()
        f.Host.Click("btn_toggle_FillColor", True)
        ' The first toggle must fill the cell yellow, even though the cell's existing fill has no
        ' pattern type.
        Assert.Equal(CDbl(ColorTranslator.ToOle(Color.Yellow)), CDbl(ws.Range("A1").Interior.Color))
    End Sub

    <Fact>
    Public Sub SumOfTheFirstItemsLandsInTheLastSelectedCell()
        ' A1:A4 hold 1 to 4 and A5 is empty. With A1:A5 selected, A5 gets =SUM(A1:A4) and A6 stays
        ' "keep".
        Dim ws = f.NewSheet(1, 2, 3, 4)
        ws.Range("A6").Value = "keep"
        ws.Range("A1:A5").Select()
        f.Run("App.Excel.RangeTools.RangeFormulaTools", "SetAdjacentRangeFormula")
        Assert.Equal("=SUM(A1:A4)", ws.Range("A5").Formula)
        Assert.Equal("keep", CStr(ws.Range("A6").Value))
    End Sub

    <Fact>
    Public Sub NegationNegatesAFormulaThatStartsWithAMinus()
        Dim ws = f.NewSheet(1, 5)
        ws.Range("A3").Formula = "=-A1+A2"
        ws.Range("A4").Formula = "=-(A1)+A2"
        ws.Range("A3:A4").Select()
        f.Run("ExcelTools.ExcelMacros", "NegateSelectedValues")
        ' With A1 = 1 and A2 = 5, both =-A1+A2 and =-(A1)+A2 give 4, and negating them gives -4.
        Assert.Equal(-4.0, CDbl(ws.Range("A3").Value))
        Assert.Equal(-4.0, CDbl(ws.Range("A4").Value))
    End Sub

    <Fact>
    Public Sub UndoRestoresTheFormulaOfASingleCell()
        Dim ws = f.NewSheet(2)
        ws.Range("A2").Formula = "=A1*3"
        ws.Range("A2").Select()
        GetType(Global.VelnoMex.ThisAddIn).Assembly.GetType("WorkbookBackup.BackupManager").GetField("Enabled").SetValue(Nothing, True)
        f.Run("ExcelTools.ExcelMacros", "NegateSelectedValues")
        ' A1 = 2, so =A1*3 is 6, negated to -6. Undo must bring back the formula itself, not just
        ' the value 6.
        Assert.Equal(-6.0, CDbl(ws.Range("A2").Value))
        CallByName(f.App.COMAddIns.Item("VelnoMex").Object, "VelnoMex_UndoCall", CallType.Method)
        Assert.Equal("=A1*3", ws.Range("A2").Formula)
    End Sub
End Class
