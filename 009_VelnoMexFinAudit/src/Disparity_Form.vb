' Scans a user-chosen range for numeric cells with more decimal places than a given count, and
' lists them on a "尾差报告" sheet in the active workbook. On load, the range box takes the current
' Excel selection. The Button1 handler finds or creates the report sheet and asks before clearing
' old data. WriteTitle writes the headers, then each hit is written from row 5 as a hyperlink and
' its value. Source cells are optionally coloured.
Imports VelnoMex.Component
Imports VelnoMex.Constant
Imports VelnoMex.Utils
Imports System.Windows.Forms
Imports Microsoft.Office.Interop

Public Class Disparity_Form

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub Disparity_Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next
        Textbox_rng1.Init(GLB.xlApp.Selection)
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        On Error Resume Next
        Dim Rng As Excel.Range = Textbox_rng1.GetRange
        ' Trimming to UsedRange keeps a whole-column selection from walking empty cells; no
        ' overlap yields Nothing.
        Rng = GLB.xlApp.Intersect(Rng, Rng.Worksheet.UsedRange)
        If Rng Is Nothing Then
            CommHelper.MSGTT("请选择有效区域", MsgBoxStyle.OkOnly, "数据工具")
            Exit Sub
        End If

        Dim Ws As Excel.Worksheet = Rng.Worksheet
        Dim Wb As Excel.Workbook = Ws.Parent

        ' The report sheet may be in a different workbook, so the link carries the full path. The
        ' sheet name is quoted so names with spaces resolve.
        Dim linkPrefix As String = Wb.FullName & "#" & "'" & Ws.Name & "'"
        Dim ischeck As Boolean = CheckBox1.Checked
        Dim num As Integer = TextBox_Num1.GetNum

        Dim diff_ws As Excel.Worksheet = Nothing
        Dim wb1 As Excel.Workbook

        For Each iws As Excel.Worksheet In GLB.xlApp.ActiveWorkbook.Worksheets
            If iws.Name = "尾差报告" Then
                diff_ws = iws
                Exit For
            End If
        Next

        If diff_ws Is Nothing Then
            wb1 = GLB.xlApp.ActiveWorkbook
            diff_ws = wb1.Worksheets.Add(after:=wb1.Worksheets(wb1.Worksheets.Count))
            diff_ws.Name = "尾差报告"
            wb1 = Nothing
        End If
        diff_ws.Activate()

        ' A blank sheet's UsedRange is the single cell A1, so two or more cells counts as existing
        ' data.
        If diff_ws.UsedRange.Cells.Count >= 2 Then
            Dim vbrtn As Integer = MsgBox("尾差报告表中发现用户数据，是否继续？ 继续将删除此表数据",
                                          MsgBoxStyle.YesNo, "是否继续")
            If vbrtn = vbNo Then
                Exit Sub
            Else
                diff_ws.UsedRange.Clear()
            End If
        End If

        WriteTitle(diff_ws, Ws.Name)

        Dim p As Long = 0
        ' Results start under the row-4 headers, and p moves one row down per hit.
        Dim lg_rng As Excel.Range = diff_ws.Range("A5")

        For Each cll As Excel.Range In Rng
            ' Empty cells give Nothing and are skipped.
            Dim cellText As String = cll.Value
            If cellText Is Nothing Then
                Continue For
            Else
                If IsNumeric(cellText) Then
                    Dim num_d As Double = Convert.ToDouble(cellText)

                    ' Math.Round accepts at most 15 digits, hence the guard. With num = 2, 3.14159
                    ' rounds to 3.14, differs and is listed, while 3.1 is unchanged and skipped.
                    If num <= 15 AndAlso Not num_d = Math.Round(num_d, num) Then
                        Dim addrs As String = cll.Address.ToString.Replace("$", "")
                        lg_rng.Offset(p, 0).Formula = "=HYPERLINK(""" & linkPrefix & "!" & addrs & """,""" & addrs & """)"
                        lg_rng.Offset(p, 1).Value = cellText
                        p = p + 1

                        If ischeck Then
                            Ws.Range(addrs).Interior.Color = HighLightArea.hlColor

                        End If
                    End If
                End If
            End If

        Next

        CommHelper.MSGTT("完成", MsgBoxStyle.OkOnly, "数据工具")

    End Sub


    Sub WriteTitle(ByVal ws As Excel.Worksheet, ByVal name1 As String)
        On Error Resume Next

        With ws.Range("A1")
            .value = "尾差报告"
            .font.size = 16
            .font.bold = True
        End With

        ' Widens columns A and B to fit the link and value columns.
        ws.Range("A1:B1").EntireColumn.ColumnWidth = 28
        ws.Range("A2").Value = "工作表：" & name1
        ws.Range("A4").Value = "单元格"
        ws.Range("B4").Value = "值"
        ws.Range("A4:B4").Interior.ColorIndex = 37


    End Sub


End Class
