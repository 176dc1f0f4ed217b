' Handles the OK button of a multi-replace form. It reads a two-column table of search keys and
' replacements, starting at row A6 of a chosen worksheet, and records the font of each replacement
' cell. It checks the option boxes, then hands every target sheet to ReplaceInSheet with the same
' table and the same optional address. The target sheets are either sheets picked in
' SheetsSelect1, or every worksheet of each workbook path in ListBox1. Afterwards it reactivates
' the sheet that was active at the start, and the Finally block always shows the task report.
' Option Compare Text makes the workbook and sheet name comparisons below case-insensitive.
Option Compare Text

Imports System.Windows.Forms

Imports VelnoMex.Component
Imports VelnoMex.Constant

Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel

Imports Sheet6

Namespace VelnoMex
Partial Public Class MultiReplace_Form
    Inherits Component.MyForm

#Region "File"

    ''' <summary>
    ''' Every validation failure returns before Task.Start, so nothing has been changed at that
    ''' point.
    ''' </summary>
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        If (Not Task.Prepare(Me.Text, Me, "", "")) Then Return

        Try
            ' At least one content kind must be chosen, and the font option alone is not enough.
            If Not (ckValue.Checked Or ckComment.Checked Or ckFormula.Checked Or ckLink.Checked Or ckDateTime.Checked) Then
                Task.ShowError(Res.MultiEdit_Msg10, MsgBoxStyle.OkOnly, LangRes.ResBase.Info)
                Return
            End If

            Dim wsName = tbWbWsName.Text
            Dim operWs As Excel.Worksheet = FindWs(wsName)
            If operWs Is Nothing Then
                Task.ShowError(Res.AecCopy_Msg7, MsgBoxStyle.OkOnly, LangRes.ResBase.Info)
                Return
            End If

            Dim lstData As New Dictionary(Of String, String)
            Dim lstFont As New Dictionary(Of String, Excel.Font)

            ' Only columns A and B, from row 6 downward, that fall inside the used range are kept.
            ' For example, a used range of A1:D20 gives A6:B20.
            Dim rngSrc = GLB.xlApp.Intersect(operWs.UsedRange, operWs.Range("A6:B" & operWs.Rows.Count))
            ' A used range that reaches only column A yields one column. A second row is needed
            ' because the first row is not read as a pair.
            If Not (rngSrc.Columns.Count = 2) Or rngSrc.Rows.Count <= 1 Then
                Task.ShowError(Res.MultiEdit_Msg8, MsgBoxStyle.OkOnly, LangRes.ResBase.Info)
                Return
            End If

            Dim mtData As New Component.MultiAreaDatar
            mtData.Read(rngSrc, False, False)
            Dim rows As Long = mtData.rows
            Dim cols As Long = mtData.cols

            ' Starting at 2 skips the first row of the read area. With A6:B20, rows 2 to 15 cover
            ' A7:B20.
            For i As Long = 2 To rows
                If Not mtData.IsInSelection(i, 1) Then Continue For

                Dim key As String = mtData.rectData(i, 1)
                Dim value As String = mtData.rectData(i, 2)
                ' Rows with an empty key are dropped. A missing replacement becomes an empty
                ' string, so that key's text is removed.
                If String.IsNullOrEmpty(key) Then Continue For
                If value Is Nothing Then value = ""

                ' When a key appears twice, the first row wins and later duplicates are ignored,
                ' in both dictionaries.
                If Not lstData.ContainsKey(key) Then
                    lstData.Add(key, value)
                    lstFont.Add(key, mtData.rectRange(i, 2).Font)
                End If
            Next

            If Not (lstData.Count > 0) Then
                Task.ShowError(Res.MultiEdit_Msg13, MsgBoxStyle.OkOnly, LangRes.ResBase.Info)
                Return
            End If
            ' Font copying and the date-time option cannot be combined.
            If ckFont.Checked = True And ckDateTime.Checked = True Then
                Task.ShowError(Res.MultiEdit_Msg16, MsgBoxStyle.OkOnly, LangRes.ResBase.Info)
                Return
            End If

            Dim rngSpecified As String = ""
            If ckSpecifiedArea.Checked Then
                ' Only the address text is kept, so it can be re-applied to each target sheet by
                ' the same address.
                rngSpecified = (tbRngSpecified.GetRange)?.Address()
                If String.IsNullOrEmpty(rngSpecified) Then
                    Task.ShowError(Res.MultiEdit_Msg6, MsgBoxStyle.OkOnly, LangRes.ResBase.Info)
                    Return
                End If
            End If

            ' The starting sheet is remembered so focus can be put back after other sheets are
            ' activated.
            Dim op As Excel.Worksheet = GLB.xlApp.ActiveSheet

            If Me.rdSpecifiedWs.Checked Then
                Dim lst = SheetsSelect1.GetSelectedWs()
                Dim ws1 As Excel.Worksheet = Nothing
                ' The loop walks backwards so RemoveAt does not shift entries not yet visited. One
                ' flagged sheet aborts the whole run before any sheet is changed.
                For z As Integer = lst.Count - 1 To 0 Step -1
                    ws1 = lst.Item(z)
                    If ws1 Is Nothing Then
                        lst.RemoveAt(z)
                    Else
                        If CheckXl.CheckIsMatch(ws1.Cells(1, 1), CheckCond.MatchFirstCellWorkbook, CheckCond.MatchFirstCellWorksheet) Then
                            Task.ShowError(ws1.Name & Res.AecCopy_Msg11 & vbLf & CheckXl.CheckMsg, MsgBoxStyle.OkOnly, LangRes.ResBase.Info)
                            Return
                        End If
                    End If
                Next

                Task.Start(AppFastType.Normal, False, True)

                Try
                    For Each ws1 In lst
                        If Task.IsCancel Then Return

                        ' Sheets with no non-empty cells are skipped.
                        If GLB.xlApp.WorksheetFunction.CountA(ws1.UsedRange) <= 0 Then Continue For

                        ' The sheet's workbook and the sheet itself are activated before
                        ' replacing.
                        If GLB.xlApp.ActiveWorkbook.Name <> ws1.Parent.Name Then
                            ws1.Parent.Activate()
                        End If

                        If GLB.xlApp.ActiveSheet.Name <> ws1.Name Then ws1.Activate()

                        Dim rangeValidSpecified As Excel.Range = Nothing
                        If Me.ckSpecifiedArea.Checked Then
                            ' A sheet whose specified area GetRangeValid reduces to Nothing is
                            ' skipped rather than processed in full.
                            rangeValidSpecified = Component.RangeHelper.GetRangeValid(ws1.Range(rngSpecified))
                            If rangeValidSpecified Is Nothing Then
                                Continue For
                            End If
                        End If

                        ReplaceInSheet(ws1, lstData, lstFont, rangeValidSpecified)
                    Next
                Catch ex As Exception
                    ' Here one Try wraps all sheets, so an exception stops the remaining sheets.
                    ' In the workbook branch the Try is per workbook, so the other files continue.
                    Task.AddError(Utils.ResText.FormatArray(Res.Base_EmgErr, "", ex.Message))
                End Try

            Else
                If Not (Me.ListBox1.Items.Count > 0) Then
                    Task.ShowError(Res.ExcelRef_Msg1, MsgBoxStyle.OkOnly, LangRes.ResBase.Info)
                    Return
                End If

                Task.Start(AppFastType.Normal, False, True)

                For Each fullname As String In ListBox1.Items
                    Try
                        If Task.IsCancel Then Return

                        Dim closeAfter As Boolean = False

                        Dim wb As Excel.Workbook = Nothing
                        Try
                            ' A workbook that is already open is reused. Otherwise it is opened
                            ' and marked for closing.
                            wb = Me.FindWb(fullname)
                            If wb Is Nothing Then
                                wb = GLB.xlApp.Workbooks.Open(fullname)
                                closeAfter = True
                            End If
                            If wb Is Nothing Then
                                Task.AddError(Utils.ResText.FormatArray(Res.ExcelRef_Msg2, "", fullname), "", fullname)
                                Continue For
                            End If
                        Catch ex As Exception
                            Task.AddError(Utils.ResText.FormatArray(Res.ExcelRef_Msg2, "", fullname), "", fullname)
                            Continue For
                        End Try
                        For Each ws1 As Excel.Worksheet In wb.Worksheets
                            If Task.IsCancel Then Return

                            If GLB.xlApp.WorksheetFunction.CountA(ws1.UsedRange) <= 0 Then Continue For

                            If GLB.xlApp.ActiveWorkbook.Name <> wb.Name Then
                                wb.Activate()
                            End If

                            If GLB.xlApp.ActiveSheet.Name <> ws1.Name Then ws1.Activate()

                            Dim rangeValidSpecified As Excel.Range = Nothing
                            If Me.ckSpecifiedArea.Checked Then
                                rangeValidSpecified = Component.RangeHelper.GetRangeValid(ws1.Range(rngSpecified))
                                If rangeValidSpecified Is Nothing Then
                                    Continue For
                                End If
                            End If

                            ReplaceInSheet(ws1, lstData, lstFont, rangeValidSpecified)
                        Next

                        ' Workbooks opened here are closed with their changes saved. Workbooks
                        ' that were already open are saved and left open.
                        If closeAfter Then
                            wb.Close(True)
                        Else
                            wb.Save()
                        End If
                    Catch ex As Exception
                        Task.AddError(Utils.ResText.FormatArray(Res.Base_EmgErr, "", ex.Message), "", fullname)
                    End Try
                Next

            End If


            ' A cancel Return inside the loops skips this restoring step, but Finally still shows
            ' the report.
            If op Is Nothing Then Return
            If GLB.xlApp.ActiveWorkbook.Name <> op.Parent.Name Then
                op.Parent.Activate()
            End If

            If GLB.xlApp.ActiveSheet.Name <> op.Name Then
                op.Activate()
            End If

        Catch ex As Exception
            ' The report gets only the message, while the log receives the form title and the full
            ' exception text.
            Task.AddError(Utils.ResText.FormatArray(Res.Base_EmgErr, "", ex.Message))
            Utils.Log.Err(Utils.ResText.FormatArray(Res.Base_EmgErrWithFunc, "", Me.Text, ex.ToString()))
        Finally
            Task.ShowReport()
        End Try
    End Sub


#End Region

End Class
End Namespace
