' Builds an Excel formula for the personal income tax on a year-end bonus and writes it into one
' result cell. The click handler checks the chosen bonus and result ranges, then passes their
' first cells to DoByFormula2011. That method backs up the result cell, writes the formula and
' then confirms the backup. The user fills the formula down for the other rows.
Imports Microsoft.Office.Interop
Imports VelnoMex.Constant
Imports System.Math
Imports VelnoMex.Component
Imports VelnoMex.Constant.GLB
Imports VelnoMex.Utils.CommHelper
Imports VelnoMex.Utils.ExcelHelper
Public Class Fin_PersonYearTax_Form

    Private Sub Fin_PersonYearTax_Form_Load(sender As Object, e As EventArgs) Handles Me.Load
        On Error Resume Next
        ' Errors are ignored here, so the form still opens when the active cell cannot be read.
        Textbox_rng1.Init(xlApp.ActiveCell)
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        On Error Resume Next
        Dim tar1 As Excel.Range
        tar1 = Textbox_rng1.GetRange
        ' Clipping to the used range leaves tar1 Nothing when the selection lies outside the data,
        ' so the user is prompted instead.
        tar1 = xlApp.Intersect(tar1.Worksheet.UsedRange, tar1)
        If tar1 Is Nothing Then
            MSGTT("请选择税前工资", MsgBoxStyle.Information, "表格工具箱")
            Exit Sub
        End If
        Dim tar_rlt As Excel.Range
        tar_rlt = Textbox_rng3.GetRange
        If tar_rlt Is Nothing Then
            MSGTT("请选择保存区域", MsgBoxStyle.Information, "表格工具箱")
            Exit Sub
        End If
        ' Only the top-left cell receives the formula.
        tar_rlt = tar_rlt.Cells(1, 1)
        DoByFormula2011(tar1, tar_rlt)
    End Sub

    Public Sub DoByFormula2011(tar1 As Excel.Range, tarRlt As Excel.Range)
        tar1 = tar1.Cells(1, 1)
        tarRlt = tarRlt.Cells(1, 1)
        ' The rate and quick deduction are picked by the monthly average: a bonus of 60000 gives
        ' 5000, which falls in the 3000.01 band, so the tax is 60000*0.1-210 = 5790.
        Dim db_str As String = "=H20*LOOKUP(H20/12,{0,3000.01,12000.01,25000.01,35000.01,55000.01,80000.01},{0.03,0.1,0.2,0.25,0.3,0.35,0.45})-LOOKUP(H20/12,{0,3000.01,12000.01,25000.01,35000.01,55000.01,80000.01},{0,210,1410,2660,4410,7160,15160})"
        ' Relative address, so filling down moves the bonus cell with each row. A bonus cell on
        ' another sheet keeps its book and sheet name, so the formula does not read the result sheet.
        db_str = db_str.Replace("H20", tar1.Address(False, False, Excel.XlReferenceStyle.xlA1, Not (tar1.Worksheet.Name = tarRlt.Worksheet.Name AndAlso tar1.Worksheet.Parent.Name = tarRlt.Worksheet.Parent.Name)))
        ' The result cell is backed up first; if the write fails, the method exits before
        ' Backup_DoOK.
        Backup.Backup_RngValue(tarRlt)
        Try
            tarRlt.Formula = db_str
        Catch ex As Exception
            MSGTT(ex.Message, MsgBoxStyle.Information, "表格工具箱")
            Exit Sub
        End Try
        Backup.Backup_DoOK("年终奖个人所得税")
        MSGTT("已录入公式，请下拉应用到其他单元格。", MsgBoxStyle.OkOnly, "表格工具箱")
    End Sub

    Public Sub DoByFormula_bak(tar1 As Excel.Range, tar2 As Excel.Range, tar3 As Excel.Range)
        tar1 = tar1.Cells(1, 1)
        tar2 = tar2.Cells(1, 1)
        tar3 = tar3.Cells(1, 1)
        ' The bonus is reduced by any shortfall of monthly salary below 3500: a bonus of 12000
        ' with a salary of 3000 gives 11500, or 958.33 a month, so the tax is 3% less 0, which is
        ' 345.
        Dim db_str As String = "=(yg+MIN(3500,cg)-3500)*LOOKUP((yg+MIN(3500,cg)-3500)/12,{0,1500.01,4500.01,9000.01,35000.01,55000.01,80000.01},{0.03,0.1,0.2,0.25,0.3,0.35,0.45})-LOOKUP((yg+MIN(3500,cg)-3500)/12,{0,1500.01,4500.01,9000.01,35000.01,55000.01,80000.01},{0,105,555,1005,2755,5505,13505})"
        db_str = db_str.Replace("yg", tar1.Address(False, False, Excel.XlReferenceStyle.xlA1))
        db_str = db_str.Replace("cg", tar2.Address(False, False, Excel.XlReferenceStyle.xlA1))
        Backup.Backup_RngValue(tar3)
        tar3.Formula = db_str
        Backup.Backup_DoOK("个人年终所得税")
        MSGTT("已录入公式，请下拉应用到其他单元格。", MsgBoxStyle.OkOnly, "表格工具箱")
    End Sub
End Class
