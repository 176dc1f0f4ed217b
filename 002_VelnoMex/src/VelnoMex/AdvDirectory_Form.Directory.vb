Imports Microsoft.Office.Interop
Imports VelnoMex.Utils
Imports VelnoMex.Component
Imports VelnoMex.Constant

Namespace VelnoMex
Partial Public Class AdvDirectory_Form

    ' A hyperlink to a cell of this workbook: "#" & sheet & "!" & address.
    Private Const STR_ADD_HASH_pound As String = "#'"
    Private Const STR_CELL_AT As String = "'!"

    ''' <summary>The return-link buttons' shape names: sheet name plus this suffix.</summary>
    Private NotInheritable Class ClickRangeEndEdge
        Friend Const XSTR As String = "_AdvDirBack"
    End Class

    ''' <summary>The form's texts by key; a key with no text reads as itself.</summary>
    Private Function GetResString(key As String) As String
        Return If(key = "vbCrLfStackTrace", vbCrLf, TextLookup.Lookup(key))
    End Function

    ''' <summary>The tab shown now starts with the selection in its empty range boxes.</summary>
    Private Sub RefreshTabContent()
        For Each tb As Textbox_rng In {Textbox_rng1, Textbox_rng2, Textbox_rng3, Textbox_rng4, Textbox_rng5, Textbox_rng6, sourceText, targetText}
            If tb.FindForm() IsNot Nothing AndAlso TabControl1.SelectedTab.Contains(tb) AndAlso tb.GetRange() Is Nothing Then tb.Init(GLB.xlApp.Selection)
        Next
    End Sub


    ''' <summary>Directory in a new sheet (RadioButton2) or at a chosen cell (RadioButton1).</summary>
    Private Sub RadioButton2_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton2.CheckedChanged
        TBoxSheetName.Enabled = RadioButton2.Checked
        Textbox_rng1.Enabled = Not RadioButton2.Checked
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Builds the directory: one row per chosen sheet, its name linked to the sheet, and the memo
    ''' text beside it when asked; in a new sheet (named as given) or from the chosen cell down.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim wb As Excel.Workbook = If(SheetsSelectCur1.GetWb(), GLB.xlApp.ActiveWorkbook)
        Dim sheets As List(Of Excel.Worksheet) = SheetsSelectCur1.GetSelectedWs()
        If sheets Is Nothing OrElse sheets.Count = 0 Then sheets = wb.Worksheets.Cast(Of Excel.Worksheet)().ToList()
        Dim start As Excel.Range
        If RadioButton2.Checked Then
            Dim dirWs As Excel.Worksheet = wb.Worksheets.Add(Before:=wb.Worksheets(1))
            dirWs.Name = Utils.WorkSheetHelper.GetNearlyValidWsName(wb, If(TBoxSheetName.Text.Trim() = "", "目录", TBoxSheetName.Text.Trim()))
            start = dirWs.Range("A1")
        Else
            start = Textbox_rng1.GetRange()
            If start Is Nothing Then
                Utils.CommHelper.MSGTT(ResText.AdvDirectory_Form.PleaseSelectDirectoryRange, MsgBoxStyle.OkOnly, ResText.AdvDirectory_Form.CreateDirectory)
                Exit Sub
            End If
            start = start.Cells(1, 1)
            Backup.Backup_Rng(start.Resize(sheets.Count, 2))
        End If
        For i As Integer = 0 To sheets.Count - 1
            Dim cell As Excel.Range = start.Offset(i, 0)
            If sheets(i) Is start.Worksheet Then Continue For
            start.Worksheet.Hyperlinks.Add(cell, "", STR_ADD_HASH_pound.Substring(1) & sheets(i).Name & STR_CELL_AT & "A1", sheets(i).Name, sheets(i).Name)
            If ckMemo.Checked Then cell.Offset(0, 1).Value = txtMemo.Text
        Next
        If Not RadioButton2.Checked Then Backup.Backup_DoOK(ResText.Undo_CreateHyperlinks)
        Me.Close()
    End Sub
End Class
End Namespace

Namespace FFAppBase.Utils
    ''' <summary>Row helpers of the directory sheet.</summary>
    Friend Module UtilBaseMethods
        ''' <summary>Borders the row's used cells; rows past the directory's last row get none.</summary>
        Friend Sub SetRowBorder(row As Excel.Range, lastRow As Object)
            Dim used As Excel.Range = GLB.xlApp.Intersect(row, row.Worksheet.UsedRange)
            If used Is Nothing Then Exit Sub
            used.Borders.LineStyle = If(row.Row <= CDbl(Val(lastRow)), Excel.XlLineStyle.xlContinuous, Excel.XlLineStyle.xlLineStyleNone)
        End Sub
    End Module
End Namespace
