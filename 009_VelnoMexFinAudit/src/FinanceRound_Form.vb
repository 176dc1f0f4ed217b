' Rounds numbers in a chosen Excel range using round-half-to-even, either by overwriting the
' values or by writing one worksheet formula. The range box starts with the current selection and
' the digit box starts at 2. The click handler trims the range to the used area, then sends it to
' the formula path or the value path depending on the checkbox. Both paths back up the cells they
' change before writing, then record the step.
Imports VelnoMex.Component
Imports VelnoMex.Utils
Imports VelnoMex.Constant
Imports Excel = Microsoft.Office.Interop.Excel
Public Class FinanceRound_Form
    Private Sub FinanceRound_Form_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Textbox_rng1.Init(GLB.xlApp.Selection)
        Me.TextBox_Num1.SetNum(2)
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        On Error Resume Next
        'Get Rng Object
        Dim rng As Excel.Range = Me.Textbox_rng1.GetRange()
        ' Intersecting with UsedRange trims whole-column selections; the result is Nothing when
        ' the selection lies outside it.
        rng = GLB.xlApp.Intersect(rng.Worksheet.UsedRange, rng)
        If rng Is Nothing Then
            CommHelper.MSGTT("请选择有效区域", MsgBoxStyle.Information, "办公助手")
            Exit Sub
        End If
        Dim digCount As Integer = TextBox_Num1.GetNum()
        If CheckBox1.Checked Then
            DoByFormula(rng, digCount)
        Else
            DoByCalulate(rng, digCount)
        End If
    End Sub

    Sub DoByCalulate(all As Excel.Range, digCount As Integer)
        Dim vArr(,) As Object = Nothing
        UnUseExcelHelper.ReadRange(all, vArr)
        Dim i, j As Object
        Dim c As String ' Var
        Dim D As Decimal 'Var
        For i = 1 To UBound(vArr, 1)
            For j = 1 To UBound(vArr, 2)
                If vArr(i, j) Is Nothing Then
                    GoTo NextCell
                End If
                c = vArr(i, j)
                If IsNumeric(c) Then
                    If digCount >= 0 Then
                        ' Math.Round on Decimal rounds halves to even by default, e.g. 2.345 at 2
                        ' digits gives 2.34 and 2.355 gives 2.36.
                        D = Math.Round(Convert.ToDecimal(c), digCount)
                    Else
                        Dim scale As Decimal = Convert.ToDecimal(10 ^ (-digCount))
                        ' For negative digits, -2 gives a scale of 100, so 1250 becomes 12.5,
                        ' rounds to 12 and ends as 1200.
                        D = Math.Round(Convert.ToDecimal(c) / scale) * scale
                    End If
                    vArr(i, j) = D
                End If
NextCell:
            Next
        Next
        '设置数字格式
        Dim dc2 As Integer = Math.Abs(Convert.ToInt32(digCount))
        Dim decimalFormat As String = "0"
        If dc2 > 0 Then
            decimalFormat += "."
            For k = 1 To dc2
                decimalFormat += "0"
            Next
        End If
        ' The backup is taken before WriteRange so the overwritten values can be restored.
        Backup.Backup_Rng(all)
        UnUseExcelHelper.WriteRange(all, vArr, all.Rows.Count, all.Columns.Count)
        all.NumberFormat = decimalFormat
        Backup.Backup_DoOK("四舍六入五成双")
        Me.Close()
    End Sub
    Sub DoByFormula(all As Excel.Range, digCount As Integer)
        '清理为1格
        all = all.Cells(1, 1)
        Dim target As Excel.Range = RangeHelper.InputBoxRange(Me, "请选择公式存放位置（1个单元格）", "存放结果", "", 8)
        If target Is Nothing Then Exit Sub
        target = target.Cells(1, 1)
        '设置数字格式
        Dim dc2 As Integer = Math.Abs(Convert.ToInt32(digCount))
        Dim decimalFormat As String = "0"
        If dc2 > 0 Then
            decimalFormat += "."
            For k = 1 To dc2
                decimalFormat += "0"
            Next
        End If
        '构建公式

        Dim f As String = "=IF(ROUND(MOD(ABS(addr*POWER(10,dc)),2),9)=0.5,ROUNDDOWN(addr,dc),ROUND(addr,dc))"
        f = f.Replace("dc", digCount.ToString())
        ' The relative address lets the reference shift when the formula is filled down.
        f = f.Replace("addr", all.Address(False, False))
        '结果写入目标单元格
        Backup.Backup_Rng(target)
        target.Formula = f
        target.NumberFormat = decimalFormat
        Backup.Backup_DoOK("四舍六入五成双")
        CommHelper.MSGTT("已录入公式，请下拉应用到其他单元格。", MsgBoxStyle.OkOnly, "办公助手")
    End Sub
End Class
