Imports VelnoMex.Constant
Imports VelnoMex.Utils
Imports VelnoMex.Component

''' <summary>
''' 数字转大写金额: the chosen numbers are written as RMB capital amounts (Finance.Fin_NumToRMB),
''' laid out as Fin_StrToNum_Form.
''' </summary>
Public Class Fin_NumToMoney_Form
    Inherits VelnoMex.Component.MyForm

    Friend WithEvents Textbox_rng1 As New VelnoMex.Component.Textbox_rng With {.Name = "Textbox_rng1", .Location = New Point(20, 30), .Size = New Size(212, 26), .Prompt = "选择单元格", .Title = "在Excel中选取"}
    ''' <summary>
    ''' This picture shows a sample of capital-amount output beside the input box.
    ''' </summary>
    Friend WithEvents PictureBox1 As New PictureBox With {.Name = "PictureBox1", .Location = New Point(306, 13), .Size = New Size(226, 195), .BackColor = Color.White, .Image = My.Resources.Samples.NumToMoney}
    Friend WithEvents Button1 As New Button With {.Name = "Button1", .Location = New Point(13, 146), .Size = New Size(116, 41), .Text = "确定"}
    Friend WithEvents Button2 As New Button With {.Name = "Button2", .Location = New Point(173, 146), .Size = New Size(116, 41), .Text = "退出"}

    Public Sub New()
        Name = "Fin_NumToMoney_Form" : Text = "数字转大写金额"
        ClientSize = New Size(550, 221)
        Controls.AddRange({New Label With {.Text = "区域：", .Location = New Point(13, 10), .AutoSize = True}, Textbox_rng1, PictureBox1, Button1, Button2})
    End Sub

    Private Sub Fin_NumToMoney_Form_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The area box starts with whatever is selected in Excel.
        Call Textbox_rng1.Init(xlApp.Selection)
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Close()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' GetRange can return Nothing, and the next line tests for that before touching Worksheet.
        Dim rng1 = Me.Textbox_rng1.GetRange()
        ' Intersect with the used range drops empty rows and columns of a large selection. A
        ' disjoint area becomes Nothing, which the message reports.
        If rng1 IsNot Nothing Then rng1 = xlApp.Intersect(rng1.Worksheet.UsedRange, rng1)
        If rng1 Is Nothing Then
            Call CommHelper.MSGTT("请选择有效区域", MsgBoxStyle.Information, "数据助手")
        ElseIf Finance.Fin_NumToRMB(rng1) Then
            Call Me.Close()
        End If
    End Sub

End Class
