' Builds an exact-match VLOOKUP formula from a key range, a lookup table defined by two column
' ranges, and a destination range, then fills it down the destination on one or several sheets.
' FillLookupFormula validates the two table columns, collects the destination ranges, rewrites the
' template formula for each one and pastes it as formulas. Backup runs only when every destination
' sits in one workbook. GetExcellRange and GetColIndex are standalone range helpers for bounding
' boxes and column offsets.
Option Compare Text
Imports System.Runtime.CompilerServices
Imports Microsoft.Office.Interop.Excel
Imports VelnoMex.Utils
Imports VelnoMex.Component
Imports VelnoMex.Constant

Namespace VelnoMex
Partial Public Class MatchOneCol_Form
    Inherits Component.MyForm


#Region "工具函数"

    ''' <summary>
    ''' Rng1 supplies the lookup keys, Rng2 is the table's key column, OldRng2 is the column whose
    ''' values are returned, and Rng3 receives the formulas. OldRng2 must be on Rng2's sheet and row
    ''' and must not lie left of Rng2, because VLOOKUP searches the first column of its table.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Private Sub FillLookupFormula(ByVal Rng1 As Range, ByVal Rng2 As Range, ByVal Rng3 As Range, ByVal OldRng2 As Range, ByVal SheetName As String)
        If OldRng2.Worksheet.Name <> Rng2.Worksheet.Name Or OldRng2.Row <> Rng2.Row Then
            Task.ShowError(LangText.RowNotMatch(), MsgBoxStyle.OkOnly, "")
        Else
            If OldRng2.Column < Rng2.Column Then
                Task.ShowError(LangText.ColumnOrderError(), MsgBoxStyle.OkOnly, "")
                Exit Sub
            End If
            Dim SameWorkbook As Boolean = True
            Try

                ' The wait display is shown only when Rng2 holds more cells than
                ' GLB.WaitShowMinCount.
                Task.Start(AppFastType.Calculate, CLng(Rng2.CountLarge) > GLB.WaitShowMinCount, True)

                Dim RngList3 As New List(Of Range)
                ' The destination address is reused so the same cells can be found on each
                ' selected sheet.
                Dim R1C1Fml2 As String = Rng3.Address(, , XlReferenceStyle.xlA1)
                RngList3.Add(Rng3)

                If (Me.tabSingleFind.SelectedIndex = 0 And Me.ckSheets.Checked) OrElse Me.tabSingleFind.SelectedIndex = 1 Then
                    Dim SearchShs = If(Me.tabSingleFind.SelectedIndex = 0, txtSheets.GetSheets, txtSheets1.GetSheets)
                    Dim Rng3WB As String = CStr(Rng3.Worksheet.Parent.Name)
                    For Each pSht In SearchShs
                        Dim CurRng As Range = pSht.Range(R1C1Fml2)
                        ' Ranges already in the list are skipped so no sheet is filled twice. One
                        ' sheet from another workbook turns off backup and its completion step.
                        If CurRng Is Nothing OrElse
                            RngList3.Contains(CurRng) Then
                        Else
                            RngList3.Add(CurRng)
                            If pSht.Parent.Name <> Rng3WB Then SameWorkbook = False
                        End If
                    Next pSht
                End If

                If SameWorkbook Then Backup.Backup_Rng(Rng3)
                Dim LeftColumn As Integer
                Dim LeftRow As Integer
                For Each Rng3 In RngList3

                    If Task.IsCancel Then Return

                    ' With multiple sheets on the first tab, all three source ranges are moved to
                    ' the destination's sheet at the same addresses. The second tab moves only the
                    ' key range.
                    If Me.tabSingleFind.SelectedIndex = 0 Then
                        If Me.ckSheets.Checked OrElse
                        Me.tabSingleFind.SelectedIndex = 1 Then

                            Rng1 = Rng3.Worksheet.Range(Rng1.Address(, , XlReferenceStyle.xlA1))
                            Rng2 = Rng3.Worksheet.Range(Rng2.Address(, , XlReferenceStyle.xlA1))
                            OldRng2 = Rng3.Worksheet.Range(OldRng2.Address(, , XlReferenceStyle.xlA1))

                        End If
                    ElseIf Me.tabSingleFind.SelectedIndex = 1 Then
                        Rng1 = Rng3.Worksheet.Range(Rng1.Address(, , XlReferenceStyle.xlA1))
                        ' Extends the destination down to the last used row. For example,
                        ' destination row 2 with a used range covering rows 1 to 50 gives 50+1-2 =
                        ' 49 rows.
                        If ckAllData.Checked Then Rng3 = Rng3.Resize(Rng3.Worksheet.UsedRange.Rows.Count + Rng3.Worksheet.UsedRange.Row - Rng3.Row, Rng3.Columns.Count)

                    End If


                    'Rng2的行列号
                    LeftRow = Rng2.Row
                    If OldRng2.Row < LeftRow Then LeftRow = OldRng2.Row
                    Dim OldRng2Bottom As Integer = OldRng2.Row + OldRng2.Rows.Count - 1
                    LeftColumn = Rng2.Column
                    Dim OldRng2Column As Integer = OldRng2.Column


                    Dim LeftWs As Worksheet = Rng2.Worksheet
                    ' The table runs from Rng2's top-left cell to OldRng2's bottom cell, so it
                    ' spans every column between the key and result columns.
                    Dim LeftRng As Range = LeftWs.Range(LeftWs.Cells(LeftRow, LeftColumn), LeftWs.Cells(OldRng2Bottom, OldRng2Column))

                    ' This is the 1-based result column inside the table. For example, key column
                    ' B and result column E give 5-2+1 = 4.
                    Dim TopIndex As Integer = OldRng2.Column - LeftRng.Column + 1
                    Dim SrcRng As Range = Rng1.Cells(1, 1)
                    Dim DestRng As Range = Rng3.Cells(1, 1)
                    Dim TemplWs As String = "=IFERROR(VLOOKUP(α,LeftRange,Topβ,0),"""")"
                    Dim PreStr As String = ""
                    ' A sheet-and-workbook prefix is added only when the keys and the table are on
                    ' different sheets or workbooks.
                    If Not (Rng1.Worksheet.Name = Rng2.Worksheet.Name AndAlso Rng1.Worksheet.Parent.Name = Rng2.Worksheet.Parent.Name) Then
                        PreStr = "Excel.[" & OldRng2.Worksheet.Parent.Name & "]" & OldRng2.Worksheet.Name & "!"
                    End If

                    R1C1Fml2 = PreStr & LeftRng.Address(True, True, XlReferenceStyle.xlA1)

                    ' The third tab lists the same absolute table address once per selected sheet,
                    ' comma-joined in parentheses.
                    If tabSingleFind.SelectedIndex = 2 Then
                        Dim SearchShs = txtSheets2.GetSheets
                        R1C1Fml2 = ""
                        For Each pSht In SearchShs
                            PreStr = "Excel.[" & pSht.Parent.Name & "]" & pSht.Name & "!"
                            LeftRng = LeftWs.Range(LeftWs.Cells(LeftRow, LeftColumn), LeftWs.Cells(OldRng2Bottom, OldRng2Column))
                            R1C1Fml2 &= If(R1C1Fml2 = "", "", Chr(44)) & PreStr & LeftRng.Address(True, True, XlReferenceStyle.xlA1)
                        Next
                        R1C1Fml2 = "(" & R1C1Fml2 & ")"
                    End If

                    ' The key cell is written relative while the table stays absolute. Rng1 at A2
                    ' gives =IFERROR(VLOOKUP(A2,$B$2:$E$100,4,0),""), and each pasted row shifts
                    ' A2 down.
                    TemplWs = TemplWs.Replace("α", SrcRng.Address(False, False, XlReferenceStyle.xlA1))
                    TemplWs = TemplWs.Replace("LeftRange", R1C1Fml2)
                    TemplWs = TemplWs.Replace("β", TopIndex.ToString)

                    ' The number format is cleared before writing, so the cell does not keep a
                    ' format that would turn the formula into text.
                    DestRng.NumberFormatLocal = ""
                    DestRng.Formula = TemplWs

                    DestRng.Copy()

                    ' Pasting formulas only fills the whole destination from its first cell and
                    ' leaves other formatting untouched.
                    Rng3.PasteSpecial(XlPasteType.xlPasteFormulas, XlPasteSpecialOperation.xlPasteSpecialOperationNone)

                    Rng3.Application.CutCopyMode = Nothing
                    If Rng3.Worksheet Is GLB.xlApp.ActiveSheet Then Rng3.Select()

                Next Rng3

                If SameWorkbook Then Backup.Backup_DoOK(SheetName)

            Catch ex As Exception
                ' Failures are collected through the task rather than raised, so the Sub always
                ' returns normally.
                Task.AddError(CStr(ResText.FormatArray(LangText.ErrorFormat(), "", ex.Message)))
            End Try
        End If
    End Sub

    ''' <summary>
    ''' 获取较大范围的 Range，包含两个
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Private Function GetExcellRange(ByVal Rng1 As Range, ByVal Rng2 As Range) As Range
        ' Returns the smallest block covering both ranges on Rng1's sheet, for example A1:B3 and
        ' D2:D5 give A1:D5. On any error it logs and returns Nothing.
        Dim iRng As Range = Nothing
        Try
            Dim R1 As Integer = Rng1.Row
            Dim R2 As Integer = Rng2.Row
            Dim Row1 As Integer = Math.Min(R1, R2)

            Dim RN1 As Integer = Rng1.Row + Rng1.Rows.Count - 1
            Dim RN2 As Integer = Rng2.Row + Rng2.Rows.Count - 1
            Dim Row2 As Integer = Math.Max(RN1, RN2)

            Dim C1 As Integer = Rng1.Column
            Dim C2 As Integer = Rng2.Column
            Dim Col1 As Integer = Math.Min(C1, C2)

            Dim CN1 As Integer = Rng1.Column + Rng1.Columns.Count - 1
            Dim CN2 As Integer = Rng2.Column + Rng2.Columns.Count - 1
            Dim Col2 As Integer = Math.Max(CN1, CN2)

            Dim WS As Worksheet = Rng1.Worksheet

            iRng = WS.Range(WS.Cells(Row1, Col1), WS.Cells(Row2, Col2))
        Catch ex As Exception
            Log.Err("GetExcellRange Error: " & ex.ToString)
        End Try
        Return iRng
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Private Function GetColIndex(ByVal Src As Range, ByVal Rng2 As Range) As Integer
        Try
            ' Gives Src's column as a 1-based position within Rng2's columns, for example column E
            ' within C:F gives 3. A column outside Rng2, or an error, returns -1.
            Dim LeftC As Integer = Rng2.Column
            Dim SrcC As Integer = Src.Column
            If SrcC >= Rng2.Column And SrcC <= Rng2.Column + Rng2.Columns.Count - 1 Then
                Return SrcC - LeftC + 1
            End If

        Catch ex As Exception
            Log.Err("GetColIndex Error: " & ex.ToString)
        End Try
        Return -1

    End Function

#End Region


End Class
End Namespace
