Imports Microsoft.Office.Interop.Excel
Imports VelnoMex.Constant
Imports VelnoMex.Utils
Imports VelnoMex.Component

''' <summary>
''' 负数格式: gives the chosen area one of the usual negative-number formats (minus sign, red,
''' brackets, red brackets, ▲), with the chosen number of decimals and thousand separators.
''' </summary>
Public Class Fin_NumberNeg_Form
    Inherits VelnoMex.Component.MyForm

    ''' <summary>
    ''' The index order must match the ListBox1 items. In each entry {0} is replaced by the positive
    ''' section, so the negative section reuses the same digit pattern.
    ''' </summary>
    Public Shared ReadOnly NegParts() As String = {"-{0}", "[Red]-{0}", "({0})", "[Red]({0})", "▲{0}"}

    Friend WithEvents Textbox_rng1 As New VelnoMex.Component.Textbox_rng With {.Name = "Textbox_rng1", .Location = New Point(20, 30), .Size = New Size(212, 26), .Prompt = "选择单元格", .Title = "在Excel中选取"}
    Friend WithEvents ListBox1 As New ListBox With {.Name = "ListBox1", .Location = New Point(20, 65), .Size = New Size(212, 100)}
    ''' <summary>
    ''' The number of decimals can be from 0 to 10, with 2 as the default.
    ''' </summary>
    Friend WithEvents NUD_Dec As New NumericUpDown With {.Name = "NUD_Dec", .Location = New Point(100, 175), .Size = New Size(60, 26), .Minimum = 0, .Maximum = 10, .Value = 2}
    Friend WithEvents Button1 As New Button With {.Name = "Button1", .Location = New Point(13, 215), .Size = New Size(116, 41), .Text = "确定"}
    Friend WithEvents Button2 As New Button With {.Name = "Button2", .Location = New Point(173, 215), .Size = New Size(116, 41), .Text = "退出"}

    Public Sub New()
        Name = "Fin_NumberNeg_Form" : Text = "负数格式"
        ClientSize = New Size(310, 270)
        ' These captions are in the same order as NegParts, so SelectedIndex picks the matching
        ' pattern.
        ListBox1.Items.AddRange({"-1,234.10", "-1,234.10（红色）", "(1,234.10)", "(1,234.10)（红色）", "▲1,234.10"})
        ' A default choice (red minus) means GetFormat has a valid index even if the user never
        ' clicks the list.
        ListBox1.SelectedIndex = 1
        Controls.AddRange({New Label With {.Text = "区域：", .Location = New Point(13, 10), .AutoSize = True}, Textbox_rng1, ListBox1,
                           New Label With {.Text = "小数位数：", .Location = New Point(20, 178), .AutoSize = True}, NUD_Dec, Button1, Button2})
    End Sub

    ''' <summary>"#,##0.00;[Red](#,##0.00)" for the 4th choice with 2 decimals.</summary>
    Public Function GetFormat() As String
        ' With 0 decimals the pattern is "#,##0" without a point, and with 3 decimals it is
        ' "#,##0.000".
        Dim pos As String = "#,##0" & If(NUD_Dec.Value > 0, "." & New String("0"c, CInt(NUD_Dec.Value)), "")
        ' This builds a two-section format of the form positive;negative. Excel shows the absolute
        ' value in the negative section, so the pattern supplies the sign or brackets, e.g. choice
        ' 0 with 2 decimals gives "#,##0.00;-#,##0.00". Zero uses the first section.
        Return pos & ";" & String.Format(NegParts(ListBox1.SelectedIndex), pos)
    End Function

    Private Sub Fin_NumberNeg_Form_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Textbox_rng1.Init(GLB.xlApp.Selection)
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Unlike the conversion forms, this area is not clipped to the used range, so the format
        ' covers exactly what was chosen.
        Dim rng As Range = Textbox_rng1.GetRange()
        If rng Is Nothing Then
            CommHelper.MSGTT("请选择有效区域", MsgBoxStyle.Information, "表格助手")
            Exit Sub
        End If
        ' Only formats are backed up before the number format is set, since the values are not
        ' touched. Backup_DoOK follows the change.
        Backup.Backup_RngFmt(rng)
        rng.NumberFormat = GetFormat()
        Backup.Backup_DoOK("负数格式")
        Me.Close()
    End Sub

End Class
