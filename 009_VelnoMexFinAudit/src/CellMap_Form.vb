' Captures the active cell and workbook when the form loads, then shows, for every worksheet in
' that workbook, the displayed text and any formula at the same address. Button1 asks the user to
' pick a cell in Excel and writes the same table there: a heading line, a coloured title row, then
' one row per sheet. Both paths depend on m_Range and m_wb being set at load.
Imports Microsoft.Office.Interop
Imports VelnoMex.Constant

Public Class CellMap_Form

    ''' <summary>
    ''' Set once at load; later lookups apply m_Range.Address to each sheet of m_wb, so the same
    ''' position is compared across sheets.
    ''' </summary>
    Private m_Range As Excel.Range = Nothing
    Private m_wb As Excel.Workbook = Nothing
    Private Sub CellMap_Form_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Errors are skipped, so a failed lookup leaves the label or list incomplete instead of
        ' stopping the load.
        On Error Resume Next
        m_Range = GLB.xlApp.ActiveCell
        m_wb = GLB.xlApp.ActiveWorkbook
        Label1.Text = "单元格地址:" & m_Range.Address
        Call Me.InitLv()
    End Sub

    Public Sub InitLv()
        On Error Resume Next
        Dim ListItem As ListViewItem
        Dim c As Excel.Range
        Dim strCellValue As String
        Dim strCellFormula As String


        ListView1.View = View.Details
        ListView1.Columns.Clear()
        ListView1.Columns.Add(("表名"), 100)
        ListView1.Columns.Add(("单元格数值"), 160)
        ListView1.Columns.Add(("单元格公式"), 160)

        ' One row per sheet; an address such as $B$3 reads B3 on each sheet in turn.
        For Each sht As Excel.Worksheet In m_wb.Worksheets
            c = sht.Range(m_Range.Address, Type.Missing)
            ListItem = ListView1.Items.Add(sht.Name)
            ' Text is the formatted value as displayed, not the raw Value.
            strCellValue = CStr(c.Text)
            If strCellValue Is Nothing Then strCellValue = ""
            If c.HasFormula Then
                strCellFormula = CStr(c.Formula)
                If strCellFormula Is Nothing Then strCellFormula = ""
            Else
                strCellFormula = ""
            End If
            ListItem.SubItems.Add(strCellValue)
            ListItem.SubItems.Add(strCellFormula)
            ListItem = Nothing

        Next
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        On Error Resume Next
        Me.FindForm.WindowState = FormWindowState.Minimized
        GLB.xlApp.Visible = True
        ' Type 8 asks Excel for a range; on cancel the assignment fails under Resume Next and
        ' SRange stays Nothing.
        Dim SRange As Excel.Range = GLB.xlApp.InputBox("选择单元格(只需一个)", "在Excel中选取单元格", Type:=8)
        Me.FindForm.WindowState = FormWindowState.Normal
        If SRange Is Nothing Then
            Exit Sub
        Else
            ' From here a failed write jumps to the message instead of being skipped.
            On Error GoTo WriteError
            ' Only the top-left cell of the selection is used as the anchor.
            SRange = SRange.Cells(1, 1)
            Dim c As Excel.Range

            c = SRange.Offset(0, 0)
            c.Value = "Cell Address: " & m_Range.Address(Type.Missing, Type.Missing)
            c = SRange.Offset(1, 0)
            c.Value = "Sheet Name"
            c = SRange.Offset(1, 1)
            c.Value = "Range Value"
            c = SRange.Offset(1, 2)
            c.Value = "Range Formula"

            ' Colours both the heading line and the column-title row, three columns wide.
            With SRange.Worksheet.Range(SRange, SRange.Offset(1, 2))
                .Interior.ColorIndex = MainFun.m_TitleColorIndex
            End With

            ' Data rows start two below the anchor, after the heading and title rows.
            Dim sCount As Integer = 2
            Dim crng As Excel.Range
            For Each sht As Excel.Worksheet In m_wb.Worksheets
                crng = sht.Range(m_Range.Address(Type.Missing, Type.Missing), Type.Missing)
                c = SRange.Offset(sCount, 0)
                c.Value = sht.Name
                c = SRange.Offset(sCount, 1)
                c.Value = crng.Text

                If crng.HasFormula Then
                    c = SRange.Offset(sCount, 2)
                    ' The leading apostrophe stores the formula as text, so it is shown rather
                    ' than evaluated.
                    c.Value = "'" & crng.Formula
                End If
                sCount += 1
            Next
        End If
        Exit Sub

WriteError:
        MsgBox("写入单元格失败:" & Err.Description, MsgBoxStyle.Exclamation)
    End Sub
End Class
