' Turns cell contents in the active Excel workbook into internal hyperlinks that point either at
' whole sheets or at matching cells inside a sheet. Each button handler reads ranges from its
' input boxes and checks that they exist and fit together. If a check fails it shows a message and
' stops; otherwise it hands the ranges to a worker. The worker walks the target cells, keeps a
' waiting message up, and adds one hyperlink per non-empty cell to the active sheet.
' GetSheetRanges is shared by two workers and maps each cell text on a named sheet to its address,
' scanning by rows or by columns. Workers stop at the first cell they can't match, and links added
' before that cell stay in place.
Imports System.Windows.Forms
Imports VelnoMex.Component
Imports VelnoMex.Constant
Imports VelnoMex.Utils
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.VisualBasic.CompilerServices

Namespace VelnoMex
Partial Public Class AdvDirectory_Form
    Inherits Component.MyForm

    ''' <summary>
    ''' Both the source text range and the target range must be picked; if either is missing, the
    ''' same message is shown and nothing is linked.
    ''' </summary>
    Private Sub ReadTheTextTarget(sender As Object, e As EventArgs) Handles Button3.Click
        '获取文本目标区域
        Try
            Dim Rng As Excel.Range = sourceText.GetRange()
            Dim Rng2 As Excel.Range = targetText.GetRange()
            If Rng Is Nothing Then
                Utils.CommHelper.MSGTT(Nq24gwLG8nXaoprOmf.CH7Xjc1qjUGAhTTkXY.N9u41ZlrowQ(), MsgBoxStyle.Information + MsgBoxStyle.OkOnly, nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(62406))
                Exit Sub
            End If

            If Rng2 Is Nothing Then
                Utils.CommHelper.MSGTT(Nq24gwLG8nXaoprOmf.CH7Xjc1qjUGAhTTkXY.N9u41ZlrowQ(), MsgBoxStyle.Information + MsgBoxStyle.OkOnly, nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(62406))
                Exit Sub
            End If

            ' The two ranges are not compared in size here; DxXx indexes the target by the source
            ' grid's row and column numbers, so only as many target cells are visited as the
            ' source holds.
            DxXx(Rng, Rng2)

        Catch ex As Exception
            ' Errors here are only written to the log, with nothing shown to the user.
            Log.Err(ex.Message & nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(187860) & ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Links each target cell to the sheet whose name is the text at the same grid position in the
    ''' source range.
    ''' </summary>
    Private Sub DxXx(SelectRng As Excel.Range, TarRng As Excel.Range)
        Try
            Dim Worbook As Excel.Workbook = GLB.xlApp.ActiveWorkbook
            Dim WorkSheet As Excel.Worksheet = GLB.xlApp.ActiveSheet

            Dim RngData As New SingleAreaDatar
            Dim SheetLs As New List(Of String)

            ' Sheet names are collected once before the loop; List.Contains is an exact,
            ' case-sensitive match, so a text that differs from a sheet name only in case is
            ' rejected.
            For Each Sh As Excel.Worksheet In Worbook.Worksheets
                SheetLs.Add(Sh.Name)

            Next

            ' RngData's rows, cols and data(i, j) drive the loops below with 1-based indices.
            RngData.Read(SelectRng, False)

            For i As Integer = 1 To RngData.rows
                For j As Integer = 1 To RngData.cols
                    ' The waiting message is re-shown on every cell, and every exit path (error
                    ' message, normal end, exception) closes it.
                    Waiter.ShowMsg(Nq24gwLG8nXaoprOmf.CH7Xjc1qjUGAhTTkXY.Qgr4i5FjdLF(), "", False, 0L, False, False)
                    Dim MyStr As String = RngData.data(i, j)

                    Dim R As Excel.Range = Nothing
                    R = TarRng.Cells(i, j)

                    ' An empty target cell is skipped, so the source text at that position is
                    ' never checked against the sheet names.
                    If R.Value Is Nothing Then Continue For

                    ' The first source text that is not a sheet name closes the waiter, reports
                    ' that text and ends the run; links made earlier in the loop are kept.
                    If Not SheetLs.Contains(MyStr) Then
                        Waiter.CloseForm()
                        Utils.CommHelper.MSGTT(Utils.ResText.FormatArray(Nq24gwLG8nXaoprOmf.CH7Xjc1qjUGAhTTkXY.GkO6w5TtYR(), nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(443380), MyStr), MsgBoxStyle.OkOnly, nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(62406))
                        Exit Sub
                    End If

                    ' The address argument is empty, so the link stays inside the workbook; the
                    ' sub-address wraps the sheet name between two fixed pieces, and the sheet
                    ' name is also passed as the screen tip.
                    WorkSheet.Hyperlinks.Add(R, "", nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(180356) & MyStr & nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(443340), MyStr)
                Next
            Next
            Waiter.CloseForm()
            Focus()
        Catch ex As Exception
            Log.Err(ex.Message & nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(187860) & ex.StackTrace)
            Waiter.CloseForm()
        End Try


    End Sub
    ''' <summary>
    ''' Each of the three cancel buttons closes the whole form.
    ''' </summary>
    Private Sub Cancle1(sender As Object, e As EventArgs) Handles Button4.Click
        Me.Close()
    End Sub


    Private Sub ReadSheetHyperlink(sender As Object, e As EventArgs) Handles Button10.Click

        Try
            Dim Sheets As List(Of Excel.Worksheet) = TextBox_SheetsNew1.GetSheets()
            Dim Rng As Excel.Range = Textbox_rng5.GetRange()
            ' Exactly one sheet must be chosen, because XXS only ever links to the first sheet in
            ' the list.
            If Sheets.Count <> 1 Then
                Utils.CommHelper.MSGTT(Nq24gwLG8nXaoprOmf.CH7Xjc1qjUGAhTTkXY.sWy4nKQOjqq(), MsgBoxStyle.OkOnly + MsgBoxStyle.OkOnly, nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(62406))
                Exit Sub
            End If
            If Rng Is Nothing Then
                Utils.CommHelper.MSGTT(Nq24gwLG8nXaoprOmf.CH7Xjc1qjUGAhTTkXY.o1oyqONOFA(), MsgBoxStyle.OkOnly + MsgBoxStyle.OkOnly, nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(62406))
                Exit Sub
            End If

            Dim HbPrs As Boolean = False

            ' The flag reaches GetSheetRanges through CInt: False gives 0, a row-by-row scan,
            ' while True gives -1, which is non-zero and so gives a column-by-column scan.
            If RadioButton3.Checked = True Then
                HbPrs = False
            Else
                HbPrs = True

            End If

            XXS(Sheets, Rng, HbPrs)

        Catch ex As Exception
            Log.Err(ex.Message & nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(187860) & ex.StackTrace)
        End Try


    End Sub

    ''' <summary>
    ''' Links each non-empty target cell to the cell on the chosen sheet whose text equals the
    ''' target cell's value.
    ''' </summary>
    Private Sub XXS(SelectWs As List(Of Excel.Worksheet), ByVal rng As Excel.Range, HbPrs As Boolean) '替换超链接
        Try

            Dim Dic As Dictionary(Of String, String) = New Dictionary(Of String, String)

            Dim Worbook As Excel.Workbook = GLB.xlApp.ActiveWorkbook
            Dim WorkSheet As Excel.Worksheet = Worbook.ActiveSheet


            Dim rdr As New MultiAreaDatar
            rdr.Read(rng, False, False)

            For i As Integer = 1 To rdr.rows
                For j As Integer = 1 To rdr.cols

                    Waiter.ShowMsg(Nq24gwLG8nXaoprOmf.CH7Xjc1qjUGAhTTkXY.Qgr4i5FjdLF(), "", False, 0L, False, False)
                    Dim R As Excel.Range = rdr.rectRange(i, j)

                    If R.Value Is Nothing Then Continue For
                    Dim ValStr As String = SelectWs(0).Name

                    ' The lookup map is rebuilt from the same sheet for every non-empty target
                    ' cell, so the sheet's used range is scanned once per cell.
                    Dic = GetSheetRanges(CInt(HbPrs), ValStr)

                    ' If no cell on the sheet holds this value, the sheet name and the value are
                    ' reported, and the run stops with earlier links kept.
                    If Not Dic.ContainsKey(R.Value) Then
                        Waiter.CloseForm()
                        Utils.CommHelper.MSGTT(Utils.ResText.FormatArray(Nq24gwLG8nXaoprOmf.CH7Xjc1qjUGAhTTkXY.s9RukScUVl(), nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(443400), ValStr, R.Value), MsgBoxStyle.OkOnly, nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(62406))
                        Exit Sub
                    End If
                    ' The sub-address joins the sheet name and the matched cell's absolute address
                    ' (such as $B$4) with fixed pieces, so the link jumps to the first occurrence
                    ' of the text in the chosen scan order.
                    WorkSheet.Hyperlinks.Add(R, "", If(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(180356) & ValStr & nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(257904) & Dic(R.Value), ""), ValStr)

                Next

            Next

            Waiter.CloseForm()
            Focus()


        Catch ex As Exception
            Log.Err(ex.Message & nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(187860) & ex.StackTrace)
            Waiter.CloseForm()
        End Try


    End Sub

    ''' <summary>
    ''' Unchecking the partner whenever this button is checked keeps RadioButton3 and RadioButton4
    ''' mutually exclusive; rdbtnRow and rdbtnCol are handled the same way below.
    ''' </summary>
    Private Sub rdbtnRight_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton3.CheckedChanged

        If RadioButton3.Checked = True Then
            RadioButton4.Checked = False
        End If

    End Sub


    Private Sub rdbtnLeft_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton4.CheckedChanged
        If RadioButton4.Checked = True Then
            RadioButton3.Checked = False
        End If

    End Sub


    Private Sub Cancle2(sender As Object, e As EventArgs) Handles Button9.Click
        Me.Close()
    End Sub

    Private Sub Cancle3(sender As Object, e As EventArgs) Handles Button8.Click
        Me.Close()
    End Sub

    Private Sub ReadTheCellsRange(sender As Object, e As EventArgs) Handles Button7.Click
        Try
            Dim Rng As Excel.Range = Nothing
            Rng = Textbox_rng2.GetRange()

            Dim Rng2 As Excel.Range = Nothing
            Rng2 = Textbox_rng3.GetRange() '目标区域

            ' The source must be a single column with as many rows as the target, because PLyy
            ' takes the sheet name for target row i from source row i.
            If Rng Is Nothing OrElse Rng.Columns.Count <> 1 Then
                Utils.CommHelper.MSGTT(Nq24gwLG8nXaoprOmf.CH7Xjc1qjUGAhTTkXY.rsd4Q4pHuQw(), MsgBoxStyle.OkOnly + MsgBoxStyle.OkOnly, nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(62406))
                Exit Sub
            End If
            If Rng2 Is Nothing Then
                Utils.CommHelper.MSGTT(Nq24gwLG8nXaoprOmf.CH7Xjc1qjUGAhTTkXY.o1oyqONOFA(), MsgBoxStyle.OkOnly + MsgBoxStyle.OkOnly, nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(62406))
                Exit Sub
            End If

            If (Rng.Rows.Count <> Rng2.Rows.Count) Then
                Utils.CommHelper.MSGTT(Nq24gwLG8nXaoprOmf.CH7Xjc1qjUGAhTTkXY.gvI4QUBp6KN(), MsgBoxStyle.OkOnly + MsgBoxStyle.OkOnly, nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(62406))
                Exit Sub
            End If

            Dim TransType As Boolean = False

            ' A checked rdbtnRow gives 0 (row-by-row scan); otherwise CInt(True) gives -1, which
            ' GetSheetRanges treats as column-by-column.
            If rdbtnRow.Checked = True Then
                TransType = False
            Else
                TransType = True

            End If

            PLyy(Rng, Rng2, CInt(TransType))

        Catch ex As Exception
            Log.Err(ex.StackTrace & nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(187860) & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Each source row names a sheet, and every non-empty cell in the same target row is linked to
    ''' the cell on that sheet holding the same text.
    ''' </summary>
    Private Sub PLyy(SourceRng As Excel.Range, TarRng As Excel.Range, TransType As Integer) '批量匹配excel超链接
        Try
            Dim Dic As New Dictionary(Of String, String)
            Dim ValueLs As New List(Of String)
            Dim Worbook As Excel.Workbook = GLB.xlApp.ActiveWorkbook
            Dim WorkSheet As Excel.Worksheet = Worbook.ActiveSheet

            Dim SheetLs As New List(Of String)

            Dim rdr As New MultiAreaDatar

            rdr.Read(SourceRng, False, False)

            ' Application.Worksheets returns the sheets of the active workbook, the same workbook
            ' the links are added in.
            For Each Sh As Excel.Worksheet In GLB.xlApp.Worksheets
                SheetLs.Add(Sh.Name)
            Next

            ' Every source name is checked before any link is added, so an unknown sheet name
            ' stops the run with nothing changed; the waiter is not shown yet, so it needs no
            ' closing here.
            For i As Integer = 1 To rdr.rows
                If Not SheetLs.Contains(rdr.rectData(i, 1)) Then
                    Utils.CommHelper.MSGTT(Utils.ResText.FormatArray(Nq24gwLG8nXaoprOmf.CH7Xjc1qjUGAhTTkXY.VVALxvyjtN(), nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(181834), rdr.rectData(i, 1)), MsgBoxStyle.OkOnly, nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(62406))
                    Exit Sub
                End If

                ' ValueLs is 0-based. With source rows Alpha and Beta, target row 2 reads
                ' ValueLs(1) and links into sheet Beta.
                ValueLs.Add(rdr.rectData(i, 1))
            Next


            ' This loop runs over the target's own size, and the caller's equal-row-count check
            ' keeps ValueLs(i - 1) in range.
            For i As Integer = 1 To TarRng.Rows.Count
                For j As Integer = 1 To TarRng.Columns.Count
                    Waiter.ShowMsg(Nq24gwLG8nXaoprOmf.CH7Xjc1qjUGAhTTkXY.Qgr4i5FjdLF(), "", False, 0L, False, False)
                    Dim R As Excel.Range = TarRng(i, j)
                    If R.Value Is Nothing Then Continue For
                    Dim ValueStr As String = ValueLs(i - 1)
                    Dic = GetSheetRanges(TransType, ValueStr)
                    If Not Dic.ContainsKey(R.Value) Then
                        Waiter.CloseForm()
                        Focus()
                        Utils.CommHelper.MSGTT(Utils.ResText.FormatArray(Nq24gwLG8nXaoprOmf.CH7Xjc1qjUGAhTTkXY.s9RukScUVl(), nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(443400), ValueStr, R.Value), MsgBoxStyle.OkOnly, nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(62406))
                        Exit Sub
                    End If

                    WorkSheet.Hyperlinks.Add(R, "", If(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(180356) & ValueStr & nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(257904) & Dic(R.Value), ""), ValueStr)
                Next
            Next
            Waiter.CloseForm()
            Focus()
            ' Of the three workers, only this one ends with a completion message.
            Utils.CommHelper.MSGTT(Nq24gwLG8nXaoprOmf.CH7Xjc1qjUGAhTTkXY.Vi74UKCgAXS(), MsgBoxStyle.OkOnly, nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(62406))

        Catch ex As Exception
            Log.Err(ex.Message & nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(187860) & ex.StackTrace)
            Waiter.CloseForm()
        End Try


    End Sub

    ''' <summary>
    ''' Maps each distinct non-blank cell text in the sheet's used range to that cell's address, and
    ''' the first cell reached wins. Example: with "X" in B1 and A2, the row scan keeps B1 (row 1
    ''' comes first), while the column scan keeps A2 (column A comes first).
    ''' </summary>
    Private Function GetSheetRanges(remdFlg As Integer, SheetName As String) As Dictionary(Of String, String) '0 按行 非0 按列 SheetName 目标名称
        Dim Dic As New Dictionary(Of String, String)

        Try

            Dim Worbook As Excel.Workbook = GLB.xlApp.ActiveWorkbook
            Dim WS As Excel.Worksheet = Nothing
            ' A sheet name that doesn't exist makes Item throw; the Catch then returns an empty
            ' map, so the caller reports its first non-empty cell as unmatched.
            WS = Worbook.Worksheets.Item(SheetName)

            Dim cell As Excel.Range = Nothing
            '0 按行 非0 按列
            If remdFlg = 0 Then
                For i As Integer = 1 To WS.UsedRange.Rows.Count
                    For j As Integer = 1 To WS.UsedRange.Columns.Count
                        ' Item(i, j) counts from the used range's top-left corner, which need not
                        ' be A1.
                        cell = WS.UsedRange.Item(i, j)
                        If String.IsNullOrWhiteSpace(cell.Value) Then Continue For
                        ' Repeated text keeps its first address, and this check also stops Add
                        ' from throwing on a duplicate key.
                        If Dic.ContainsKey(cell.Value) = True Then Continue For

                        Dic.Add(cell.Value, cell.Address)
                    Next
                Next
                Return Dic
            Else
                For j As Integer = 1 To WS.UsedRange.Columns.Count
                    For i As Integer = 1 To WS.UsedRange.Rows.Count
                        cell = WS.UsedRange.Item(i, j)
                        If String.IsNullOrWhiteSpace(cell.Value) Then Continue For
                        If Dic.ContainsKey(cell.Value) = True Then Continue For

                        Dic.Add(cell.Value, cell.Address)
                    Next
                Next
                Return Dic
            End If

        Catch ex As Exception
            Log.Err(ex.Message & nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(187860) & ex.StackTrace)
        End Try

        ' Reached only after an exception, returning whatever entries were collected before it.
        Return Dic
    End Function

    Private Sub rdbtnCol_CheckedChanged(sender As Object, e As EventArgs) Handles rdbtnCol.CheckedChanged
        If rdbtnCol.Checked = True Then
            rdbtnRow.Checked = False
        End If
    End Sub

    Private Sub rdbtnRow_CheckedChanged(sender As Object, e As EventArgs) Handles rdbtnRow.CheckedChanged
        If rdbtnRow.Checked = True Then
            rdbtnCol.Checked = False
        End If
    End Sub


    ''' <summary>
    ''' The two checkboxes act independently: with both checked, RemoveHyperLinks runs before
    ''' RemoveAllSubDirectory, and with neither checked nothing happens.
    ''' </summary>
    Private Sub ZXITEM(sender As Object, e As EventArgs) Handles Button5.Click
        Try
            If cbInsert.Checked Then
                RemoveHyperLinks()
            End If

            If cbDelete.Checked Then
                RemoveAllSubDirectory()
            End If

        Catch ex As Exception
            Log.Err(ex.Message & nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(187860) & ex.StackTrace)
        End Try

    End Sub
End Class
End Namespace
