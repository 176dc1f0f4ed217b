Imports Microsoft.Office.Interop.Excel
Imports VelnoMex.Constant
Imports VelnoMex.Utils
Imports VelnoMex.Component

''' <summary>
''' 按揭计算: monthly repayment schedule of a loan, 等额本息 (equal payments) or 等额本金 (equal
''' principal), written to a new sheet "按揭还款表" of the active workbook.
''' </summary>
Public Class Fin_AnJie
    Inherits VelnoMex.Component.MyForm

    ''' <summary>
    ''' Val reads this text when 确定 is pressed, so the default 1000000 yuan is used unless the user
    ''' edits it.
    ''' </summary>
    Friend WithEvents TextBox_Money As New TextBox With {.Name = "TextBox_Money", .Location = New Point(120, 15), .Size = New Size(120, 26), .Text = "1000000"}
    Friend WithEvents TextBox_Rate As New TextBox With {.Name = "TextBox_Rate", .Location = New Point(120, 50), .Size = New Size(120, 26), .Text = "4.9"}
    Friend WithEvents TextBox_Years As New TextBox With {.Name = "TextBox_Years", .Location = New Point(120, 85), .Size = New Size(120, 26), .Text = "30"}
    ''' <summary>
    ''' Checked means 等额本金. Button1_Click passes the negation of this as the equalPayment argument
    ''' of Schedule.
    ''' </summary>
    Friend WithEvents CheckBox1 As New CheckBox With {.Name = "CheckBox1", .Location = New Point(20, 120), .AutoSize = True, .Text = "等额本金（不选为等额本息）"}
    Friend WithEvents Button1 As New Button With {.Name = "Button1", .Location = New Point(13, 155), .Size = New Size(116, 41), .Text = "确定"}
    Friend WithEvents Button2 As New Button With {.Name = "Button2", .Location = New Point(173, 155), .Size = New Size(116, 41), .Text = "退出"}

    Public Sub New()
        Name = "Fin_AnJie" : Text = "按揭计算"
        ClientSize = New Size(310, 210)
        Controls.AddRange({New Label With {.Text = "贷款总额(元)：", .Location = New Point(13, 18), .AutoSize = True}, TextBox_Money,
                           New Label With {.Text = "年利率(%)：", .Location = New Point(13, 53), .AutoSize = True}, TextBox_Rate,
                           New Label With {.Text = "贷款年限：", .Location = New Point(13, 88), .AutoSize = True}, TextBox_Years,
                           CheckBox1, Button1, Button2})
    End Sub

    ''' <summary>
    ''' Rows of 期数, 月供, 本金, 利息, 剩余本金, rounded to 分. 等额本息: payment = P·r·(1+r)^n/((1+r)^n−1)
    ''' with r the monthly rate; 等额本金: principal P/n each month plus the interest on what is left.
    ''' </summary>
    Public Shared Function Schedule(money As Double, yearRate As Double, months As Integer, equalPayment As Boolean) As Object(,)
        ' The annual percentage becomes a monthly fraction, e.g. 4.9 gives 0.049 / 12 ≈ 0.0040833.
        Dim r As Double = yearRate / 100 / 12
        ' The bounds run from 0 to months and from 0 to 4, which gives months + 1 rows and 5
        ' columns. Row 0 holds the headers and row i holds month i, which matches the Resize in
        ' Button1_Click.
        Dim res(months, 4) As Object
        res(0, 0) = "期数" : res(0, 1) = "月供" : res(0, 2) = "本金" : res(0, 3) = "利息" : res(0, 4) = "剩余本金"
        Dim left As Double = money
        ' The level payment is only read on the 等额本息 path. When r is 0 the formula would divide by
        ' (1+0)^n − 1 = 0, so the payment falls back to money / months. For 1000000 at 4.9% over
        ' 360 months it comes to about 5307.27.
        Dim pay As Double = If(r = 0, money / months, money * r * (1 + r) ^ months / ((1 + r) ^ months - 1))
        For i As Integer = 1 To months
            ' Interest is charged on the balance before this month's principal, e.g. month 1 gives
            ' 1000000 × 0.0040833 ≈ 4083.33.
            Dim interest As Double = left * r
            ' 等额本息 takes principal as what the level payment leaves after interest (5307.27 −
            ' 4083.33 = 1223.94 in month 1). 等额本金 takes a fixed money / months, e.g. 2777.78.
            Dim principal As Double = If(equalPayment, pay - interest, money / months)
            left -= principal
            res(i, 0) = i
            ' 月供 is rebuilt as principal + interest for each row, so it falls month by month under
            ' 等额本金. Each column is rounded on its own, so 本金 + 利息 can differ from 月供 by 0.01.
            res(i, 1) = Math.Round(principal + interest, 2)
            res(i, 2) = Math.Round(principal, 2)
            res(i, 3) = Math.Round(interest, 2)
            ' After the last month the balance is a tiny floating-point remainder that can be of
            ' either sign. Abs keeps this column from showing a negative value.
            res(i, 4) = Math.Round(Math.Abs(left), 2)
        Next
        Return res
    End Function

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Val takes only the leading numeric part of the text and returns 0 for text that is not a
        ' number, so such input fails the check below.
        Dim money As Double = Val(TextBox_Money.Text), rate As Double = Val(TextBox_Rate.Text)
        ' CInt rounds the product, e.g. 2.5 years gives 30 months and 0.04 years gives 0.48, which
        ' rounds to 0 and is rejected.
        Dim months As Integer = CInt(Val(TextBox_Years.Text) * 12)
        ' A rate of 0 is allowed here because Schedule has its own branch for it.
        If money <= 0 OrElse rate < 0 OrElse months <= 0 Then
            CommHelper.MSGTT("请输入有效的贷款总额、利率和年限", MsgBoxStyle.Information, "表格助手")
            Exit Sub
        End If
        Dim wb As Workbook = GLB.xlApp.ActiveWorkbook
        ' With no workbook open, the schedule goes into a new workbook.
        If wb Is Nothing Then wb = GLB.xlApp.Workbooks.Add()
        ' The After argument places the new sheet behind the current last sheet.
        Dim ws As Worksheet = wb.Worksheets.Add(, wb.Worksheets(wb.Worksheets.Count))
        ws.Name = WorkSheetHelper.GetNearlyValidWsName(wb, "按揭还款表")
        ' The target is resized to months + 1 rows by 5 columns so it matches the array exactly.
        ws.Range("A1").Resize(months + 1, 5).Value = Schedule(money, rate, months, Not CheckBox1.Checked)
        Me.Close()
    End Sub

End Class
