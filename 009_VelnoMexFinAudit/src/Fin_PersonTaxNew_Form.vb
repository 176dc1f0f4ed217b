' Calculates personal income tax for four kinds of income, which are monthly salary (cumulative
' withholding), year-end bonus, labor remuneration and manuscript fees, on two tabs. On the single
' tab, btnProc_Click picks one Cal* routine by cbMoneyType's index. That routine parses the text
' boxes, picks a bracket, writes the tax and after-tax amounts back into text boxes and returns
' the rate label through its ByRef argument. On the batch tab, the user picks Excel cells through
' Textbox_rng boxes, and btnBProc_Click checks them before a BatchCal* routine writes worksheet
' formulas into the first result cells. Index 0 to 3 means the same income kind in cbMoneyType,
' cbMoneyType2, showPic and both dispatchers, so their item orders must stay aligned. The month
' combo and the Leave handler keep the cumulative salary totals at month count times the
' current-period values.
Imports VelnoMex.Component
Imports VelnoMex.Constant
Imports VelnoMex.Utils
Imports Microsoft.Office.Interop

Public Class Fin_PersonTaxNew_Form

    ''' <summary>
    ''' Only salary (index 0) is cumulative, so the month, total, Panel1 and total-tax controls are
    ''' shown for it and hidden for the other three kinds; the sample picture then follows the new
    ''' kind.
    ''' </summary>
    Private Sub cbMoneyType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbMoneyType.SelectedIndexChanged
        Dim show As Boolean = cbMoneyType.SelectedIndex = 0
        cbMonth.Visible = show
        lblMonth.Visible = show
        txtToTalMoney.Visible = show
        lblTotalMoney.Visible = show
        lblTMY.Visible = show

        Panel1.Visible = show

        lblTotalTax.Visible = show
        lblTtlTax.Visible = show
        txtTotalTax.Visible = show

        showPic(cbMoneyType.SelectedIndex)
    End Sub

    ''' <summary>
    ''' Setting SelectedIndex from its initial -1 raises the SelectedIndexChanged handlers, so
    ''' visibility, the picture and CalMonth's totals are all set up during load.
    ''' </summary>
    Private Sub Fin_PersonTaxNew_Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cbMoneyType.SelectedIndex = 0
        cbMonth.SelectedIndex = 0
        cbMoneyType2.SelectedIndex = 0
        TabControl1.SelectedIndex = 0
    End Sub

    Private Sub btnProc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProc.Click
        ' A blank box counts as 0 and is caught by the check below along with a typed zero.
        Dim money As Decimal = If(txtMoney.Text = "", 0, Decimal.Parse(txtMoney.Text))

        If money = 0 Then
            CommHelper.MSGTT("请输入税前金额", MsgBoxStyle.OkOnly, "数据助手")
            txtMoney.SelectAll()
            txtMoney.Focus()
            Return
        End If

        ' Each Cal* routine overwrites this through ByRef with its rate label; an index outside
        ' 0..3 leaves it empty, so lblTax is cleared.
        Dim tax As String = ""
        If cbMoneyType.SelectedIndex = 0 Then
            '工资月薪
            CalPersonTax(tax)
        End If
        If cbMoneyType.SelectedIndex = 1 Then
            '年终奖
            CalYearTax(tax)
        End If
        If cbMoneyType.SelectedIndex = 2 Then
            '劳务报酬
            CalPayTax(tax)
        End If
        If cbMoneyType.SelectedIndex = 3 Then
            '稿酬所得
            CalBookTax(tax)
        End If

        lblTax.Text = tax
    End Sub

    ''' <summary>
    ''' Cumulative withholding: taxable = cumulative income − cumulative deduction − cumulative
    ''' special deduction − 5000 per elapsed month, floored at 0, then taxed by rate minus quick
    ''' deduction. Example: month 3, totals 30000/3000/0 give 30000−3000−15000 = 12000, which falls
    ''' in the 3% bracket, so totalTax = 360. With 240 already paid, this period owes 120, and money
    ''' 10000 with deduct 1000 leaves 8880.
    ''' </summary>
    Private Sub CalPersonTax(ByRef tax As String)
        Dim money As Decimal = Decimal.Parse(txtMoney.Text)
        Dim deduct As Decimal = Decimal.Parse(txtDeduct.Text)

        Dim totalMoney As Decimal = Decimal.Parse(txtToTalMoney.Text)
        Dim totalDeduct As Decimal = Decimal.Parse(txtTotalDeduct.Text)
        Dim totalSpecial As Decimal = Decimal.Parse(txtTotalSpecial.Text)

        ' Month index 0 is the first month, so M runs from 1 to the number of combo items.
        Dim M As Integer = cbMonth.SelectedIndex + 1
        Dim baseMoney As Decimal = 5000 * M

        ' A negative result means allowances exceed income; it is clamped so no bracket yields a
        ' negative cumulative tax.
        Dim retainMoney As Decimal = totalMoney - totalDeduct - totalSpecial - baseMoney '用于计算的金额
        If retainMoney < 0 Then
            retainMoney = 0
        End If

        Dim totalTax As Decimal = 0.0 '累计应缴税款
        Dim taxed As Decimal = Decimal.Parse(txtTaxed.Text.Trim()) '已缴税款
        Dim receiveTax As Decimal = 0.0 '本期应缴税款
        Dim afterTax As Decimal = 0.0 '税后金额

        '3             不超过36000的部分       0
        '10           36000.01-144000的部分    2520
        '20           144000.01-300000的部分   16920
        '25           300000.01-420000的部分   31920
        '30           420000.01-660000的部分   52920
        '35           660000.01-960000的部分   85920
        '45           960000以上的部分         181920

        '累计应缴税款
        If retainMoney <= 36000 Then
            ' The brackets are tested in ascending order, so each ElseIf only sees amounts above
            ' the previous limit; the label is passed back to btnProc_Click.
            tax = "3%"
            totalTax = Math.Round(retainMoney * 0.03, 2)
        ElseIf retainMoney <= 144000 Then
            ' Quick-deduction form: 100000 gives 10000 − 2520 = 7480, the same as 3% of 36000 plus
            ' 10% of the remaining 64000.
            tax = "10%"
            totalTax = Math.Round(retainMoney * 0.1, 2) - 2520
        ElseIf retainMoney <= 300000 Then
            tax = "20%"
            totalTax = Math.Round(retainMoney * 0.2, 2) - 16920
        ElseIf retainMoney <= 420000 Then
            tax = "25%"
            totalTax = Math.Round(retainMoney * 0.25, 2) - 31920
        ElseIf retainMoney <= 660000 Then
            tax = "30%"
            totalTax = Math.Round(retainMoney * 0.3, 2) - 52920
        ElseIf retainMoney <= 960000 Then
            tax = "35%"
            totalTax = Math.Round(retainMoney * 0.35, 2) - 85920
        Else
            tax = "45%"
            totalTax = Math.Round(retainMoney * 0.45, 2) - 181920
        End If

        '税款平摊
        If ckAvgTax.Checked Then
            ' In averaging mode the cumulative tax is spread evenly over the months. The
            ' already-paid figure is back-computed as the remainder and written into the read-only
            ' txtTaxed, e.g. 360 over 3 months gives 120 now and 240 paid.
            receiveTax = Math.Round(totalTax / M, 2)
            taxed = totalTax - receiveTax

            txtTaxed.Text = taxed.ToString("#0.00")
        Else
            ' Otherwise the already-paid amount typed into txtTaxed is subtracted from the
            ' cumulative tax.
            receiveTax = totalTax - taxed
        End If

        ' Only the current-period income, deduction and tax feed the take-home figure; the special
        ' deduction lowers taxable income but is not subtracted here.
        afterTax = money - deduct - receiveTax

        '本期应缴税款
        txtTax.Text = receiveTax.ToString("#0.00")
        '税后金额
        txtMoneyAfter.Text = afterTax.ToString("#0.00")
        '累计税款
        txtTotalTax.Text = totalTax.ToString("#0.00")
    End Sub

    '年终奖计算
    Private Sub CalYearTax(ByRef tax As String)
        ' This default is replaced by whichever bracket branch runs below.
        tax = "3%"

        Dim money As Decimal = Decimal.Parse(txtMoney.Text) '税前金额
        ' The bracket is chosen on the monthly average, but the rate and quick deduction apply to
        ' the whole bonus. Example: 60000 averages 5000, giving 10% × 60000 − 210 = 5790 tax and
        ' 54210 after tax.
        Dim perMonthMoney As Decimal = money / 12 '平均每月
        Dim receiveTax As Decimal = 0.0 '应缴税款
        Dim afterTax As Decimal = 0.0 '税后金额
        '3             不超过3000的部分       0
        '10           3000.01-12000的部分    210
        '20           12000.01-25000的部分   1410
        '25           25000.01-35000的部分   2660
        '30           35000.01-55000的部分   4410
        '35           55000.01-80000的部分   7160
        '45           80000以上的部分        15160
        '计算逻辑
        '累计应缴税款
        If perMonthMoney <= 3000 Then
            tax = "3%"
            receiveTax = money * 0.03
        ElseIf perMonthMoney <= 12000 Then
            tax = "10%"
            receiveTax = money * 0.1 - 210
        ElseIf perMonthMoney <= 25000 Then
            tax = "20%"
            receiveTax = money * 0.2 - 1410
        ElseIf perMonthMoney <= 35000 Then
            tax = "25%"
            receiveTax = money * 0.25 - 2660
        ElseIf perMonthMoney <= 55000 Then
            tax = "30%"
            receiveTax = money * 0.3 - 4410
        ElseIf perMonthMoney <= 80000 Then
            tax = "35%"
            receiveTax = money * 0.35 - 7160
        Else
            tax = "45%"
            receiveTax = money * 0.45 - 15160
        End If
        afterTax = money - receiveTax

        '本期应缴税款
        txtTax.Text = receiveTax.ToString("#0.00")
        '税后金额
        txtMoneyAfter.Text = afterTax.ToString("#0.00")
    End Sub

    '劳务报酬计算
    Private Sub CalPayTax(ByRef tax As String)
        ' Both the 0% case and the bracket thresholds are tested below; only the brackets use the
        ' reduced base.
        Dim money As Decimal = Decimal.Parse(txtMoney.Text) '税前金额
        ' Up to 4000 a flat 800 is deducted; above that 20% is deducted. Examples: 3000 gives 2200
        ' and 440 tax, and 10000 gives 8000 and 1600 tax.
        Dim money_base As Decimal = If(money <= 4000, money - 800, money * 0.8) '计算基础
        Dim receiveTax As Decimal = 0.0 '应缴税款
        Dim afterTax As Decimal = 0.0 '税后金额
        '20            不超过20000的部分          0
        '30            20000.01-50000的部分       2000
        '40            50000.01以上的部分         7000
        tax = "20%"
        '计算逻辑
        '累计应缴税款
        If money <= 800 Then
            ' At or below 800 there is nothing taxable, so receiveTax stays 0 and after-tax equals
            ' the full amount.
            tax = "0%"
        ElseIf money_base <= 20000 Then
            ' The "20%" label set before the If already applies to this bracket.
            receiveTax = money_base * 0.2
        ElseIf money_base <= 50000 Then
            tax = "30%"
            receiveTax = money_base * 0.3 - 2000
        Else
            tax = "40%"
            receiveTax = money_base * 0.4 - 7000
        End If

        afterTax = money - receiveTax

        '本期应缴税款
        txtTax.Text = receiveTax.ToString("#0.00")
        '税后金额
        txtMoneyAfter.Text = afterTax.ToString("#0.00")
    End Sub

    '计算稿酬
    Private Sub CalBookTax(ByRef tax As String)
        ' Uses the same base rule as labor remuneration (minus 800 up to 4000, otherwise 80%) at a
        ' flat 14%. Example: 5000 gives 4000 × 0.14 = 560 tax.
        tax = "14%"

        Dim money As Decimal = Decimal.Parse(txtMoney.Text) '税前金额
        Dim receiveTax As Decimal = 0.0 '应纳税额
        Dim afterTax As Decimal = 0.0 '税后金额
        '应纳 = 所得（税前金额-800）* 14%
        If money <= 4000 Then
            receiveTax = (money - 800) * 0.14
        Else
            receiveTax = money * 0.8 * 0.14
        End If
        afterTax = money - receiveTax
        '本期应缴税款
        txtTax.Text = receiveTax.ToString("#0.00")
        '税后金额
        txtMoneyAfter.Text = afterTax.ToString("#0.00")
    End Sub

    ''' <summary>
    ''' Shared by the seven amount boxes. Each box's Tag holds its display name, which is used in
    ''' prompts and to choose which cumulative box to refresh. A blank or non-numeric value only
    ''' raises a prompt and the text is left unchanged. Valid values are reformatted to two
    ''' decimals, and for salary the current-period amount times the month count fills the matching
    ''' total, e.g. 10000 in month 3 sets 30000.00.
    ''' </summary>
    Private Sub txtMoney_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSpecial.Leave, txtDeduct.Leave, txtTotalSpecial.Leave, txtTotalDeduct.Leave, txtToTalMoney.Leave, txtTaxed.Leave, txtMoney.Leave
        Dim txt As TextBox = sender
        Dim tagName As String = txt.Tag

        If txt.Text.Trim() = "" Then
            CommHelper.MSGTT("请输入" & tagName, MsgBoxStyle.OkOnly, "数据助手")
            Return
        End If

        If Not IsNumeric(txt.Text.Trim()) Then
            CommHelper.MSGTT(tagName & "请输入正确的金额", MsgBoxStyle.OkOnly, "数据助手")
            Return
        End If

        ' Both checks above have passed, so the text is numeric and non-blank at this point.
        Dim money As Decimal = If(txt.Text = "", 0, Decimal.Parse(txt.Text))
        txt.Text = Math.Round(money, 2).ToString("#0.00")

        ' Cumulative totals exist only for salary, so the other income kinds stop after
        ' reformatting.
        If cbMoneyType.SelectedIndex <> 0 Then
            Exit Sub
        End If

        '计算合计
        Dim M As Integer = cbMonth.SelectedIndex + 1
        ' Only these three tags have a cumulative counterpart; leaving a total box or txtTaxed
        ' refreshes nothing.
        If tagName = "税前金额" Then
            txtToTalMoney.Text = Math.Round(M * money, 2).ToString("#0.00")
        ElseIf tagName = "本期扣减" Then
            txtTotalDeduct.Text = Math.Round(M * money, 2).ToString("#0.00")
        ElseIf tagName = "专项扣除" Then
            txtTotalSpecial.Text = Math.Round(M * money, 2).ToString("#0.00")
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds all three cumulative totals from the current-period boxes at the selected month
    ''' count, treating blanks as 0. Any total the user had edited by hand is overwritten.
    ''' </summary>
    Private Sub CalMonth()
        Dim M As Integer = cbMonth.SelectedIndex + 1
        Dim money As Decimal

        money = If(txtMoney.Text = "", 0, Decimal.Parse(txtMoney.Text))
        txtToTalMoney.Text = Math.Round(M * money, 2).ToString("#0.00")

        money = If(txtDeduct.Text = "", 0, Decimal.Parse(txtDeduct.Text))
        txtTotalDeduct.Text = Math.Round(M * money, 2).ToString("#0.00")

        money = If(txtSpecial.Text = "", 0, Decimal.Parse(txtSpecial.Text))
        txtTotalSpecial.Text = Math.Round(M * money, 2).ToString("#0.00")
    End Sub

    ''' <summary>
    ''' 是否要全选
    ''' </summary>
    ''' <remarks></remarks>
    Dim txtSelectAll As Boolean = False

    ''' <summary>
    ''' Entering a box only raises the flag; the next MouseUp consumes it, so the first click into a
    ''' box selects all of its text while later clicks place the caret normally.
    ''' </summary>
    Private Sub txtMoney_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSpecial.Enter, txtDeduct.Enter, txtTotalSpecial.Enter, txtTotalDeduct.Enter, txtToTalMoney.Enter, txtTaxed.Enter, txtMoney.Enter
        '进入控件，设置为全选
        txtSelectAll = True
    End Sub

    '用mouseup事件来全选，避免鼠标事件把全选的文本反选
    Private Sub txtMoney_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtSpecial.MouseUp, txtTotalDeduct.MouseUp, txtToTalMoney.MouseUp, txtTaxed.MouseUp, txtMoney.MouseUp, txtDeduct.MouseUp, txtTotalSpecial.MouseUp
        ' The flag is cleared first so that only the first mouse-up after entering the box selects
        ' all.
        If txtSelectAll = True Then
            Dim txt As TextBox = sender
            txtSelectAll = False
            txt.SelectAll()
        End If
    End Sub

    ''' <summary>
    ''' Changing the month rescales every cumulative total to the new month count.
    ''' </summary>
    Private Sub cbMonth_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbMonth.SelectedIndexChanged
        CalMonth()
    End Sub

    ''' <summary>
    ''' With averaging on, CalPersonTax computes the paid-so-far value itself, so the box is zeroed
    ''' and locked; turning averaging off unlocks it and keeps its current value.
    ''' </summary>
    Private Sub ckAvgTax_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckAvgTax.CheckedChanged
        If ckAvgTax.Checked Then
            txtTaxed.Text = "0.00"
        End If

        txtTaxed.ReadOnly = ckAvgTax.Checked
    End Sub

    ''' <summary>
    ''' Both tabs' exit buttons close the form.
    ''' </summary>
    Private Sub btnExit1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit1.Click,
        btnExit2.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' On the batch tab the cumulative ranges (Panel2) and the total-tax range apply only to
    ''' salary.
    ''' </summary>
    Private Sub cbMoneyType2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbMoneyType2.SelectedIndexChanged
        Dim dataTye As Integer = cbMoneyType2.SelectedIndex
        showPic(dataTye)

        Dim show As Boolean = (dataTye = 0)
        Panel2.Visible = show
        trngTotalTax.Visible = show
        lblTotalTax2.Visible = show
    End Sub

    ''' <summary>
    ''' Both tabs share this PictureBox; an index outside 0..3 leaves the current image unchanged.
    ''' </summary>
    Private Sub showPic(ByVal dataTye As Integer)
        '工资月薪
        If (dataTye = 0) Then
            PictureBox1.Image = My.Resources.Samples.PersonTax
        End If
        '年终奖
        If (dataTye = 1) Then
            PictureBox1.Image = My.Resources.Samples.PersonTax_YearEnd
        End If
        '劳务报酬
        If (dataTye = 2) Then
            PictureBox1.Image = My.Resources.Samples.PersonTax_Pay
        End If
        '稿酬所得
        If (dataTye = 3) Then
            PictureBox1.Image = My.Resources.Samples.PersonTax_Book
        End If
    End Sub

    ''' <summary>
    ''' Switching tabs reloads the picture from the income-type combo of the now-active tab, since
    ''' the two combos can differ.
    ''' </summary>
    Private Sub TabPage1_Enter(sender As Object, e As EventArgs) Handles TabPage1.Enter,
        TabPage2.Enter
        If (TabControl1.SelectedIndex = 0) Then
            '单人界面，根据收入类型更新图片
            showPic(cbMoneyType.SelectedIndex)
        Else
            '批量界面，根据收入类型更新图片
            showPic(cbMoneyType2.SelectedIndex)
        End If
    End Sub

    ''' <summary>
    ''' The pre-tax range is checked first, then every range box in GroupBox5 except the one tagged
    ''' "累计税款", which is optional and is only written when a range is chosen.
    ''' </summary>
    Private Sub btnBProc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBProc.Click
        If (trngMoney.GetRange() Is Nothing) Then
            CommHelper.MSGTT("请输入税前金额", MsgBoxStyle.OkOnly, "数据助手")
            Return
        End If

        '判断必输的选择区域是否都已选中
        For Each ctrl1 As Control In GroupBox5.Controls
            If TypeOf ctrl1 Is Textbox_rng Then
                Dim rngBox As Textbox_rng = ctrl1
                If rngBox.GetRange() Is Nothing And rngBox.Tag <> "累计税款" Then
                    Dim msg As String = "请输入" & rngBox.Tag
                    CommHelper.MSGTT(msg, MsgBoxStyle.OkOnly, "数据助手")
                    Return
                End If
            End If
        Next

        '工资月薪
        If (cbMoneyType2.SelectedIndex = 0) Then
            BatchCalPersonTax()
        End If
        '年终奖
        If (cbMoneyType2.SelectedIndex = 1) Then
            BatchCalYearTax()
        End If
        '劳务报酬
        If (cbMoneyType2.SelectedIndex = 2) Then
            BatchCalPayTax()
        End If
        '稿酬所得
        If (cbMoneyType2.SelectedIndex = 3) Then
            BatchCalBookTax()
        End If
    End Sub

    '批量计算工资月薪
    Private Sub BatchCalPersonTax()
        '判断必输的选择区域是否都已选中
        For Each ctrl1 As Control In Panel2.Controls
            ' Salary also needs every range box inside Panel2, on top of the ones checked by
            ' btnBProc_Click.
            If TypeOf ctrl1 Is Textbox_rng Then
                Dim rngBox As Textbox_rng = ctrl1
                If rngBox.GetRange() Is Nothing Then
                    Dim msg As String = "请输入" & rngBox.Tag
                    CommHelper.MSGTT(msg, MsgBoxStyle.OkOnly, "数据助手")
                    Return
                End If
            End If
        Next
        ' Only the top-left cell of each selection is used. Addresses are taken in A1 style with
        ' the "$" removed, so the written formulas are relative and adjust row by row if copied
        ' down the sheet.
        Dim moneyRng As Microsoft.Office.Interop.Excel.Range = trngMoney.GetRange().Cells(1, 1)
        Dim deductRng As Microsoft.Office.Interop.Excel.Range = trngDeduct.GetRange().Cells(1, 1)
        Dim totalMoneyRng As Microsoft.Office.Interop.Excel.Range = trngTotalMoney.GetRange().Cells(1, 1)
        Dim totalDeductRng As Microsoft.Office.Interop.Excel.Range = trngTotalDeduct.GetRange().Cells(1, 1)
        Dim totalTaxedRng As Microsoft.Office.Interop.Excel.Range = trngTotalTaxed.GetRange().Cells(1, 1)
        Dim taxRng As Microsoft.Office.Interop.Excel.Range = trngTax.GetRange().Cells(1, 1)
        ' The taxable expression built next is the cumulative-income cell minus the
        ' cumulative-deduction cell; the period tax also subtracts the already-paid cell, and
        ' after-tax is income − tax − deduction.
        Dim afterTaxRng As Microsoft.Office.Interop.Excel.Range = trngAfterTax.GetRange().Cells(1, 1)

        '2019年个人所得税税率表-居民个人工资、薪酬所得
        '级数     累计预扣预缴应纳税所得额                                                   预扣率（%）          速算扣除数
        '1        不超过36000元的部分                                                          3                 0
        '2        超过36000元至144000元的部分                                                 10                 2520
        '3        超过144000元至300000元的部分                                                20                 16920
        '4        超过300000元至420000元的部分                                                25                 31920
        '5        超过420000元至660000元的部分                                                30                 52920
        '6        超过660000元至960000元的部分                                                35                 85920
        '7        超过960000元的部分                                                          45                 181920
        '注1：本表所称全年应纳税所得额是指居民个人以每-纳税年度收入额减除费用6万元以及专项扣除、专项附加扣除和依法确定的其他扣除后的余额
        '注2：居民个人取得全年一次性奖金、股权激励所得，不并入当年综合所得，使用按月换算后的综合所得税率表，确定适用税率和速算扣除数计算纳税
        '注3：其他政策规定，自2019年1月1日-2019年12月31日,授权各省、自治区、直辖市人民政府，可以根据当地实际情况，规定子女教育、继续教育、大病医疗、住房贷款利息或者住房租金专项附加扣除的具体范围和标准报同级人大常委会备案

        '保留金额
        Dim retainMsg As String = totalMoneyRng.Address(, , Excel.XlReferenceStyle.xlA1).Replace("$", "") & "-" &
                                  totalDeductRng.Address(, , Excel.XlReferenceStyle.xlA1).Replace("$", "")
        '累计应缴税款
        If trngTotalTax.GetRange() IsNot Nothing Then
            ' Multiplying the taxable amount by all seven rates minus their quick deductions and
            ' taking MAX gives the bracket result. Example: 100000 yields 3000, 7480, 3080 and
            ' negatives, so 7480. The outer MAX floors it at 0.
            trngTotalTax.GetRange().Cells(1, 1).Formula = "=MAX(ROUND(MAX((" & retainMsg &
            ")*{0.03;0.1;0.2;0.25;0.3;0.35;0.45}-{0;2520;16920;31920;52920;85920;181920},0),2),0)"
        End If
        '本期应缴税款
        taxRng.Formula = "=MAX(ROUND(MAX((" & retainMsg &
            ")*{0.03;0.1;0.2;0.25;0.3;0.35;0.45}-{0;2520;16920;31920;52920;85920;181920}-" & totalTaxedRng.Address(, , Excel.XlReferenceStyle.xlA1).Replace("$", "") & ",0),2),0)"
        '税后金额
        afterTaxRng.Formula = "=" & moneyRng.Address(, , Excel.XlReferenceStyle.xlA1).Replace("$", "") & "-" & taxRng.Address(, , Excel.XlReferenceStyle.xlA1).Replace("$", "") & "-" & deductRng.Address(, , Excel.XlReferenceStyle.xlA1).Replace("$", "")
    End Sub

    '批量计算年终奖
    Private Sub BatchCalYearTax()
        Dim moneyRng As Microsoft.Office.Interop.Excel.Range = trngMoney.GetRange().Cells(1, 1)
        Dim taxRng As Microsoft.Office.Interop.Excel.Range = trngTax.GetRange().Cells(1, 1)
        Dim afterTaxRng As Microsoft.Office.Interop.Excel.Range = trngAfterTax.GetRange().Cells(1, 1)

        ' LOOKUP matches the monthly average (rounded to cents) against the brackets' lower bounds
        ' and returns the same position of rate × full bonus − deduction. Example: 60000 gives
        ' 5000, which selects the 3000.01 bound and returns 5790.
        taxRng.Formula =
            "=Round(LOOKUP(ROUND(" & moneyRng.Address(, , Excel.XlReferenceStyle.xlA1).Replace("$", "") & "/12,2),{0;3000.01;12000.01;25000.01;35000.01;55000.01;80000.01}," &
            moneyRng.Address(, , Excel.XlReferenceStyle.xlA1).Replace("$", "") & "*{0.03;0.1;0.2;0.25;0.3;0.35;0.45}-{0;210;1410;2660;4410;7160;15160}),2)"

        ' After-tax is the bonus cell minus the tax cell just written.
        afterTaxRng.Formula = "=" & moneyRng.Address(, , Excel.XlReferenceStyle.xlA1).Replace("$", "") & "-" & taxRng.Address(, , Excel.XlReferenceStyle.xlA1).Replace("$", "")
    End Sub

    '批量计算劳务报酬
    Private Sub BatchCalPayTax()
        Dim moneyRng As Microsoft.Office.Interop.Excel.Range = trngMoney.GetRange().Cells(1, 1)
        Dim taxRng As Microsoft.Office.Interop.Excel.Range = trngTax.GetRange().Cells(1, 1)
        Dim afterTaxRng As Microsoft.Office.Interop.Excel.Range = trngAfterTax.GetRange().Cells(1, 1)

        ' money − MAX(20% of money, 800) reproduces the single-tab base: 800 is deducted up to
        ' 4000 and 20% above it. Amounts at or below 800 give 0, and for example 10000 gives base
        ' 8000, which falls in the first bracket, so the tax is 1600.
        taxRng.Formula =
            "=IF(" & moneyRng.Address(, , Excel.XlReferenceStyle.xlA1).Replace("$", "") &
            "<=800,0,Round(LOOKUP(" & moneyRng.Address(, , Excel.XlReferenceStyle.xlA1).Replace("$", "") & "-MAX(" & moneyRng.Address(, , Excel.XlReferenceStyle.xlA1).Replace("$", "") & "*0.2,800),{0;20000.01;50000.01}," &
            "(" & moneyRng.Address(, , Excel.XlReferenceStyle.xlA1).Replace("$", "") & "-MAX(" & moneyRng.Address(, , Excel.XlReferenceStyle.xlA1).Replace("$", "") & "*0.2,800))*{0.20;0.30;0.40}-{0;2000;7000}),2)"

        ' After-tax is the income cell minus the tax cell.
        afterTaxRng.Formula = "=" & moneyRng.Address(, , Excel.XlReferenceStyle.xlA1).Replace("$", "") & "-" & taxRng.Address(, , Excel.XlReferenceStyle.xlA1).Replace("$", "")
    End Sub

    '批量计算稿酬所得
    Private Sub BatchCalBookTax()
        Dim moneyRng As Microsoft.Office.Interop.Excel.Range = trngMoney.GetRange().Cells(1, 1)
        Dim taxRng As Microsoft.Office.Interop.Excel.Range = trngTax.GetRange().Cells(1, 1)
        Dim afterTaxRng As Microsoft.Office.Interop.Excel.Range = trngAfterTax.GetRange().Cells(1, 1)

        ' Uses the same base as labor remuneration, taxed at 14% and rounded to cents, e.g. 5000
        ' gives 560.
        taxRng.Formula =
            "=Round((" & moneyRng.Address(, , Excel.XlReferenceStyle.xlA1).Replace("$", "") & "-MAX(" & moneyRng.Address(, , Excel.XlReferenceStyle.xlA1).Replace("$", "") & "*0.2,800))*0.14,2)"

        afterTaxRng.Formula = "=" & moneyRng.Address(, , Excel.XlReferenceStyle.xlA1).Replace("$", "") & "-" & taxRng.Address(, , Excel.XlReferenceStyle.xlA1).Replace("$", "")
    End Sub

    ''' <summary>
    ''' Opens the page in the default browser; On Error Resume Next discards any failure to start
    ''' it.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        On Error Resume Next
        Process.Start("http://www.toolbox.example/wenku/download.aspx?k=file&id=309")
    End Sub
End Class
