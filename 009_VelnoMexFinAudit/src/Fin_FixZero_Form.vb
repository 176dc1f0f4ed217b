Imports Microsoft.Office.Interop
Imports VelnoMex.Utils
Imports VelnoMex.Component
Imports VelnoMex.Constant

''' <summary>
''' 补齐零, the counterpart of Fin_ClrZero_Form: each non-empty cell becomes text of the chosen
''' length, padded with zeros in front (前导0) or behind (后导0); longer values stay as they are.
''' </summary>
Public Class Fin_FixZero_Form
    Inherits VelnoMex.Component.MyForm

    Friend WithEvents rng01 As New VelnoMex.Component.Textbox_rng With {.Name = "rng01", .Location = New Point(20, 30), .Size = New Size(212, 26), .Prompt = "选择单元格", .Title = "在Excel中选取"}
    Friend WithEvents CB_Right As New CheckBox With {.Name = "CB_Right", .Location = New Point(20, 70), .AutoSize = True, .Text = "后面补0（不选为前面补0）"}
    ''' <summary>
    ''' The length is limited to the range 1 to 255 and starts at 6.
    ''' </summary>
    Friend WithEvents NUD_Len As New NumericUpDown With {.Name = "NUD_Len", .Location = New Point(100, 100), .Size = New Size(80, 26), .Minimum = 1, .Maximum = 255, .Value = 6}
    Friend WithEvents B_ENT As New Button With {.Name = "B_ENT", .Location = New Point(13, 140), .Size = New Size(116, 41), .Text = "确定"}
    Friend WithEvents B_ESC As New Button With {.Name = "B_ESC", .Location = New Point(173, 140), .Size = New Size(116, 41), .Text = "退出"}

    Public Sub New()
        Name = "Fin_FixZero_Form" : Text = "补齐前、后导0"
        ClientSize = New Size(310, 200)
        Controls.AddRange({New Label With {.Text = "区域：", .Location = New Point(13, 10), .AutoSize = True}, rng01, CB_Right,
                           New Label With {.Text = "总长度：", .Location = New Point(20, 103), .AutoSize = True}, NUD_Len, B_ENT, B_ESC})
    End Sub

    Private Sub Fin_FixZero_Form_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The current Excel selection pre-fills the area box.
        rng01.Init(GLB.xlApp.Selection)
    End Sub

    Private Sub B_ESC_Click(sender As Object, e As EventArgs) Handles B_ESC.Click
        Me.Close()
    End Sub

    Private Sub B_ENT_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles B_ENT.Click
        ' With this in force a failing statement is skipped. If GetRange yields Nothing, the
        ' Intersect line fails and rng stays Nothing, which the check below catches.
        On Error Resume Next
        Dim rng As Excel.Range = rng01.GetRange()
        ' Clipping to the used range keeps whole-column selections from walking millions of empty
        ' cells. An area outside the used range becomes Nothing.
        rng = rng.Application.Intersect(rng, rng.Worksheet.UsedRange)
        If rng Is Nothing Then
            CommHelper.MSGTT("请选择有效区域", MsgBoxStyle.Information, "表格工具")
            Exit Sub
        End If
        Dim totalLen As Integer = CInt(NUD_Len.Value)
        ' The whole area is backed up before any cell changes, and Backup_DoOK closes the backup
        ' after the write.
        Backup.Backup_Rng(rng)
        Dim outAR As New Component.UnUseExcelDatar
        outAR.ReadRange(rng)
        For irow As Long = 1 To outAR.rows
            For icol As Long = 1 To outAR.cols
                ' Numbers become their text form before padding, e.g. 123 with length 6 gives
                ' "000123" (front) or "123000" (behind).
                Dim v As String = CStr(outAR.data(irow, icol))
                ' Empty cells are skipped so they stay empty instead of becoming a string of
                ' zeros.
                If v Is Nothing OrElse v = "" Then Continue For
                outAR.data(irow, icol) = If(CB_Right.Checked, v.PadRight(totalLen, "0"c), v.PadLeft(totalLen, "0"c))
            Next
        Next
        ' Text format first, so Excel keeps the zeros.
        rng.NumberFormat = "@"
        ' The padded text is written only after the Text format is in place.
        outAR.WriteRange(rng)
        Backup.Backup_DoOK("撤销补齐0")
        Me.Close()
    End Sub

End Class
