Imports System.Windows.Forms
Imports Xunit
Imports VelnoMex.Constant
Imports VelnoMex.FinAudit
Imports Excel = Microsoft.Office.Interop.Excel

''' <summary>
''' Checks the plug-in as a host loads it, and tools whose results are amounts or text. The first
''' test gets the plug-in from PluginInvoker, matches every callback in its ribbon XML to a CallBack
''' method, and runs 正负转换 under both callback names. The tax tests fill Fin_PersonTaxNew_Form or
''' call Fin_PersonYearTax_Form directly and compare with amounts worked out from the rate bands.
''' The remaining tests convert amounts between numbers, Chinese capitals, Chinese numerals and
''' English words, including under a culture with a comma decimal separator.
''' </summary>
Public Class FinanceTests

    <Fact>
    Public Sub PluginLoadsThroughPluginInvokerAndForwardsRibbonActions()
        Dim ws = NewSheet()
        Dim dll As String = GetType(Main).Assembly.Location
        ' The plug-in is loaded by file path and type name, the way a host gets it, rather than by
        ' constructing Main.
        Dim plugin = PluginInvoker.GetRibbonPlugin(dll, "VelnoMex.FinAudit.Main")
        ' GetCustomUI is invoked with no target, so it is a shared method returning the ribbon
        ' XML.
        Dim xml = CStr(plugin.GetType().GetMethod("GetCustomUI").Invoke(Nothing, Nothing))
        Dim ui = XDocument.Parse(xml)
        ' Converting a missing attribute with CStr gives Nothing, so elements without an id only
        ' add Nothing entries, which Contains ignores.
        Dim ids = ui.Descendants().Select(Function(x) CStr(x.Attribute("id"))).ToList()
        Assert.Contains("btn_Finance_PersonTax", ids)
        Assert.Contains("btn_ChangeSign", ids)
        ' Every callback the XML names is one of CallBack's methods.
        For Each a In ui.Descendants().Attributes().Where(Function(x) x.Name.LocalName.StartsWith("on") OrElse x.Name.LocalName.StartsWith("get"))
            Assert.NotNull(GetType(Main).Assembly.GetType("VelnoMex.FinAudit.CallBack").GetMethod(a.Value))
        Next
        ' 正负转换 from its control: the licence gate shows its dialog, the tool still runs.
        ws.Range("A1:A2").Value = New Object(,) {{5}, {-3}}
        Sel(ws.Range("A1:A2"))
        ' 正负转换 negates each selected cell: 5 becomes -5 and -3 becomes 3.
        Dismissing(Sub() plugin.Btn_Action("btnAudit_act", New Ctl("btn_ChangeSign")))
        Assert.Equal(-5.0, CDbl(ws.Range("A1").Value))
        Assert.Equal(3.0, CDbl(ws.Range("A2").Value))
        ' The status-bar number display has not been switched on in this test, so its control
        ' reports not pressed.
        Assert.False(plugin.GetPressed_Action("getFinAudit_Pressed_act", New Ctl("btn_showFormatNumbic")))
        ' A host forwarding under its generic names reaches the same callbacks through the XML.
        Dismissing(Sub() plugin.Btn_Action("Plugin_Btn_Action", New Ctl("btn_ChangeSign")))
        ' The second run negates again, -5 back to 5, showing the generic name reached the same
        ' tool.
        Assert.Equal(5.0, CDbl(ws.Range("A1").Value))
        PluginInvoker.Shutdown(dll, "VelnoMex.FinAudit.Main")
    End Sub

    <Fact>
    Public Sub SalaryTaxByTheCumulativeTable()
        NewSheet()
        Using f As New Fin_PersonTaxNew_Form
            f.Show()
            Ctl(Of Control)(f, "txtMoney").Text = "20000" : Ctl(Of Control)(f, "txtDeduct").Text = "1000" : Ctl(Of Control)(f, "txtSpecial").Text = "0"
            ' Index 2 is March, so the cumulative figures cover three months of income, deductions
            ' and allowance.
            Ctl(Of ComboBox)(f, "cbMonth").SelectedIndex = 2
            ' With nothing taxed in earlier months, the whole cumulative tax of 1680 falls due in
            ' March.
            Ctl(Of Control)(f, "txtTaxed").Text = "0"
            Click(f, "btnProc")
            ' (60000 - 3000 - 15000) x 10% - 2520 = 1680 for March; after tax 20000 - 1000 - 1680.
            Assert.Equal("10%", Ctl(Of Control)(f, "lblTax").Text)
            Assert.Equal("1680.00", Ctl(Of Control)(f, "txtTax").Text)
            Assert.Equal("17320.00", Ctl(Of Control)(f, "txtMoneyAfter").Text)
        End Using
    End Sub

    <Fact>
    Public Sub BonusLabourAndRoyaltyTax()
        NewSheet()
        Using f As New Fin_PersonTaxNew_Form
            f.Show()
            Dim kind = Ctl(Of ComboBox)(f, "cbMoneyType")
            ' The same form instance is reused. Each call sets the income type and the amount,
            ' clicks, and returns txtTax, so every result depends only on those two inputs.
            Dim calc = Function(type As Integer, money As String) As String
                           kind.SelectedIndex = type
                           Ctl(Of Control)(f, "txtMoney").Text = money
                           Click(f, "btnProc")
                           Return Ctl(Of Control)(f, "txtTax").Text
                       End Function
            ' Bonus 36000: 3000 a month, 3%; labour 3000: (3000 - 800) x 20%; royalties 5000: 5000 x 80% x 14%.
            Assert.Equal("1080.00", calc(1, "36000"))
            Assert.Equal("440.00", calc(2, "3000"))
            Assert.Equal("560.00", calc(3, "5000"))
            ' Labour above 20000 of base: 30% less 2000.
            Assert.Equal("4000.00", calc(2, "25000"))
        End Using
    End Sub

    <Fact>
    Public Sub YearBonusTaxFormula()
        Dim ws = NewSheet()
        ws.Range("A1").Value = 36000
        ws.Range("A2").Value = 60000
        Using f As New Fin_PersonYearTax_Form
            ' DoByFormula2011 is called without showing the form and writes a formula into the
            ' target cell. 36000 / 12 = 3000 is in the 3% band with no deduction, so 36000 x 3% =
            ' 1080.
            Dismissing(Sub() f.DoByFormula2011(ws.Range("A1"), ws.Range("B1")))
            Dismissing(Sub() f.DoByFormula2011(ws.Range("A2"), ws.Range("B2")))
        End Using
        Assert.StartsWith("=A1*LOOKUP(A1/12", CStr(ws.Range("B1").Formula))
        Assert.Equal(1080.0, CDbl(ws.Range("B1").Value), 6)
        ' 60000/12 = 5000 is in the 10% band: 6000 - 210.
        Assert.Equal(5790.0, CDbl(ws.Range("B2").Value), 6)
        ' The result on another sheet: the formula reads the bonus on its own sheet, not A2 there.
        Dim ws2 As Excel.Worksheet = DirectCast(ws.Parent, Excel.Workbook).Worksheets.Add()
        Using f As New Fin_PersonYearTax_Form
            Dismissing(Sub() f.DoByFormula2011(ws.Range("A2"), ws2.Range("B2")))
        End Using
        ' Getting 5790 on the second sheet as well shows the formula's reference to A2 names its
        ' sheet.
        Assert.Equal(5790.0, CDbl(ws2.Range("B2").Value), 6)
    End Sub

    <Fact>
    Public Sub NumbersToCapitalAmountsAndBack()
        Dim ws = NewSheet()
        ws.Range("A1:A3").Value = New Object(,) {{1234.5}, {100}, {10005.07}}
        Sel(ws.Range("A1:A3"))
        AnswerInputBox("B1")
        Using f As New Fin_NumToMoney_Form
            f.Show()
            SetBox(f, ws.Range("A1:A3"))
            Click(f, "Button1")
        End Using
        Assert.Equal("壹仟贰佰叁拾肆元伍角", ws.Range("B1").Value)
        Assert.Equal("壹佰元整", ws.Range("B2").Value)
        ' The gaps in 10005.07, between 万 and 5 and in the empty 角 place, are each written as 零.
        Assert.Equal("壹万零伍元零柒分", ws.Range("B3").Value)
        ' The capitals in B1:B3 are converted back into C1 down, so the round trip must give the
        ' original numbers.
        Sel(ws.Range("B1:B3"))
        AnswerInputBox("C1")
        Using f As New Fin_MoneyToNum_Form
            f.Show()
            SetBox(f, ws.Range("B1:B3"))
            Click(f, "Button1")
        End Using
        Assert.Equal(1234.5, CDbl(ws.Range("C1").Value), 6)
        Assert.Equal(10005.07, CDbl(ws.Range("C3").Value), 6)
    End Sub

    <Fact>
    Public Sub TextAmountsToNumbers()
        Dim ws = NewSheet()
        ' The inputs mix Chinese numerals with a digit and a unit: 1.5 x 千 = 1500.
        ws.Range("A1:A3").Value = New Object(,) {{"一百二十三"}, {"三千零五"}, {"1.5千"}}
        Sel(ws.Range("A1:A3"))
        AnswerInputBox("B1")
        Using f As New Fin_StrToNum_Form
            f.Show()
            SetBox(f, ws.Range("A1:A3"))
            Click(f, "Button1")
        End Using
        Assert.Equal(123.0, CDbl(ws.Range("B1").Value))
        Assert.Equal(3005.0, CDbl(ws.Range("B2").Value))
        Assert.Equal(1500.0, CDbl(ws.Range("B3").Value))
    End Sub

    <Fact>
    Public Sub NumbersToEnglishAmounts()
        Dim ws = NewSheet()
        ws.Range("A1").Value = 21.5
        Sel(ws.Range("A1"))
        AnswerInputBox("B1")
        Using f As New Fin_NumToEMoney_Form
            f.Show()
            SetBox(f, ws.Range("A1"))
            Click(f, "Button1")
        End Using
        Assert.Contains("Twenty One", CStr(ws.Range("B1").Value))
        ' Where the decimal separator is a comma, the amount is spelled all the same.
        Dim culture = Threading.Thread.CurrentThread.CurrentCulture
        ' de-DE writes decimals with a comma, so the amount must be spelled from the number itself
        ' and not from culture-dependent text; the Finally restores the culture for later tests.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Try
            AnswerInputBox("C1")
            Using f As New Fin_NumToEMoney_Form
                f.Show()
                SetBox(f, ws.Range("A1"))
                Click(f, "Button1")
            End Using
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try
        ' The .5 becomes fifty cents, and the whole phrase must match exactly, not just contain
        ' the dollar words.
        Assert.Equal("US Dollars Twenty One And Cents Fifty Only", ws.Range("C1").Value)
    End Sub
End Class
