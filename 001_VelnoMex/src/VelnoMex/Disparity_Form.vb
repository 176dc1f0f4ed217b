' Finds numeric cells in a chosen range whose values have more decimal places than a user-set
' limit, and lists them on a results sheet. When the form loads, the range box is filled with the
' current Excel selection. The run button first trims the range to the used area. It then finds
' the results sheet or appends it to the active workbook, clears it after confirmation and writes
' its headings with WriteTitle. Each offending cell then gets a row with a hyperlink back to it
' and its value, and the source cells can optionally be highlighted.
Imports Microsoft.Office.Interop.Excel
Imports Worksheet = Microsoft.Office.Interop.Excel.Worksheet
Imports AddInGlobals
Imports Dialogs
Imports Resources2
Imports ColorPalette

Namespace VelnoMex
Public Class Disparity_Form

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub Disparity_Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        On Error Resume Next

        ' Fills the range picker with whatever the user had selected when the form opened.
        Textbox_rng1.Init(AddInState._excelApp.Selection)


    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        On Error Resume Next

        Dim targetrng As Microsoft.Office.Interop.Excel.Range

        targetrng = Textbox_rng1.GetRange

        ' Intersecting with UsedRange keeps whole-column selections from walking through every
        ' empty row; when there is no overlap the result is Nothing, which the next check handles.
        targetrng = AddInState._excelApp.Intersect(targetrng, targetrng.Worksheet.UsedRange)

        If targetrng Is Nothing Then
            MessageDialogs.ShowMessage(ImageResources.GetMessageText(), MsgBoxStyle.OkOnly, AppName)
            Exit Sub
        End If


        Dim r As Long
        Dim cell As Microsoft.Office.Interop.Excel.Range
        Dim cellText As String
        Dim cellNumber As Double


        Dim Ws As Microsoft.Office.Interop.Excel.Worksheet, wb As Microsoft.Office.Interop.Excel.Workbook

        With targetrng.Worksheet

            wb = .Parent

            ' Builds the link prefix that points at the source sheet through the workbook's full
            ' path, with apostrophes doubled as quoted sheet names require.
            Dim wsname As String = "[" & wb.FullName & "]'" & .Name.Replace("'", "''") & "'!"

            Dim markSource As Boolean = CheckBox1.Checked
            Dim decimals As Integer = TextBox_Num1.GetNum


            '----
            Ws = Nothing
            ' The results sheet is looked up by name in the active workbook and is added after the
            ' last sheet when it is absent.
            For Each w As Microsoft.Office.Interop.Excel.Worksheet In AddInState._excelApp.ActiveWorkbook.Worksheets
                If w.Name = "WUCZSDDLB" Then
                    Ws = w
                    Exit For
                End If

            Next

            If Ws Is Nothing Then
                With AddInState._excelApp.ActiveWorkbook
                    Ws = .Worksheets.Add(, .Worksheets.Item(.Worksheets.Count))
                    Ws.Name = "WUCZSDDLB"
                End With
            End If

            CType(Ws, Microsoft.Office.Interop.Excel._Worksheet).Activate()


            ' An empty sheet reports a one-cell UsedRange, so two or more cells means earlier
            ' results exist; answering No leaves them untouched.
            If Ws.UsedRange.Cells.Count >= 2 Then
                If MsgBox("已经存在数据，是否覆盖当前工作表(WUCZSDDLB)的数据?", MsgBoxStyle.YesNo, "提示") = MsgBoxResult.No Then Exit Sub

                Ws.UsedRange.Clear()

            End If

            WriteTitle(Ws, .Name)


            r = 0
            Dim targetcell As Microsoft.Office.Interop.Excel.Range

            targetcell = Ws.Range("A2")

            For Each cell In targetrng
                cellText = cell.Value
                If cellText Is Nothing Then Continue For
                If Not IsNumeric(cellText) Then Continue For
                cellNumber = Convert.ToDouble(cellText)
                ' A cell is listed when rounding to decimals places changes it; with decimals = 2, 3.14159
                ' becomes 3.14 and is listed, while 3.1 is not.
                If cellNumber <> Math.Round(cellNumber, Math.Min(decimals, 15)) Then
                    ' Removing the dollar signs gives a relative address such as B7, which serves
                    ' as the link target, the link text and the key to the source cell for
                    ' highlighting.
                    Dim sAddress As String = cell.Address.ToString.Replace("$", "")
                    targetcell.Offset(r, 0).Formula = "=HYPERLINK(""" & wsname & "" & sAddress & """,""" & sAddress & """)"
                    targetcell.Offset(r, 1).Value = cellText
                    ' r counts the listed cells and so picks the next output row below A2.
                    r += 1

                    If markSource Then
                        ' .Range resolves on the source sheet here because of the enclosing With
                        ' block.
                        .Range(sAddress).Interior.Color = ComponentInitializer.HighlightColor
                    End If


                End If
            Next

        End With

        MessageDialogs.ShowMessage("完成！", MsgBoxStyle.OkOnly, AppName)

    End Sub

    Public Sub WriteTitle(ws As Worksheet, name1 As String)
        On Error Resume Next
        ' Puts the title in A1, the source sheet name in C1 and column labels in row 2, and widens
        ' column A so the addresses fit.
        With ws.Range("A1")

            .Value = "WUCZSDDLB"
            .Font.Size = 16
            .Font.Bold = True
        End With

        ws.Range("A:A").EntireColumn.ColumnWidth = 28
        With ws
            .Range("C1").Value = "源表:" & name1

            .Range("A2").Value = "地址"
            .Range("B2").Value = "值"

            .Range("C2").Interior.ColorIndex = AddInState.HeaderColorIndex
        End With


    End Sub
End Class
End Namespace
