Imports System.Windows.Forms
Imports Xunit
Imports VelnoMex.FinAudit
Imports Excel = Microsoft.Office.Interop.Excel

Public Class MoreJobTests

    <Fact>
    Public Sub ThousandSeparatorsInText()
        Dim ws = NewSheet()
        ' A1 has digits inside text. A2 is a number stored as text, because of the leading
        ' apostrophe.
        ws.Range("A1:A2").Value = New Object(,) {{"合计1234567.5元"}, {"'12345"}}
        Sel(ws.Range("A1:A2"))
        Using f As New Fin_ThousandSeparator_Form
            f.Show()
            ' The range box is set directly, so the tool works on A1:A2 whatever the selection is.
            Ctl(Of VelnoMex.Component.Textbox_rng)(f, "txtRng").SetRange(ws.Range("A1:A2"))
            Ctl(Of RadioButton)(f, "rbtnAdd").Checked = True
            Ctl(Of CheckBox)(f, "cbxDecimal").Checked = True
            Ctl(Of VelnoMex.Component.TextBox_Num)(f, "numDecimal").Value = 2
            Dismissing(Sub() Click(f, "btnOK"))
        End Using
        ' With two decimals asked for, 1234567.5 is grouped and padded to 1,234,567.50. The text
        ' around it stays in place.
        Assert.Equal("合计1,234,567.50元", CStr(ws.Range("A1").Value))
        ' A bare 12345 gets both the separator and the two decimals: 12,345.00.
        Assert.Equal("12,345.00", CStr(ws.Range("A2").Value))
        ' Thirteen integer digits get all four commas; the date beside it is skipped and keeps its format.
        ws.Range("A3").Value = "'1234567890123"
        ws.Range("A4").Value = New Date(2024, 1, 5)
        ws.Range("A4").NumberFormat = "yyyy-mm-dd"
        Using f As New Fin_ThousandSeparator_Form
            f.Show()
            Ctl(Of VelnoMex.Component.Textbox_rng)(f, "txtRng").SetRange(ws.Range("A3:A4"))
            Ctl(Of RadioButton)(f, "rbtnAdd").Checked = True
            ' Decimals are off in this run, so A3 must come back with no ".00" added.
            Ctl(Of CheckBox)(f, "cbxDecimal").Checked = False
            Dismissing(Sub() Click(f, "btnOK"))
        End Using
        Assert.Equal("1,234,567,890,123", CStr(ws.Range("A3").Value))
        Assert.Equal("yyyy-mm-dd", CStr(ws.Range("A4").NumberFormat))
        Assert.Equal(New Date(2024, 1, 5), CDate(ws.Range("A4").Value))
    End Sub

    <Fact>
    Public Sub BatchRoyaltyTaxFormulas()
        Dim ws = NewSheet()
        ws.Range("A1").Value = 10000
        Using f As New Fin_PersonTaxNew_Form
            f.Show()
            Ctl(Of TabControl)(f, "TabControl1").SelectedIndex = 1
            Ctl(Of ComboBox)(f, "cbMoneyType2").SelectedIndex = 3
            ' Binds a named range box on the form to one cell, to keep the three assignments below
            ' short.
            Dim box = Sub(name As String, a As String) Ctl(Of VelnoMex.Component.Textbox_rng)(f, name).SetRange(ws.Range(a))
            box("trngMoney", "A1") : box("trngTax", "B1") : box("trngAfterTax", "C1")
            Dismissing(Sub() Click(f, "btnBProc"))
        End Using
        ' Royalties 10000: (10000 - 20%) x 14% = 1120, written as formulas on the picked cells.
        Assert.True(CBool(ws.Range("B1").HasFormula))
        Assert.Equal(1120.0, CDbl(ws.Range("B1").Value))
        ' The after-tax cell is the amount less the tax: 10000 - 1120 = 8880.
        Assert.Equal(8880.0, CDbl(ws.Range("C1").Value))
    End Sub
    <Fact>
    Public Sub SubtotalsByRowCount()
        Dim ws = NewSheet()
        ws.Range("A1:B5").Value = New Object(,) {{"类别", "金额"}, {"A", 10}, {"A", 20}, {"A", 30}, {"B", 5}}
        Sel(ws.Range("A1"))
        Using f As New Fin_SubTotal_Form
            f.Show()
            Ctl(Of TabControl)(f, "TabControl1").SelectedIndex = 1
            ' Groups of two data rows. Rows 2-3 get a subtotal in row 4, which pushes the old rows
            ' 4-5 down to 5-6, with their subtotal in row 7.
            Ctl(Of NumericUpDown)(f, "nbRows").Value = 2
            Ctl(Of CheckBox)(f, "ckTotal").Checked = False
            Dismissing(Sub() Click(f, "Button1"))
        End Using
        ' Two rows each: 10 20 | subtotal | 30 5 | subtotal.
        Assert.Equal("=SUBTOTAL(9,B2:B3)", CStr(ws.Range("B4").Formula))
        ' SUBTOTAL function 9 sums, so 10 + 20 = 30 here and 30 + 5 = 35 below.
        Assert.Equal(30.0, CDbl(ws.Range("B4").Value))
        Assert.Equal("=SUBTOTAL(9,B5:B6)", CStr(ws.Range("B7").Formula))
        Assert.Equal(35.0, CDbl(ws.Range("B7").Value))
    End Sub

    <Fact>
    Public Sub SubtotalsByPrintedPage()
        Dim ws = NewSheet()
        ws.Range("A1:B5").Value = New Object(,) {{"类别", "金额"}, {"A", 10}, {"A", 20}, {"A", 30}, {"B", 5}}
        ws.PageSetup.PrintArea = "$A$1:$B$5"
        ' A break above row 4 puts rows 1-3 (header, 10, 20) on page 1 and rows 4-5 on page 2.
        ws.HPageBreaks.Add(ws.Range("A4"))
        Sel(ws.Range("A1"))
        Using f As New Fin_SubTotal_Form
            f.Show()
            Ctl(Of TabControl)(f, "TabControl1").SelectedIndex = 2
            Ctl(Of CheckBox)(f, "ckTotal").Checked = False
            Dismissing(Sub() Click(f, "Button1"))
        End Using
        ' Page 1 holds rows 2-3, page 2 the rest.
        Assert.Equal("=SUBTOTAL(9,B2:B3)", CStr(ws.Range("B4").Formula))
        Assert.Equal(30.0, CDbl(ws.Range("B4").Value))
        Assert.Equal("=SUBTOTAL(9,B5:B6)", CStr(ws.Range("B7").Formula))
        Assert.Equal(35.0, CDbl(ws.Range("B7").Value))
        ' A sheet with page breaks but no print area: the same subtotals, and the view is put back.
        ws = NewSheet()
        ws.Range("A1:B5").Value = New Object(,) {{"类别", "金额"}, {"A", 10}, {"A", 20}, {"A", 30}, {"B", 5}}
        ws.HPageBreaks.Add(ws.Range("A4"))
        Sel(ws.Range("A1"))
        ' The window's view is saved before the run, to check the tool restores it.
        Dim view = VelnoMex.Constant.GLB.xlApp.ActiveWindow.View
        Using f As New Fin_SubTotal_Form
            f.Show()
            Ctl(Of TabControl)(f, "TabControl1").SelectedIndex = 2
            Ctl(Of CheckBox)(f, "ckTotal").Checked = False
            Dismissing(Sub() Click(f, "Button1"))
        End Using
        Assert.Equal("=SUBTOTAL(9,B5:B6)", CStr(ws.Range("B7").Formula))
        ' The tool may change the view to work out the breaks, but must put it back.
        Assert.Equal(view, VelnoMex.Constant.GLB.xlApp.ActiveWindow.View)
    End Sub
    <Fact>
    Public Sub HighlightAreaSettingsAreSavedAndReadBack()
        NewSheet()
        Using f As New HighLightArea_Form
            f.Show()
            ' The colour is red 0, green 128, blue 255.
            Ctl(Of Label)(f, "Text1").BackColor = Drawing.Color.FromArgb(0, 128, 255)
            Ctl(Of CheckBox)(f, "ck_pasteV").Checked = True
            Ctl(Of TextBox)(f, "TB_FastPasteKc").Text = "Ctrl+Shift+H"
            Dismissing(Sub() Click(f, "Button1"))
        End Using
        Using f As New HighLightArea_Form
            f.Show()
            ' A fresh form shows the saved settings, so they must have been stored, not just held
            ' by the first form.
            Assert.True(Ctl(Of CheckBox)(f, "ck_pasteV").Checked)
            Assert.Equal("Ctrl+Shift+H", Ctl(Of TextBox)(f, "TB_FastPasteKc").Text)
            Assert.Equal(Drawing.Color.FromArgb(0, 128, 255).ToArgb(), Ctl(Of Label)(f, "Text1").BackColor.ToArgb())
            ' The highlight itself takes the saved colour (BGR: red in the low byte).
            Assert.Equal(CLng(&HFF8000), HighLightArea.hlColor)
            ' The paste option is switched off and saved again, so later tests don't inherit it.
            Ctl(Of CheckBox)(f, "ck_pasteV").Checked = False
            Dismissing(Sub() Click(f, "Button1"))
        End Using
    End Sub
    ''' <summary>A saved workbook with sheets Data (A1:B2) and Other, closed again.</summary>
    Private Shared Function SourceFile() As String
        Dim wb As Excel.Workbook = NewSheet().Parent
        Dim ws As Excel.Worksheet = wb.Worksheets(1)
        ws.Name = "Data"
        ws.Range("A1:B2").Value = New Object(,) {{"名称", "金额"}, {"x", 7}}
        DirectCast(wb.Worksheets.Add(, ws), Excel.Worksheet).Name = "Other"
        ' A unique temp name keeps runs from colliding.
        Dim fp = IO.Path.Combine(IO.Path.GetTempPath(), "vmx-extract-" & Guid.NewGuid().ToString("N") & ".xlsx")
        wb.SaveAs(fp)
        ' The workbook is closed, so the tools must open the saved file from disk.
        wb.Close(False)
        Return fp
    End Function

    ''' <summary>Goes through the wizard's pages: the file, the sheet Data, range A1:B2.</summary>
    Private Shared Sub WizardToOptions(f As Form, fp As String)
        Dim wiz = Ctl(Of AuditWizard)(f, "MyWizard1")
        Ctl(Of ListBox)(f, "ListBox1").Items.Add(fp)
        Click(wiz, "btnNext")
        Dim lb = Ctl(Of ListBox)(f, "ListBox2")
        ' The sheet is picked by name. IndexOf returns -1 if "Data" is missing, and SetSelected
        ' then throws.
        lb.SetSelected(lb.Items.IndexOf("Data"), True)
        Click(wiz, "btnNext")
        Ctl(Of TextBox)(f, "tbStart").Text = "A1"
        Ctl(Of TextBox)(f, "tbEnd").Text = "B2"
    End Sub

    <Fact>
    Public Sub ExtractSheetsFromFilesIntoANewWorkbook()
        Dim fp = SourceFile()
        Sel(NewSheet().Range("A1"))
        Audit("btn_extract_ws")
        Dim f = Application.OpenForms.OfType(Of ExtractSheet_Form)().Single()
        WizardToOptions(f, fp)
        Ctl(Of RadioButton)(f, "rdAreaTarget").Checked = True
        ' Fast mode is off, so the normal copy path is the one under test.
        Ctl(Of CheckBox)(f, "ckUseFastMode").Checked = False
        Dismissing(Sub() Click(Ctl(Of AuditWizard)(f, "MyWizard1"), "btnNext"))
        f.Close()
        Dim wb = VelnoMex.Constant.GLB.xlApp.ActiveWorkbook
        ' The new workbook starts with a "List" sheet, and the copied sheet keeps its source name
        ' "Data".
        Assert.Equal("List", DirectCast(wb.Worksheets(1), Excel.Worksheet).Name)
        Dim copy As Excel.Worksheet = wb.Worksheets("Data")
        Assert.Equal("名称", CStr(copy.Range("A1").Value))
        Assert.Equal(7.0, CDbl(copy.Range("B2").Value))
    End Sub

    <Fact>
    Public Sub ExtractSameAreaFromFiles()
        Dim fp = SourceFile()
        Dim dst = NewSheet()
        Sel(dst.Range("D1"))
        Audit("btn_extract_wb")
        Dim f = Application.OpenForms.OfType(Of ExtractFile_Form)().Single()
        WizardToOptions(f, fp)
        Ctl(Of RadioButton)(f, "RadioButton1").Checked = True
        Ctl(Of CheckBox)(f, "CheckBox1").Checked = False
        Click(Ctl(Of AuditWizard)(f, "MyWizard1"), "btnNext")
        Ctl(Of VelnoMex.Component.Textbox_rng)(f, "Textbox_rng1").SetRange(dst.Range("D1"))
        Dismissing(Sub() Click(Ctl(Of AuditWizard)(f, "MyWizard1"), "btnNext"))
        f.Close()
        ' Vertical: a link to the source in D, its block beside it.
        Assert.StartsWith("=HYPERLINK(", CStr(dst.Range("D1").Formula))
        Assert.Equal("名称", CStr(dst.Range("E1").Value))
        Assert.Equal(7.0, CDbl(dst.Range("F2").Value))
    End Sub

    <Fact>
    Public Sub ExtractSheetsByLinkReadsTheWholeSheetOfEachFile()
        Dim fp = SourceFile(), fp2 = SourceFile()
        Sel(NewSheet().Range("A1"))
        Audit("btn_extract_ws")
        Dim f = Application.OpenForms.OfType(Of ExtractSheet_Form)().Single()
        ' fp2 is listed before fp is added, so two files are read.
        Ctl(Of ListBox)(f, "ListBox1").Items.Add(fp2)
        ' Link mode and the whole sheet are the defaults.
        WizardToOptions(f, fp)
        Dismissing(Sub() Click(Ctl(Of AuditWizard)(f, "MyWizard1"), "btnNext"))
        f.Close()
        Dim wb = VelnoMex.Constant.GLB.xlApp.ActiveWorkbook
        ' Both files hold the same data, so sheets 2 and 3 carry the same cells whichever file
        ' comes first.
        For Each i In {2, 3}
            Assert.Equal("名称", CStr(wb.Worksheets(i).Range("A1").Value))
            Assert.Equal(7.0, CDbl(wb.Worksheets(i).Range("B2").Value))
        Next
    End Sub
End Class
