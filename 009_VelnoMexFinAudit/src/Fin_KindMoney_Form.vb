' Breaks each numeric amount in a single-column Excel selection into counts of the checked
' denominations, then writes the counts with a header row at a chosen cell. On load, the form
' fills its range box from the current selection. The OK button validates the inputs, splits each
' amount greedily from the largest checked denomination down, backs up the workbook, writes the
' results and records the step.
Imports VelnoMex.Utils
Imports Microsoft.Office.Interop.Excel
Imports System.Math
Imports VelnoMex.Constant
Imports VelnoMex.Component
Public Class Fin_KindMoney_Form
    Private Sub Fin_KindMoney_Form_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Textbox_rng1.Init(GLB.xlApp.Selection)
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' From here on, a failing statement is skipped rather than raised, so the explicit checks
        ' below are what stop bad input.
        On Error Resume Next
        Dim rng As Range = Textbox_rng1.GetRange()
        ' Trimming to the used range stops whole-column selections from walking empty rows; a
        ' selection outside it gives Nothing.
        rng = rng.Application.Intersect(rng, rng.Worksheet.UsedRange)

        If rng Is Nothing Then
            CommHelper.MSGTT("请选择有效区域", MsgBoxStyle.Information, "表格助手")
            Exit Sub
        End If

        If rng.Columns.Count > 1 Then
            CommHelper.MSGTT("选区只能为单列！请重新选择。", MsgBoxStyle.OkOnly, "表格助手")
            Exit Sub
        End If


        If CheckBox1.Checked = False And CheckBox2.Checked = False And CheckBox3.Checked = False And
            CheckBox4.Checked = False And CheckBox5.Checked = False And CheckBox6.Checked = False And CheckBox7.Checked = False Then
            CommHelper.MSGTT("请至少选中一种面额！", MsgBoxStyle.Information, "表格助手")
            Exit Sub
        End If

        Dim rngStartPos As Range = RangeHelper.InputBoxRange(Me, "请选择存放起始位置", "存放结果", "", 8)
        If rngStartPos Is Nothing Then
            Exit Sub
        End If
        rngStartPos = rngStartPos.Cells(1, 1)

        ' Row 1 holds headers and input row i maps to row i+1, with row 0 and column 0 unused.
        ' Unchecked denominations leave their column empty.
        Dim results(rng.Rows.Count + 1, 7) As Object '多一列
        results(1, 1) = "一百元"
        results(1, 2) = "五十元"
        results(1, 3) = "十元"
        results(1, 4) = "五元"
        results(1, 5) = "一元"
        results(1, 6) = "五角"
        results(1, 7) = "一角"

        Dim i As Integer
        Dim strPass As String
        Dim dblPass As Double
        Dim intshare As Integer   '商
        Dim intRemain As Integer   '余
        ' Ends up holding the column of the smallest checked denomination, which takes any
        ' rounding up.
        Dim iFlag As Integer

        For i = 1 To rng.Rows.Count
            strPass = rng.Cells(i, 1).value
            ' Blank or non-numeric cells leave their result row empty, so output rows stay aligned
            ' with input rows.
            If IsNothing(strPass) Then Continue For
            If Not IsNumeric(strPass) Then
                Continue For
            End If
            dblPass = Convert.ToDouble(strPass)
            iFlag = 0
            If Me.CheckBox1.Checked = True Then
                intshare = Int(dblPass / 100)
                results(i + 1, 1) = intshare
                dblPass = dblPass - intshare * 100
                iFlag = 1
            End If
            If Me.CheckBox2.Checked = True Then
                intshare = Int(dblPass / 50)
                results(i + 1, 2) = intshare
                dblPass = dblPass - intshare * 50
                iFlag = 2
            End If
            If Me.CheckBox3.Checked = True Then
                intshare = Int(dblPass / 10)
                results(i + 1, 3) = intshare
                dblPass = dblPass - intshare * 10
                iFlag = 3
            End If
            If Me.CheckBox4.Checked = True Then
                intshare = Int(dblPass / 5)
                results(i + 1, 4) = intshare
                dblPass = dblPass - intshare * 5
                iFlag = 4
            End If
            If Me.CheckBox5.Checked = True Then
                intshare = Int(dblPass / 1)
                results(i + 1, 5) = intshare
                dblPass = dblPass - intshare * 1
                iFlag = 5
            End If
            If Me.CheckBox6.Checked = True Then
                intshare = Int(dblPass / 0.5)
                results(i + 1, 6) = intshare
                dblPass = dblPass - intshare * 0.5
                iFlag = 6
            End If
            If Me.CheckBox7.Checked = True Then
                intshare = Int(dblPass / 0.1)
                results(i + 1, 7) = intshare
                dblPass = dblPass - intshare * 0.1
                iFlag = 7
            End If
            ' A leftover of a tenth or more (allowing for floating-point error) adds one to the
            ' smallest checked denomination. For 12.3 with ten and one checked, the split is 1 ten
            ' and 2 ones with 0.3 left, so the ones count becomes 3.
            If dblPass >= 0.1 - 0.000001 Then

                If iFlag > 0 Then
                    results(i + 1, iFlag) = Convert.ToInt32(results(i + 1, iFlag)) + 1
                End If
            End If
        Next

        Dim outRes(rng.Rows.Count, 6) As Object

        ' Shifts rows 1 to count+1 and columns 1 to 7 into a zero-based block, so the header lands
        ' on the first output row.
        For r As Integer = 0 To rng.Rows.Count
            For c As Integer = 0 To 7 - 1
                outRes(r, c) = results(r + 1, c + 1)
            Next
        Next

        ' The backup is taken before the write overwrites cells at the destination.
        Backup.Backup_File(rngStartPos.Worksheet.Parent)

        rngStartPos.Resize(UBound(outRes, 1) + 1, UBound(outRes, 2) + 1).Value = outRes

        Backup.Backup_DoOK("取金额中的每一位数字")


        CommHelper.MSGTT("完成", MsgBoxStyle.OkOnly, "表格助手")
    End Sub


End Class
