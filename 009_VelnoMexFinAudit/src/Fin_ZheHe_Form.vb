' Converts numeric cells from units to thousands or ten-thousands, either by changing only the
' display format or by rewriting the stored values, with an optional unit suffix. Button1_Click
' picks the target (the selection, the active sheet or every sheet), backs it up, then calls
' DoArea_Fmt or DoArea_Edit, which read the range into an array and touch only cells whose values
' are numeric. Backup_Rng or Backup_File must run before the change and Backup_DoOK after it,
' including on error, so the run can be undone.
Imports VelnoMex.Constant
Imports VelnoMex.Component

Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel


Public Class Fin_ZheHe_Form
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub Fin_ZheHe_Form_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.TextBox_Num1.Value = "2"
        Me.TextBox_Num2.Value = "2"

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Any error stops the run and is reported to the user; cells already changed can still be
        ' undone.
        On Error GoTo ErrHandler
        Dim isEdit As Boolean = Me.ckValue.Checked
        Dim unit As String = ""
        If Me.CheckBoxUnit.Checked Then
            unit = Me.TextBoxUnit.Text
        End If
        Dim isWan As Boolean = Me.rdWan.Checked
        ' The digit count is read even in format-only mode, where DoArea_Fmt ignores it.
        Dim digCount As Integer = Me.TextBox_Num1.GetNum
        If Me.RadioButton4.Checked Then
            Dim rng As Excel.Range
            rng = GLB.xlApp.Selection
            ' Intersecting with UsedRange keeps whole-column selections from scanning empty rows;
            ' Intersect returns Nothing when the selection lies wholly outside the used area.
            rng = rng.Application.Intersect(rng, rng.Worksheet.UsedRange)
            If rng Is Nothing Then
                Utils.CommHelper.MSGTT("请选择有效区域", MsgBoxStyle.Information, "数据助手")
                Exit Sub
            End If

            Component.Backup.Backup_Rng(rng)
            If Not isEdit Then
                DoArea_Fmt(rng, isWan, unit)
            Else
                DoArea_Edit(rng, isWan, unit, digCount)
            End If
            Component.Backup.Backup_DoOK("金额折合")
        ElseIf Me.RadioButton5.Checked Then
            Dim rng As Excel.Range
            rng = GLB.xlApp.ActiveSheet.UsedRange
            If rng Is Nothing Then
                Utils.CommHelper.MSGTT("无效工作表！", MsgBoxStyle.Information, "数据助手")
                Exit Sub
            End If
            Component.Backup.Backup_Rng(rng)
            If Not isEdit Then
                DoArea_Fmt(rng, isWan, unit)
            Else
                DoArea_Edit(rng, isWan, unit, digCount)
            End If
            Component.Backup.Backup_DoOK("金额折合")
        ElseIf Me.RadioButton6.Checked Then
            If GLB.xlApp.ActiveWorkbook Is Nothing Then
                Utils.CommHelper.MSGTT("无效工作簿！", MsgBoxStyle.Information, "数据助手")
                Exit Sub
            End If
            ' The whole-workbook run backs up the file rather than a range, because it spans
            ' several sheets.
            Component.Backup.Backup_File(Nothing)
            For Each ws As Excel.Worksheet In GLB.xlApp.ActiveWorkbook.Worksheets
                Dim rng As Excel.Range = ws.UsedRange
                If rng Is Nothing Then
                    Continue For
                End If
                If Not isEdit Then
                    DoArea_Fmt(rng, isWan, unit)
                Else
                    DoArea_Edit(rng, isWan, unit, digCount)
                End If
            Next
            Component.Backup.Backup_DoOK("金额折合")


        End If
        Exit Sub
ErrHandler:
        Utils.CommHelper.MSGTT(Err.Description, MsgBoxStyle.Critical, "数据助手")
        Component.Backup.Backup_DoOK("金额折合")
    End Sub


    ''' <summary>
    ''' Only the number format changes, so the stored values and any formulas that use them stay the
    ''' same.
    ''' </summary>
    Sub DoArea_Fmt(ByVal all As Excel.Range, isWan As Boolean, unit As String)
        If all Is Nothing Then Exit Sub
        Dim R As Long
        Dim C As Long
        ' In an Excel format a trailing comma scales the display by 1000, so 123456 shows as
        ' 123.46 while the cell still holds 123456.
        Dim ss As String = "0.00,"
        Dim sw As String = "0!.0,""0"""
        Dim sfmt As String = ""
        If isWan Then
            sfmt = sw & unit
        Else
            sfmt = ss & unit
        End If

        Dim arr(,) As Object = Nothing
        Component.UnUseExcelHelper.ReadRange(all, arr)
        ' The loops start at 1, and Cells(R, C) is relative to the range's top-left cell, so array
        ' and cell positions match.
        For R = 1 To UBound(arr, 1)
            For C = 1 To UBound(arr, 2)
                If arr(R, C) Is Nothing Then Continue For
                Dim v As String = arr(R, C)
                If v.Length = 0 Then Continue For
                ' Text, blanks and non-numeric strings keep their current format.
                If Not IsNumeric(v) Then Continue For
                all.Cells(R, C).NumberFormatLocal = sfmt
            Next
        Next
    End Sub

    ''' <summary>
    ''' Overwrites each numeric cell with its scaled, rounded value. For example, with isWan and
    ''' digCount 2, 123456 / 10000 = 12.3456 rounds to 12.35, and the format becomes "0.00".
    ''' </summary>
    Sub DoArea_Edit(ByVal all As Excel.Range, isWan As Boolean, unit As String, Optional digCount As Integer = 2)

        If all Is Nothing Then Exit Sub

        Dim R As Long
        Dim C As Long
        Dim arr(,) As Object = Nothing
        Component.UnUseExcelHelper.ReadRange(all, arr)
        For R = 1 To UBound(arr, 1)
            For C = 1 To UBound(arr, 2)
                If arr(R, C) Is Nothing Then Continue For
                Dim v As String = arr(R, C)
                If v.Length = 0 Then Continue For
                If Not IsNumeric(v) Then Continue For
                ' Formulas that give numbers are read as values, so they are replaced by
                ' constants.
                Dim cv As Double = Convert.ToDouble(v)
                If isWan Then
                    cv = GLB.xlApp.WorksheetFunction.Round(cv / 10000, digCount)
                Else
                    cv = GLB.xlApp.WorksheetFunction.Round(cv / 1000, digCount)
                End If
                With all.Cells(R, C)
                    ' The zeros string holds nine characters, so a digCount above 9 makes
                    ' Substring throw, and the error goes to ErrHandler.
                    If digCount = 0 Then .NumberFormatLocal = "0_" Else .NumberFormatLocal = "0." & "000000000".Substring(0, digCount)
                    If unit = "" Then
                        .value = cv
                    Else
                        ' With a unit, the cell gets text instead of a number, and later sums over
                        ' it no longer count it.
                        .value = cv.ToString() & unit
                    End If
                End With

            Next
        Next

    End Sub

    Private Sub ckValue_CheckedChanged(sender As Object, e As EventArgs) Handles ckValue.CheckedChanged
        ' Rounding digits only matter when values are edited, so unchecking resets the count to 2
        ' and disables the box.
        If Me.ckValue.Checked = False Then
            Me.TextBox_Num1.SetNum(2)
        End If
        Me.TextBox_Num1.Enabled = Me.ckValue.Checked
    End Sub
End Class
