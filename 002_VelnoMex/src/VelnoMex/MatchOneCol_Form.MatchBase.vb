' Fills a chosen match column with a lookup formula built from search, compare and result ranges,
' across one sheet or several, depending on the selected tab and check boxes. It first collects
' the target ranges at the same address on every chosen sheet. It backs up the match column only
' when all those sheets sit in the match column's workbook. It then writes the formula into each
' target's first cell and pastes it down the whole range. The backup is committed only after every
' range is done.
Option Compare Text
Imports VelnoMex.Constant
Imports VelnoMex.PictureTool
Imports VelnoMex.Utils
Imports VelnoMex.Native
Imports VelnoMex.FinAudit
Imports VelnoMex.Expand
Imports VelnoMex.Component
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Core
Imports Microsoft.VisualBasic.FileIO
Imports System.IO.Path
Imports NPOI.OpenXmlFormats
Imports VelnoMex.CustomFun.CustomFunHelper
Namespace VelnoMex
Partial Public Class MatchOneCol_Form
    Inherits Component.MyForm

    '匹配生成公式
    Private Sub Match1Col_Base(searchCol As Excel.Range, compareCol As Excel.Range, matchCol As Excel.Range, resultCol As Excel.Range, backupaction As String)
        '备份操作
        Dim success As Boolean = True

        Try
            ' The second argument is true only when the compare column has more cells than
            ' GLB.WaitShowMinCount.
            Task.Start(AppFastType.On, CLng(compareCol.CountLarge) > GLB.WaitShowMinCount, True)

            ' Holds every range that will receive formulas; the match column itself always comes
            ' first.
            Dim rngAreas As New List(Of Excel.Range)
            Dim matchAddress As String = matchCol.Address
            rngAreas.Add(matchCol)

            ' The multi-sheet case is tab 0 with ckSheets checked, or tab 1. Each listed sheet
            ' adds its own range at the match column's address.
            If (tabSingleFind.SelectedIndex = 0 AndAlso ckSheets.Checked = True) OrElse tabSingleFind.SelectedIndex = 1 Then
                Dim sheets As List(Of Excel.Worksheet)
                Dim keyBook As String = matchCol.Worksheet.Parent.FullName

                '多表匹配
                If tabSingleFind.SelectedIndex = 0 Then
                    sheets = txtSheets.GetSheets
                Else
                    sheets = txtSheets1.GetSheets
                End If

                For Each sheet As Excel.Worksheet In sheets
                    Dim rng = sheet.Range(matchAddress)
                    ' Skips a sheet when no range comes back, or when that range is already
                    ' listed.
                    If rng Is Nothing OrElse rngAreas.Contains(rng) Then Continue For
                    rngAreas.Add(rng)
                    ' Any sheet from another workbook clears success. That skips both the backup
                    ' and its commit.
                    If sheet.Parent.FullName <> keyBook Then success = False
                Next
            End If


            '备份部分文档。
            If success Then
                Backup.Backup_Rng(matchCol)
            End If

            ' Each target range gets its own copies of the four ranges, so the caller's arguments
            ' stay untouched for the next sheet.
            For Each rng As Excel.Range In rngAreas
                Dim _searchCol As Excel.Range = searchCol
                Dim _compareCol As Excel.Range = compareCol
                Dim _matchCol As Excel.Range = rng
                Dim _resultCol As Excel.Range = resultCol
                ' Cancelling leaves at once, so Backup_DoOK is not reached.
                If Task.IsCancel Then Exit Sub

                '对整列处理，直接变换为sheet的最后一行
                If (tabSingleFind.SelectedIndex = 0 AndAlso ckSheets.Checked = True) OrElse tabSingleFind.SelectedIndex = 1 Then

                    ' In multi-sheet mode, the search column is taken at the same address on the
                    ' target's sheet.
                    _searchCol = rng.Worksheet.Range(searchCol.Address)
                    If tabSingleFind.SelectedIndex = 0 AndAlso ckSheets.Checked Then
                        _compareCol = rng.Worksheet.Range(compareCol.Address)
                        _resultCol = rng.Worksheet.Range(resultCol.Address)

                    ElseIf tabSingleFind.SelectedIndex = 1 AndAlso ckAllData.Checked = True Then
                        '这里只要列的起止
                        _matchCol = rng.Resize(rng.Worksheet.UsedRange.Rows.Count + rng.Worksheet.UsedRange.Row - rng.Row, rng.Columns.Count)
                    End If
                End If

                Dim searchCellAddress As Excel.Range = _searchCol.Cells(1, 1)
                Dim resultCellAddress As Excel.Range = _matchCol.Cells(1, 1)

                Dim xlHead As String = "=IFERROR(INDEX('"
                Dim IndexBookSheet As String = ""

                ' The book and sheet prefix is left empty only when the search and compare columns
                ' share both sheet and workbook names. Otherwise the prefix names the result
                ' column's book and sheet.
                If _searchCol.Worksheet.Name = _compareCol.Worksheet.Name AndAlso _searchCol.Worksheet.Parent.Name = _compareCol.Worksheet.Parent.Name Then
                Else
                    IndexBookSheet = "[" & _resultCol.Worksheet.Parent.Name & "]" & _resultCol.Worksheet.Name & "'!"
                End If

                Dim IndexRngAddress As String
                IndexRngAddress = IndexBookSheet & _resultCol.Address(True, True, Excel.XlReferenceStyle.xlA1)

                Dim MatchRngAddress As String = ""

                MatchRngAddress = IndexBookSheet & _compareCol.Address(True, True, Excel.XlReferenceStyle.xlA1)

                '多表查找的处理
                If tabSingleFind.SelectedIndex = 2 Then
                    Dim sheets As List(Of Excel.Worksheet) = txtSheets2.GetSheets()

                    Dim xlrng As Excel.Range = Nothing

                    IndexRngAddress = ""
                    MatchRngAddress = ""

                    For Each sheet As Excel.Worksheet In sheets

                        ' Every sheet gets its own prefix, even when it is in the current
                        ' workbook.
                        Dim IndexBookSheet2 As String = "[" & sheet.Parent.Name & "]" & sheet.Name & "'!"

                        xlrng = sheet.Range(_resultCol.Address)
                        ' Joins absolute addresses with commas. Two sheets give a list like
                        ' "[B]S1'!$C$2:$C$9,[B]S2'!$C$2:$C$9", which is then wrapped in
                        ' parentheses.
                        IndexRngAddress &= If(IndexRngAddress = "", "", ",") & IndexBookSheet2 & xlrng.Address(True, True)

                        xlrng = sheet.Range(_compareCol.Address)
                        MatchRngAddress &= If(MatchRngAddress = "", "", ",") & IndexBookSheet2 & xlrng.Address(True, True)
                    Next
                    IndexRngAddress = "(" & IndexRngAddress & ")"
                    MatchRngAddress = "(" & MatchRngAddress & ")"
                End If


                Dim fun As String = xlHead.Replace("{matchCol}", searchCellAddress.Address(False, False, Excel.XlReferenceStyle.xlA1))
                fun = fun.Replace("{compareRange}", IndexRngAddress)
                fun = fun.Replace("{compareCol}", MatchRngAddress)
                resultCellAddress.NumberFormatLocal = ""
                resultCellAddress.Formula = fun

                ' Copying the first cell and pasting formulas only shifts its relative references
                ' row by row over the whole range. Clearing CutCopyMode afterwards ends the copy
                ' state.
                resultCellAddress.Copy()
                _matchCol.PasteSpecial(Excel.XlPasteType.xlPasteFormulas)
                _matchCol.Application.CutCopyMode = 0

                ' Select is called only on the active sheet, since Excel cannot select cells on an
                ' inactive one.
                If _matchCol.Worksheet Is GLB.xlApp.ActiveSheet Then
                    _matchCol.Select()
                End If
            Next

            If success Then
                Backup.Backup_DoOK(backupaction)
            End If

        Catch ex As Exception
            ' Any failure is logged through Task.AddError and is not rethrown, so the backup is
            ' not committed.
            Task.AddError(CStr(ResText.FormatArray(ResMain.ResourceManager, "匹配失败", {ex.Message})))
        End Try


    End Sub

End Class
End Namespace
