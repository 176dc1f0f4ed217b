' Builds an income tax formula and writes it into one worksheet cell of the running Excel
' instance. There is one tab per formula variant. Each run button reads the ranges picked in its
' range text boxes, checks them and a numeric threshold, then passes them to its DoByFormula
' routine. That routine reduces every range to its top-left cell, fills a formula template with
' relative addresses and the threshold, and wraps the write between Backup_RngValue and
' Backup_DoOK. The user then fills the formula down, so the relative references move with each
' row.
Imports Microsoft.Office.Interop
Imports VelnoMex.Component
Imports VelnoMex.Component.Backup
Imports VelnoMex.Constant.GLB
Imports VelnoMex.Utils.CommHelper

Public Class Finance_PersonTax_Form
    Inherits MyForm

    Private Sub Finance_PersonTax_Form_Load(sender As Object, e As EventArgs) Handles Me.Load
        On Error Resume Next
        ' Both pre-tax pay pickers start on the active cell. Resume Next lets the form still open
        ' and set its picture when there is no active cell.
        Textbox_rng1.Init(xlApp.ActiveCell)
        Textbox_rng6.Init(xlApp.ActiveCell)

        RefreshUI()
    End Sub
    Private Sub RefreshUI()
        ' Any index other than 0 or 1 leaves the current picture unchanged.
        Select Case TabControl1.SelectedIndex
            Case 0
                PictureBox1.Image = My.Resources.FinanceRes.FinTax_2019_2
            Case 1
                PictureBox1.Image = My.Resources.FinanceRes.FinTax_2011
        End Select
    End Sub
    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged
        RefreshUI()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        On Error Resume Next
        Dim Rng1 As Excel.Range
        Rng1 = Textbox_rng1.GetRange()
        ' If GetRange gives Nothing, the Worksheet access raises an error that Resume Next skips,
        ' so Rng1 stays Nothing and the check below catches it. A pick lying wholly outside the
        ' used range also yields Nothing.
        Rng1 = xlApp.Intersect(Rng1.Worksheet.UsedRange, Rng1)
        If Rng1 Is Nothing Then
            MSGTT("请选择税前工资", MsgBoxStyle.Information, "表格助手")
            Exit Sub
        End If

        Dim Rng2 As Excel.Range
        Rng2 = Textbox_rng2.GetRange()
        Rng2 = xlApp.Intersect(Rng2.Worksheet.UsedRange, Rng2)
        If Rng2 Is Nothing Then
            MSGTT("请选择五险一金", MsgBoxStyle.Information, "表格助手")
            Exit Sub
        End If

        Dim Rng3 As Excel.Range
        Rng3 = Textbox_rng3.GetRange()
        If Rng3 Is Nothing Then
            MSGTT("请选择保存区域", MsgBoxStyle.Information, "表格助手")
            Exit Sub
        End If
        ' The target is not intersected with the used range, so empty cells are accepted, and only
        ' its top-left cell gets the formula.
        Rng3 = Rng3.Cells(1, 1)

        If TextBox2011.Text.Trim() = "" Then
            MSGTT("请输入起征点", MsgBoxStyle.Information, "表格助手")
            Exit Sub
        End If
        If Not IsNumeric(TextBox2011.Text.Trim()) Then
            MSGTT("请输入起征点", MsgBoxStyle.Information, "表格助手")
            Exit Sub
        End If
        Dim jzd As Double
        jzd = Convert.ToDouble(TextBox2011.Text)

        ' An error raised inside DoByFormula2011 returns to this handler's Resume Next, so the
        ' rest of that routine is skipped without a message.
        DoByFormula2011(Rng1, Rng2, Rng3, jzd)
    End Sub

    Sub DoByFormula2011(tar1 As Excel.Range, tar2 As Excel.Range, tar3 As Excel.Range, mz As Double)
        tar1 = tar1.Cells(1, 1)
        tar2 = tar2.Cells(1, 1)
        tar3 = tar3.Cells(1, 1)

        Dim formula As String
        ' Example: A1=10000, sx=1000 and mz=3500 give a base of 5500. Multiplying by each
        ' multiplier and subtracting the matching constant gives 165, 445, 545, 370, -1105, -3580,
        ' -11030, so MAX returns 545. A negative base makes every term non-positive, and the
        ' result is 0.
        formula = "=ROUND(MAX((A1-sx-mz)*{0.03,0.1,0.2,0.25,0.3,0.35,0.45}-{0,105,555,1005,2755,5505,13505},0),2)"
        ' A1 is replaced first, so addresses inserted later, such as A12, are not rewritten by it.
        ' Address(False, False) gives relative references that shift when filled down.
        formula = formula.Replace("A1", tar1.Address(False, False))
        formula = formula.Replace("sx", tar2.Address(False, False))
        formula = formula.Replace("mz", mz.ToString())

        ' The target is backed up before it is overwritten. Backup_DoOK is reached only if the
        ' formula write raised no error.
        Backup_RngValue(tar3)
        tar3.Formula = formula

        Backup_DoOK("个人所得税")
        MSGTT("已录入公式，请下拉应用到其他单元格。", MsgBoxStyle.OkOnly, "表格助手")
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Me.Close()
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        On Error Resume Next
        Dim Rng1 As Excel.Range
        Rng1 = Textbox_rng6.GetRange()
        Rng1 = xlApp.Intersect(Rng1.Worksheet.UsedRange, Rng1)
        If Rng1 Is Nothing Then
            MSGTT("请选择税前工资", MsgBoxStyle.Information, "表格助手")
            Exit Sub
        End If

        Dim Rng2 As Excel.Range
        Rng2 = Textbox_rng5.GetRange()
        Rng2 = xlApp.Intersect(Rng2.Worksheet.UsedRange, Rng2)
        If Rng2 Is Nothing Then
            MSGTT("请选择五险一金", MsgBoxStyle.Information, "表格助手")
            Exit Sub
        End If

        ' Unlike pay and contributions, the deduction pick is not limited to the used range.
        Dim RngZXKC As Excel.Range
        RngZXKC = Textbox_rng7.GetRange()
        If RngZXKC Is Nothing Then
            MSGTT("请选择专项扣除", MsgBoxStyle.Information, "表格助手")
            Exit Sub
        End If
        RngZXKC = RngZXKC.Cells(1, 1)

        Dim Rng3 As Excel.Range
        Rng3 = Textbox_rng4.GetRange()
        If Rng3 Is Nothing Then
            MSGTT("请选择保存区域", MsgBoxStyle.Information, "表格助手")
            Exit Sub
        End If
        Rng3 = Rng3.Cells(1, 1)

        If TextBox2019.Text.Trim() = "" Then
            MSGTT("请输入起征点", MsgBoxStyle.Information, "表格助手")
            Exit Sub
        End If
        If Not IsNumeric(TextBox2019.Text.Trim()) Then
            MSGTT("请输入起征点", MsgBoxStyle.Information, "表格助手")
            Exit Sub
        End If
        Dim jzd As Double
        jzd = Convert.ToDouble(TextBox2019.Text)

        DoByFormula2019(Rng1, Rng2, RngZXKC, jzd, Rng3)
    End Sub

    Sub DoByFormula2019(tar1 As Excel.Range, tar2 As Excel.Range, tarZXKC As Excel.Range, mz As Double, tarRlt As Excel.Range)
        tar1 = tar1.Cells(1, 1)
        tar2 = tar2.Cells(1, 1)
        tarRlt = tarRlt.Cells(1, 1)
        tarZXKC = tarZXKC.Cells(1, 1)

        Dim formula As String
        ' Multiplying 0.1 by the first array gives the same multipliers as the 2011 template, 0.03
        ' through 0.45. The base also subtracts the zxkc cell.
        formula = "=ROUND(MAX((A1-sx-zxkc-mz)*0.1*{0.3,1,2,2.5,3,3.5,4.5}-{0,210,1410,2660,4410,7160,15160},0),2)"
        formula = formula.Replace("A1", tar1.Address(False, False))
        formula = formula.Replace("sx", tar2.Address(False, False))
        ' String.Replace is case-sensitive and the inserted addresses are uppercase, so the
        ' lowercase mz placeholder cannot match inside them.
        formula = formula.Replace("zxkc", tarZXKC.Address(False, False))
        formula = formula.Replace("mz", mz.ToString())

        Backup_RngValue(tarRlt)
        tarRlt.Formula = formula

        Backup_DoOK("个人所得税")
        MSGTT("已录入公式，请下拉应用到其他单元格。", MsgBoxStyle.OkOnly, "表格助手")
    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        On Error Resume Next
        ' Opens the help page through the shell, and any failure to launch is ignored.
        System.Diagnostics.Process.Start("http://www.tabletools.example/WebService/app.aspx?action=PersonTax2019")
    End Sub
End Class
