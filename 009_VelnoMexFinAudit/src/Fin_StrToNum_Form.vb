' Lets the user pick an Excel range, prefilled from the current selection, and passes it to
' Finance.Fin_RMBToNum for processing.
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel

Imports Application = Microsoft.Office.Interop.Excel.Application

Imports VelnoMex.Constant
Imports VelnoMex.Utils
Imports VelnoMex.Component


Public Class Fin_StrToNum_Form
    Private Sub Fin_StrToNum_Form_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call Textbox_rng1.Init(xlApp.Selection)
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Close()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim rng1 = Me.Textbox_rng1.GetRange()
        ' Clips the range to the sheet's used range so whole-column selections stay small; no
        ' overlap yields Nothing and the message below.
        If rng1 IsNot Nothing Then rng1 = xlApp.Intersect(rng1.Worksheet.UsedRange, rng1)
        If rng1 Is Nothing Then
            Call CommHelper.MSGTT("请选择有效区域", MsgBoxStyle.Information, "数据助手")
        Else

            ' The form stays minimized while the routine runs; it closes only when the routine
            ' returns True, otherwise it is restored.
            Me.WindowState = FormWindowState.Minimized
            If Finance.Fin_RMBToNum(2, rng1) Then
                Call Me.Close()
            End If
            Me.WindowState = FormWindowState.Normal
        End If

    End Sub

End Class
