' Copies one chosen range to the same address on sheets of other workbooks picked in a selector
' control. On load, the range box is filled from the current Excel selection. The first button
' checks the range, the workbook list and, unless all sheets are wanted, the sheet list. It then
' walks each workbook's sheets, skips the source sheet, and calls copy_to_sheet, counting the
' copies that succeed. Screen updating is off during the loop, and workbooks flagged through
' IsOpen are saved and closed afterwards.
Imports Microsoft.Office.Interop
Imports VelnoMex.Constant
Namespace VelnoMex
Public Class SynOtherWs_Form


    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Errors do not stop the loop; they surface through Err in the open-failure message and in
        ' copy_to_sheet's result.
        On Error Resume Next
        Dim rng As Excel.Range = Me.Textbox_rng1.GetRange()
        If rng Is Nothing Then
            MsgBox("选择范围不正确", vbOKOnly, "提示")
            Exit Sub
        End If
        ' The full path plus the sheet name identify the source, so a same-named sheet in another
        ' workbook is still a target.
        Dim wbname As String = rng.Worksheet.Parent.FullName
        Dim wsname As String = rng.Worksheet.Name

        Dim wblist As List(Of String) = Me.MulSheet1.GetWbList
        If wblist.Count <= 0 Then
            MsgBox("没有选择需要同步的工作簿", vbOKOnly, "提示")
            Exit Sub
        End If
        Dim wslist As List(Of String) = Me.MulSheet1.GetWsList
        Dim IsAllSheet As Boolean = False

        ' With AllWb, every sheet in each workbook is a target and the sheet list is ignored, so
        ' an empty list is accepted.
        If Me.MulSheet1.GetWsSelectType = WbSelectType.AllWb Then
            IsAllSheet = True
        Else
            IsAllSheet = False
        End If
        If IsAllSheet Then
        Else
            If wslist.Count <= 0 Then
                MsgBox("没有选择需要同步的工作表", vbOKOnly, "提示")
                Exit Sub
            End If
        End If

        Dim wbsehCount As Integer = 0
        Dim IsOpen As Boolean = False

        GLB.xlApp.ScreenUpdating = False

        For Each wbn As String In wblist
            ' IsOpen is read after the sheet loop to decide whether this workbook gets saved and
            ' closed.
            Dim wb As Excel.Workbook = Me.MulSheet1.GetTargetWb(wbn, IsOpen)
            If wb Is Nothing Then
                MsgBox("无法打开 " & wbn & vbLf & Err.Description, MsgBoxStyle.OkOnly, "提示")
            Else

                For Each ws As Excel.Worksheet In wb.Worksheets
                    If ws.Name = wsname And wb.FullName = wbname Then
                        Continue For
                    End If

                    If IsAllSheet Then
                        If Me.copy_to_sheet(rng, ws) Then wbsehCount += 1

                    Else
                        If wslist.Contains(ws.Name) Then
                            If Me.copy_to_sheet(rng, ws) Then wbsehCount += 1
                        Else

                        End If
                    End If
                Next
                ' Workbooks without IsOpen set are neither saved nor closed here.
                If IsOpen Then
                    wb.Save()
                    wb.Close(True)
                    wb = Nothing
                End If
            End If
        Next

        GLB.xlApp.ScreenUpdating = True

        MsgBox("操作完成  共同步 " & wbsehCount & " 个工作表", MsgBoxStyle.OkOnly, "提示")

    End Sub
    Private Function copy_to_sheet(ByVal rng As Excel.Range, ByVal ws As Excel.Worksheet) As Boolean
        On Error Resume Next
        ' The target keeps the source's address, so B2:D5 on the source lands on B2:D5 of ws.
        Dim t_rng As Excel.Range = ws.Range(rng.Address)
        ' All, values, formats, all with column widths, styles (formats), column widths.
        If Me.RadioButton3.Checked Then
            rng.Copy(t_rng)

        ElseIf Me.RadioButton4.Checked Then
            rng.Copy() : t_rng.PasteSpecial(Excel.XlPasteType.xlPasteValues)
        ElseIf Me.RadioButton5.Checked Then
            rng.Copy() : t_rng.PasteSpecial(Excel.XlPasteType.xlPasteFormats)
        ElseIf Me.RadioButton6.Checked Then
            ' The direct copy brings over contents and formats, and the clipboard paste then
            ' applies the column widths on top.
            rng.Copy(t_rng) : rng.Copy() : t_rng.PasteSpecial(Excel.XlPasteType.xlPasteColumnWidths)
        ElseIf Me.RadioButton1.Checked Then
            rng.Copy() : t_rng.PasteSpecial(Excel.XlPasteType.xlPasteFormats)
        ElseIf Me.RadioButton2.Checked Then
            rng.Copy() : t_rng.PasteSpecial(Excel.XlPasteType.xlPasteColumnWidths)
        End If
        ' A copy the target refuses (a protected sheet, for example) does not count as synchronized.
        copy_to_sheet = (Err.Number = 0)
        ' Clearing the cut-copy mode keeps the copy marquee from lingering between sheets.
        GLB.xlApp.CutCopyMode = 0
    End Function

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub SynOtherWs_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next
        ' Any error raised while seeding the range box from the selection is ignored.
        Me.Textbox_rng1.Init(GLB.xlApp.Selection)
    End Sub
End Class
End Namespace
