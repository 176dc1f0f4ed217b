Option Compare Text
Imports MSExcel = Microsoft.Office.Interop.Excel

Namespace VelnoMex
Partial Public Class WsSplit_Form

    ' The texts the split code reads by bare name (the name is the text).
    Private Shared ReadOnly Property 其他1 As String = "其他1"
    Private Shared ReadOnly Property 求和列格式错误 As String = "求和列格式错误"
    Private Shared ReadOnly Property 目标数据太多 As String = "目标数据太多"
    Private Shared ReadOnly Property 正在拆分 As String = "正在拆分"
    Private Shared ReadOnly Property 拆分工作表 As String = "拆分工作表"
    Private Shared ReadOnly Property 拆分工作表操作 As String = "拆分工作表操作"
    Private Shared ReadOnly Property 选择文件夹 As String = "选择文件夹"
    Private Shared ReadOnly Property 首行标记实体单位 As String = "首行标记实体单位"
    Private Shared ReadOnly Property KeepFixedName As String = "Keep fixed name"
    Private Shared ReadOnly Property KeepFixedNameOnCurCol As String = "Keep fixed name on cur col"

    ' Load's steps: the layout, the save panels, the lists and the preview.
    Private Sub FCtrl(tf As Boolean)
        CollapseMoreOptions(tf)
    End Sub
    Private Sub Fchk()
        ShowSaveToWbPanel()
    End Sub
    Private Sub FCkMerge()
        ShowSaveToWb2Panel()
    End Sub
    Private Sub FChkShType()
        UpdateSaveToWb3()
    End Sub
    Private Sub FChkSeq()
        InitFileFormatList()
        InitExtList()
    End Sub
    Private Sub FactorCorrelation()
        InitFieldList()
        UpdateAddFieldText()
    End Sub
    Private Sub SetGridViewFontSize()
        ShowPreviewImage()
    End Sub

    ''' <summary>Column letters as typed ("A,C"; full-width commas and spaces allowed).</summary>
    Private Shared Function ColumnLetters(cols As String) As IEnumerable(Of String)
        Return cols.Replace(" ", "").Replace("，", ",").Split(","c).Where(Function(c) c <> "")
    End Function

    ''' <summary>Writes into each listed column of <paramref name="row"/> the sum of the <paramref name="count"/> rows above it.</summary>
    Private Sub AddSumFx(ws As MSExcel.Worksheet, cols As String, row As Integer, count As Integer)
        If count < 1 Then Exit Sub
        For Each c In ColumnLetters(cols)
            ws.Range(c & row).Formula = "=SUM(" & c & (row - count) & ":" & c & (row - 1) & ")"
        Next
    End Sub

    ''' <summary>Deletes the listed columns, rightmost first so the others keep their letters.</summary>
    Private Sub DelColumns(ws As MSExcel.Worksheet, cols As String)
        For Each i In ColumnLetters(cols).Select(Function(c) CInt(ws.Range(c & "1").Column)).Distinct().OrderByDescending(Function(n) n).ToList()
            ws.Columns(i).Delete()
        Next
    End Sub

    ''' <summary>
    ''' Inserts a column before the table and numbers its data rows 1, 2, ... (the head rows and the
    ''' tail rows are left blank). With merge, a merged block of rows takes one number, merged alike.
    ''' </summary>
    Private Sub AddSerialNumber(ws As MSExcel.Worksheet, r0 As Integer, c0 As Integer, nRows As Integer, headCnt As Integer, tailCnt As Integer, fmt As Boolean, merge As Boolean)
        ws.Columns(c0).Insert()
        Dim n As Integer = 0
        Dim r As Integer = r0 + headCnt
        Dim rEnd As Integer = r0 + nRows - 1 - tailCnt
        Do While r <= rEnd
            Dim cnt As Integer = 1
            If merge Then cnt = ExpandToMergedRows(ws.Range(ws.Cells(r, c0 + 1), ws.Cells(r, c0 + 1))).Rows.Count
            n += 1
            If cnt > 1 Then ws.Range(ws.Cells(r, c0), ws.Cells(r + cnt - 1, c0)).Merge()
            ws.Cells(r, c0).Value = n
            r += cnt
        Loop
        If Not fmt Then ws.Columns(c0).ClearFormats()
    End Sub

End Class
End Namespace
