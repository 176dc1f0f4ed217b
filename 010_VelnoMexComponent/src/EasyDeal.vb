Imports Microsoft.Office.Interop.Excel
Imports VelnoMex.Utils
Imports VelnoMex.Utils.CommHelper

''' <summary>
''' Quick formula edits on the selection: add/remove IFERROR and ROUND around formulas, turn
''' formulas into their values. 005's logic tools and 009's rounding buttons call these.
''' </summary>
Public Module EasyDeal

    ' 添加IFERROR函数
    Public Sub btn_iferror_add()
        On Error Resume Next
        Dim rng1 As Range = RangeHelper.GetSelectionValid
        If rng1 Is Nothing Then
            MSGTT("请选择有效区域", MsgBoxStyle.Information, "表格助手")
            Exit Sub
        End If
        Dim arrayf As New UnUseExcelDatar
        arrayf.ReadRangeFormula(rng1)
        Dim v As String
        For c = 1 To arrayf.rows
            For r = 1 To arrayf.cols
                v = arrayf.data(c, r)
                ' Only formulas are wrapped: "=A1/B1" becomes "=IFERROR(A1/B1,"")".
                If UnUseExcelDatar.isFormula(v) AndAlso Not v.ToLower.StartsWith("=iferror(") Then
                    arrayf.data(c, r) = "=IFERROR(" & v.Substring(1) & ","""")"
                End If
            Next
        Next
        Backup.Backup_RngValue(rng1)
        arrayf.WriteRangeFormula(rng1)
        Backup.Backup_DoOK("添加IFERROR函数")
    End Sub

    Public Sub btn_iferror_del()
        On Error Resume Next
        Dim rng1 As Range = RangeHelper.GetSelectionValid
        If rng1 Is Nothing Then
            MSGTT("请选择有效区域", MsgBoxStyle.Information, "表格助手")
            Exit Sub
        End If
        Dim arrayf As New UnUseExcelDatar
        arrayf.ReadRangeFormula(rng1)
        Dim v As String
        For c = 1 To arrayf.rows
            For r = 1 To arrayf.cols
                v = arrayf.data(c, r)
                ' "=IFERROR(body,alt)" becomes "=body": the text up to the last top-level comma.
                If UnUseExcelDatar.isFormula(v) AndAlso v.ToLower.StartsWith("=iferror(") AndAlso v.EndsWith(")") Then
                    Dim depth As Integer = 0, iPos As Integer = -1
                    For k = 9 To v.Length - 2
                        Select Case v(k)
                            Case "("c : depth += 1
                            Case ")"c : depth -= 1
                            Case ","c : If depth = 0 Then iPos = k
                        End Select
                    Next
                    If iPos > 9 Then arrayf.data(c, r) = "=" & v.Substring(9, iPos - 9)
                End If
            Next
        Next
        Backup.Backup_RngValue(rng1)
        arrayf.WriteRangeFormula(rng1)
        Backup.Backup_DoOK("删除IFERROR函数")
    End Sub

    ' 删除公式，保留值
    Public Sub btn_FormulaDel()
        On Error Resume Next
        Dim rng1 As Range = RangeHelper.GetSelectionValid
        If rng1 Is Nothing Then
            MSGTT("请选择有效区域", MsgBoxStyle.Information, "表格助手")
            Exit Sub
        End If
        Dim arrayn As New UnUseExcelDatar
        arrayn.ReadRange(rng1)
        Backup.Backup_RngValue(rng1)
        arrayn.WriteRange(rng1)
        Backup.Backup_DoOK("删除公式")
    End Sub

    ' 添加Round函数
    Public Sub btn_round_add()
        On Error Resume Next
        Dim rng1 As Range = RangeHelper.GetSelectionValid
        If rng1 Is Nothing Then
            MSGTT("请选择有效区域", MsgBoxStyle.Information, "表格助手")
            Exit Sub
        End If


        Dim fcnt = GLB.xlApp.InputBox("要保留小数位数", "添加Round函数，四舍五入", 2, Type:=1) '2位数字类
        If fcnt Is Nothing OrElse TypeOf fcnt Is Boolean Then Exit Sub
        Dim DecimalDigit As Integer = Math.Abs(Convert.ToInt32(fcnt))

        Dim arrayf As New UnUseExcelDatar
        Dim arrayn As New UnUseExcelDatar

        arrayf.ReadRangeFormula(rng1)
        arrayn.ReadRange(rng1)

        Dim v As String
        Dim v1 As Object
        For c = 1 To arrayf.rows
            For r = 1 To arrayf.cols
                v1 = arrayn.data(c, r)
                v = arrayf.data(c, r)
                If v1 Is Nothing Then Continue For
                ' Only cells whose value is numeric are wrapped. Text and empty cells keep their
                ' formula text.
                If IsNumeric(v1) And v1.ToString.Trim <> "" Then
                    If UnUseExcelDatar.isFormula(v) Then
                        ' A formula keeps its body inside ROUND. Example: "=A1*2" with 2 digits
                        ' becomes "=round(A1*2,2)".
                        arrayf.data(c, r) = "=round(" & v.Substring(1) & "," & DecimalDigit & ")"
                    Else
                        ' A constant is wrapped as it stands. Example: 3.14159 becomes
                        ' "=round(3.14159,2)".
                        arrayf.data(c, r) = "=round(" & v1 & "," & DecimalDigit & ")"
                    End If
                Else
                    Continue For
                End If
            Next
        Next

        Backup.Backup_RngValue(rng1)
        arrayf.WriteRangeFormula(rng1)
        Backup.Backup_DoOK("添加Round函数，四舍五入")

        If Err().Number <> 0 Then
            GLB.xlApp.StatusBar = "发生错误：" & Err().Number & "," & Err().Description
        End If

    End Sub


    Public Sub btn_round_del()
        On Error Resume Next


        Dim rng1 As Range = RangeHelper.GetSelectionValid
        If rng1 Is Nothing Then
            MSGTT("请选择有效区域", MsgBoxStyle.Information, "表格助手")
            Exit Sub
        End If

        Dim arrayf As New UnUseExcelDatar
        arrayf.ReadRangeFormula(rng1)
        Dim v As Object
        Dim fs As String

        Dim c As Long, r As Long
        ' The loop names are swapped, but the indexes still run (row, column), matching how the
        ' data is stored.
        For c = 1 To arrayf.rows
            For r = 1 To arrayf.cols
                v = arrayf.data(c, r)
                fs = arrayf.data(c, r)
                If UnUseExcelDatar.isFormula(fs) Then
                    Dim vnew As String
                    vnew = fs
                    ' Only a formula that both starts with "=round(" (any case) and ends with ")"
                    ' is unwrapped. The text between the opening bracket and the last comma is
                    ' kept. Example: "=round(A1+B1,2)" becomes "=A1+B1".
                    If vnew.Substring(0, 7).ToLower = "=round(" And vnew.Last() = ")" Then
                        '如果是包含round函数
                        Dim iPos = vnew.LastIndexOf(",")
                        If iPos >= 0 Then
                            vnew = vnew.Substring(7, iPos - 7)
                            If vnew.Length > 0 Then
                                ' A bare number is written back as a constant, not as a formula.
                                ' Example: "=round(12.345,2)" becomes "12.345".
                                If IsNumeric(vnew) = False Then
                                    vnew = "=" & vnew
                                End If
                            End If
                            arrayf.data(c, r) = vnew
                        End If


                    End If
                End If
            Next
        Next

        Backup.Backup_RngValue(rng1)
        arrayf.WriteRangeFormula(rng1)
        Backup.Backup_DoOK("删除Round函数")
    End Sub
End Module
