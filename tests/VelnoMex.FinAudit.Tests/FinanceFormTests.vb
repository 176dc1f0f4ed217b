Imports System.Windows.Forms
Imports Xunit
Imports VelnoMex.FinAudit
Imports Excel = Microsoft.Office.Interop.Excel

''' <summary>
''' Runs the finance forms of the plug-in end to end against a live Excel. Each test fills a fresh
''' worksheet from NewSheet and selects the input with Sel. It then opens a form, sets its range box
''' and options through reflection with SetBox and Ctl, presses its button with Click, and reads the
''' cells back. When a form asks for an output cell through Excel's InputBox, AnswerInputBox is set
''' before the click, and a form that may show message boxes is clicked inside Dismissing. Each form
''' is disposed by Using before the sheet is checked, and tools that add a sheet are found as the
''' workbook's last sheet or by name.
''' </summary>
Public Class FinanceFormTests

    <Fact>
    Public Sub TenThousandsConversionByValueAndByFormat()
        Dim ws = NewSheet()
        ' With ckValue checked the cells are rewritten, not just reformatted: 123456 / 10000 =
        ' 12.3456 is stored as 12.35, and 20000 becomes 2, as the six-place assertions show.
        ws.Range("A1:A2").Value = New Object(,) {{123456}, {20000}}
        Sel(ws.Range("A1:A2"))
        Using f As New Fin_ZheHe_Form
            f.Show()
            SetBox(f, ws.Range("A1:A2"))
            Ctl(Of RadioButton)(f, "RadioButton4").Checked = True
            Ctl(Of RadioButton)(f, "rdWan").Checked = True
            Ctl(Of CheckBox)(f, "ckValue").Checked = True
            Click(f, "Button1")
        End Using
        Assert.Equal(12.35, CDbl(ws.Range("A1").Value), 6)
        Assert.Equal(2.0, CDbl(ws.Range("A2").Value), 6)
        ' A second form on B1 with the thousands unit and ckValue cleared checks the other path,
        ' where only NumberFormat changes.
        ws.Range("B1").Value = 98765
        Sel(ws.Range("B1"))
        Using f As New Fin_ZheHe_Form
            f.Show()
            SetBox(f, ws.Range("B1"))
            Ctl(Of RadioButton)(f, "RadioButton4").Checked = True
            Ctl(Of RadioButton)(f, "rdQian").Checked = True
            Ctl(Of CheckBox)(f, "ckValue").Checked = False
            Click(f, "Button1")
        End Using
        ' By format only: the value stays, shown in thousands.
        Assert.Equal(98765.0, CDbl(ws.Range("B1").Value))
        ' Each trailing comma in an Excel number format divides the display by 1000, so 98765
        ' shows as 98.77 while the stored value is unchanged.
        Assert.Equal("0.00,", CStr(ws.Range("B1").NumberFormat))
    End Sub

    <Fact>
    Public Sub DenominationBreakdown()
        Dim ws = NewSheet()
        ws.Range("A1:A2").Value = New Object(,) {{186.6}, {40}}
        Sel(ws.Range("A1:A2"))
        ' The form asks for its output cell through the InputBox. The answer C1 puts the
        ' denomination headers on row 1, from column C, and the counts for A1 and A2 one row
        ' lower, on rows 2 and 3.
        AnswerInputBox("C1")
        Using f As New Fin_KindMoney_Form
            f.Show()
            SetBox(f, ws.Range("A1:A2"))
            ' All seven checkboxes are ticked so that every column the assertion reads is filled.
            For i = 1 To 7 : Ctl(Of CheckBox)(f, "CheckBox" & i).Checked = True : Next
            Dismissing(Sub() Click(f, "Button1"))
        End Using
        ' The hundred column is found by its header text among C1:J1 rather than by a fixed
        ' position; a missing header gives IndexOf = -1, so c100 = 2 and the next assertion fails.
        Dim hdr = Enumerable.Range(3, 8).Select(Function(c) CStr(ws.Cells(1, c).Value)).ToList()
        Dim c100 = 3 + hdr.IndexOf("一百元")
        Assert.True(c100 >= 3)
        ' 186.6 = 100 + 50 + 3x10 + 5 + 1 + 0.5 + 0.1; 40 = 4x10.
        Assert.Equal({1, 1, 3, 1, 1, 1, 1}, Enumerable.Range(c100, 7).Select(Function(c) CInt(Val(CStr(ws.Cells(2, c).Value)))).ToArray())
        ' 40 is four tens, and the ten column is two to the right of the hundred column (100, 50,
        ' 10), on row 3 for A2.
        Assert.Equal(4, CInt(ws.Cells(3, c100 + 2).Value))
    End Sub

    <Fact>
    Public Sub BankersRoundingAsValuesAndAsFormula()
        Dim ws = NewSheet()
        ' A trailing 5 goes to the even digit: 2.345 keeps its 4, 2.355 goes up to 2.36, and
        ' -1.125 keeps its 2, by magnitude.
        ws.Range("A1:A3").Value = New Object(,) {{2.345}, {2.355}, {-1.125}}
        Sel(ws.Range("A1:A3"))
        Using f As New FinanceRound_Form
            f.Show()
            SetBox(f, ws.Range("A1:A3"))
            ' Dismissing closes whatever message box the form shows after it rounds, so Click
            ' returns.
            Dismissing(Sub() Click(f, "Button1"))
        End Using
        ' The nine-place checks show the stored values change, not only how they are displayed.
        Assert.Equal(2.34, CDbl(ws.Range("A1").Value), 9)
        Assert.Equal(2.36, CDbl(ws.Range("A2").Value), 9)
        Assert.Equal(-1.12, CDbl(ws.Range("A3").Value), 9)
        ws.Range("B1").Value = 0.125
        Sel(ws.Range("B1"))
        ' With CheckBox1 ticked the second pass writes a formula into the InputBox's answer, C1,
        ' instead of overwriting B1.
        AnswerInputBox("C1")
        Using f As New FinanceRound_Form
            f.Show()
            SetBox(f, ws.Range("B1"))
            ' SetBox fills rng01 when the form has one, so Textbox_rng1 is also set directly to
            ' make sure that box holds B1.
            Ctl(Of VelnoMex.Component.Textbox_rng)(f, "Textbox_rng1").SetRange(ws.Range("B1"))
            Ctl(Of CheckBox)(f, "CheckBox1").Checked = True
            Dismissing(Sub() Click(f, "Button1"))
        End Using
        ' Only the two ends of the formula are asserted: it takes a rounded MOD of ABS(B1 times a
        ' scale), and when that equals 0.5 it uses ROUNDDOWN to two places, otherwise ROUND.
        Assert.StartsWith("=IF(ROUND(MOD(ABS(B1*", CStr(ws.Range("C1").Formula))
        Assert.EndsWith("=0.5,ROUNDDOWN(B1,2),ROUND(B1,2))", CStr(ws.Range("C1").Formula))
    End Sub

    <Fact>
    Public Sub MortgageScheduleEqualPaymentsAndEqualPrincipal()
        Dim ws = NewSheet()
        ' The form adds its schedule sheet to this workbook, so the workbook is kept to find that
        ' sheet afterwards as the last one.
        Dim wb As Excel.Workbook = ws.Parent
        Using f As New Fin_AnJie
            f.Show()
            Ctl(Of TextBox)(f, "TextBox_Money").Text = "120000"
            Ctl(Of TextBox)(f, "TextBox_Rate").Text = "6"
            Ctl(Of TextBox)(f, "TextBox_Years").Text = "1"
            Ctl(Of CheckBox)(f, "CheckBox1").Checked = False
            Click(f, "Button1")
        End Using
        Dim s As Excel.Worksheet = wb.Worksheets(wb.Worksheets.Count)
        Assert.Equal("按揭还款表", s.Name)
        ' 120000 at 0.5% a month over 12 months: 10327.97 each month, 600 interest in the first.
        Assert.Equal(10327.97, CDbl(s.Range("B2").Value), 2)
        Assert.Equal(600.0, CDbl(s.Range("D2").Value), 2)
        Assert.Equal(0.0, CDbl(s.Range("E13").Value), 2)
        ' Schedule is shared and is called without the form, here with 12 months. p(month, 1) is
        ' that month's payment, and the numbers show equal principal: 120000 / 12 = 10000 plus
        ' interest, 10000 + 600 in month 1 and 10000 + 10000 x 0.5% = 10050 in month 12.
        Dim p = Fin_AnJie.Schedule(120000, 6, 12, False)
        Assert.Equal(10600.0, CDbl(p(1, 1)), 2)
        Assert.Equal(10050.0, CDbl(p(12, 1)), 2)
    End Sub

    <Fact>
    Public Sub AmountSplitIntoDigitColumns()
        Dim ws = NewSheet()
        ws.Range("A1:A2").Value = New Object(,) {{1234.5}, {0.07}}
        Sel(ws.Range("A1:A2"))
        ' With the answer B1, the unit headers run from 亿 in B1 to 分 in L1, and each amount gets
        ' its digits on the row below its header row.
        AnswerInputBox("B1")
        Using f As New FinMoneySplit_Form
            f.Show()
            SetBox(f, ws.Range("A1:A2"))
            Ctl(Of CheckBox)(f, "CheckBox1").Checked = True
            Click(f, "Button1")
        End Using
        Assert.Equal("亿", ws.Range("B1").Value)
        Assert.Equal("分", ws.Range("L1").Value)
        ' 仟佰拾元角分 = 1 2 3 4 5 0 in G..L, ￥ in F.
        Assert.Equal("￥", ws.Range("F2").Value)
        Assert.Equal({1, 2, 3, 4, 5, 0}, Enumerable.Range(7, 6).Select(Function(c) CInt(ws.Cells(2, c).Value)).ToArray())
        ' 0.07 has only a 分 digit, so 7 lands in L3.
        Assert.Equal(7, CInt(ws.Range("L3").Value))
    End Sub

    <Fact>
    Public Sub ColumnTotalsDifferencesAndZeroPadding()
        Dim ws = NewSheet()
        ws.Range("B1:C2").Value = New Object(,) {{1, 10}, {2, 20}}
        Sel(ws.Range("B1:C2"))
        Using f As New ColsSum_Form
            f.Show()
            ' The assertions show a SUM formula for each selected column written into the row
            ' below the data, B3 and C3, with the label 合计 one column to the left in A3; C3 is 10
            ' + 20 = 30.
            Ctl(Of CheckBox)(f, "CheckBox1").Checked = False
            Click(f, "Button1")
        End Using
        Assert.Equal("=SUM(B1:B2)", CStr(ws.Range("B3").Formula))
        Assert.Equal(30.0, CDbl(ws.Range("C3").Value))
        Assert.Equal("合计", ws.Range("A3").Value)
        ' The next form acts on its own selection, not the last one's.
        ws.Range("H1:H2").Value = New Object(,) {{"123"}, {"45"}}
        Sel(ws.Range("H1:H2"))
        Using f As New Fin_FixZero_Form
            f.Show()
            ' A length of 5 with CB_Right cleared pads on the left: "123" becomes "00123" and "45"
            ' becomes "00045".
            Ctl(Of NumericUpDown)(f, "NUD_Len").Value = 5
            Ctl(Of CheckBox)(f, "CB_Right").Checked = False
            Click(f, "B_ENT")
        End Using
        Assert.Equal("00123", CStr(ws.Range("H1").Value))
        Assert.Equal("00045", CStr(ws.Range("H2").Value))

        ' Only Textbox_rng2 is set, to C1:D2. The results show the first operand is the selected
        ' B1:C2, taken cell by cell, with output at E1: E1 = 1 - 10 = -9, F2 = 20 - empty D2 = 20.
        Sel(ws.Range("B1:C2"))
        AnswerInputBox("E1")
        Using f As New Fin_ChaZhi_Form
            f.Show()
            Ctl(Of VelnoMex.Component.Textbox_rng)(f, "Textbox_rng2").SetRange(ws.Range("C1:D2"))
            Click(f, "Button1")
        End Using
        Assert.Equal(-9.0, CDbl(ws.Range("E1").Value))
        Assert.Equal(20.0, CDbl(ws.Range("F2").Value))
    End Sub

    <Fact>
    Public Sub ZeroStripping()
        Dim ws = NewSheet()
        ' The apostrophe stores the values as text, so their leading zeros survive until the form
        ' strips them.
        ws.Range("H1:H2").Value = New Object(,) {{"'00123"}, {"'0045"}}
        Sel(ws.Range("H1:H2"))
        Using f As New Fin_ClrZero_Form
            f.Show()
            SetBox(f, ws.Range("H1:H2"))
            ' Only CB_ClrLeft is ticked, so only leading zeros go: "00123" becomes "123" and
            ' "0045" becomes "45".
            Ctl(Of CheckBox)(f, "CB_ClrLeft").Checked = True
            Ctl(Of CheckBox)(f, "CB_ClrRight").Checked = False
            Ctl(Of CheckBox)(f, "CB_ClrCount").Checked = False
            Click(f, "B_ENT")
        End Using
        Assert.Equal("123", CStr(ws.Range("H1").Value))
        Assert.Equal("45", CStr(ws.Range("H2").Value))
    End Sub

    <Fact>
    Public Sub NegativeNumberFormatAndAccountDifferences()
        Dim ws = NewSheet()
        ws.Range("A1").Value = -5
        Sel(ws.Range("A1"))
        Using f As New Fin_NumberNeg_Form
            f.Show()
            SetBox(f, ws.Range("A1"))
            ' Index 3 picks the fourth entry of the list, which the assertion shows is
            ' thousands-separated, two decimals, with negatives in red parentheses.
            Ctl(Of ListBox)(f, "ListBox1").SelectedIndex = 3
            Click(f, "Button1")
        End Using
        Assert.Equal("#,##0.00;[Red](#,##0.00)", CStr(ws.Range("A1").NumberFormat))

        ' 现金 appears twice in the first table (100 + 20 = 120) and matches 120 in the second, so
        ' it is left out. Only 银行 differs, 50 - 40 = 10, which is why row 3 of the result sheet
        ' stays empty.
        ws.Range("C1:D3").Value = New Object(,) {{"现金", 100}, {"银行", 50}, {"现金", 20}}
        ws.Range("F1:G2").Value = New Object(,) {{"现金", 120}, {"银行", 40}}
        Dim wb As Excel.Workbook = ws.Parent
        Using f As New AcctNumDiff_Form
            f.Show()
            Ctl(Of VelnoMex.Component.Textbox_rng)(f, "Textbox_rng1").SetRange(ws.Range("C1:D3"))
            Ctl(Of VelnoMex.Component.Textbox_rng)(f, "Textbox_rng2").SetRange(ws.Range("F1:G2"))
            Click(f, "Button1")
        End Using
        Dim s As Excel.Worksheet = wb.Worksheets(wb.Worksheets.Count)
        Assert.Equal("科目金额差异", s.Name)
        Assert.Equal("银行", s.Range("A2").Value)
        Assert.Equal(10.0, CDbl(s.Range("D2").Value))
        Assert.Null(s.Range("A3").Value)
    End Sub

    <Fact>
    Public Sub SumCopyAndTheTenThousandsStatusDisplay()
        Dim ws = NewSheet()
        ws.Range("A1:A2").Value = New Object(,) {{1.5}, {123456}}
        ws.Range("C1").Value = 4
        ' The selection is non-contiguous. Fin_SumCopy adds every cell in it, 1.5 + 123456 + 4 =
        ' 123461.5, and puts the total on the clipboard as text.
        Sel(ws.Range("A1:A2,C1"))
        Run("Finance", "Fin_SumCopy")
        Assert.Equal("123461.5", Clipboard.GetText())
        ' The pattern's # places are filled from the right, giving 1 / 2345 / 6789 around 亿 and 万.
        ' With .00, the value is scaled to 亿 and rounded: 1.23.
        Assert.Equal("1亿2345万6789", CStr(Run("Finance", "showFNum", 123456789.0, "#亿####万####")))
        Assert.Equal("≈1.23亿", CStr(Run("Finance", "showFNum", 123456789.0, "≈#.00亿")))
        ' The toggle attaches the selection handler: a new selection shows its number in the status bar.
        Run("Finance", "btn_showFormatNumbic", Nothing, True)
        Sel(ws.Range("A2"))
        Assert.Equal("12万3456", CStr(VelnoMex.Constant.GLB.xlApp.StatusBar).Trim())
        ' The toggle is switched off again because otherwise the handler would stay attached to
        ' the Excel instance the other tests share.
        Run("Finance", "btn_showFormatNumbic", Nothing, False)
    End Sub

    <Fact>
    Public Sub NumericTextToNumbers()
        Dim ws = NewSheet()
        ws.Range("A1:A3").Value = New Object(,) {{"'123"}, {"'4.5"}, {"abc"}}
        Sel(ws.Range("A1:A3"))
        Using f As New FinanceToNumFmt_Form
            ' s1 is called on the form without showing it. The text "123" and "4.5" become Double
            ' values, and "abc", not being a number, is left as it was.
            Dismissing(Sub() f.s1())
        End Using
        Assert.Equal(123.0, ws.Range("A1").Value)
        Assert.Equal(4.5, ws.Range("A2").Value)
        Assert.Equal("abc", ws.Range("A3").Value)
    End Sub

    <Fact>
    Public Sub Payslips()
        Dim ws = NewSheet()
        Dim wb As Excel.Workbook = ws.Parent
        ws.Range("A1:B3").Value = New Object(,) {{"姓名", "工资"}, {"张三", 5000}, {"李四", 6000}}
        ' Only A1 is selected, yet both people come out, so the form takes the whole table around
        ' that cell; the result sheet is named after the source sheet plus 工资条.
        Sel(ws.Range("A1"))
        Using f As New Fin_GongZiTiao_Form
            f.Show()
            Ctl(Of CheckBox)(f, "ckWrap").Checked = False
            Dismissing(Sub() Click(f, "Button1"))
        End Using
        Dim s As Excel.Worksheet = wb.Worksheets(ws.Name & "工资条")
        ' Header, one person, a spacer row; again for the next.
        Assert.Equal("姓名", s.Range("A1").Value)
        Assert.Equal("张三", s.Range("A2").Value)
        Assert.Equal("姓名", s.Range("A4").Value)
        ' 李四 is in the second block: row 4 repeats the header and row 5 holds 6000.
        Assert.Equal(6000.0, CDbl(s.Range("B5").Value))
    End Sub
End Class
