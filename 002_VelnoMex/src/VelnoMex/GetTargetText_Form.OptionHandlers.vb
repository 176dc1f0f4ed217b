' Fills each cell of a target range with the key strings it contains. doString first gathers the
' distinct non-empty texts of the key range into a dictionary, then scans every selected cell of
' the full range. It replaces each value with the keys found inside it, joined by the chosen
' separator, and writes the grid back under a backup only if at least one cell matched. The
' remaining handlers close the form or call refreshSample whenever a sample-affecting option
' changes. Option Compare Text makes the plain string = and <> tests here ignore case; the
' dictionary and IndexOf are not affected by it.
Option Compare Text

Imports VelnoMex.Component
Imports VelnoMex.Constant
Imports VelnoMex.Utils

Namespace VelnoMex


Partial Public Class GetTargetText_Form
    Inherits VelnoMex.Component.MyForm

    Private Sub doString(ByVal rngAllCnt As Microsoft.Office.Interop.Excel.Range, ByVal rngDataCnt As Microsoft.Office.Interop.Excel.Range, ByVal rngTarget As Microsoft.Office.Interop.Excel.Range, ByVal strSepor As String)
        ' The second argument is true only when the full range holds more cells than
        ' GLB.WaitShowMinCount, so small runs skip that mode.
        Task.Start(AppFastType.Fast, rngAllCnt.CountLarge > GLB.WaitShowMinCount, True)

        Dim strCND As String = "", dicKeys As Dictionary(Of String, String)

        ' Keys are stored as both key and value; only the key set is used later, as a
        ' de-duplicating list of search strings.
        dicKeys = New Dictionary(Of String, String)

        Dim bra As New MultiAreaDatar
        ' First pass reads the key range into a rectangular buffer with 1-based rows and columns,
        ' which the loops below walk.
        bra.Read(rngDataCnt, False, False)
        Dim s As String
        For p As Integer = 1 To bra.rows
            For o As Integer = 1 To bra.cols
                ' Only cells the datar reports as inside the selection are used, so gaps in a
                ' multi-area range's bounding rectangle are skipped.
                If bra.IsInSelection(p, o) = True Then
                    s = CStr(If(bra.rectData(p, o), ""))
                    ' Empty and Nothing cells become "" and are never added, so an empty key
                    ' cannot match every cell.
                    If s <> "" Then
                        ' The ContainsKey check prevents Add from throwing when the same text
                        ' appears in several key cells.
                        If dicKeys.ContainsKey(s) = False Then
                            dicKeys.Add(s, s)
                        End If
                    End If
                End If
            Next
        Next

        ' Set once any cell in the whole scan contains at least one key; it decides whether
        ' anything is written at all.
        Dim isSel As Boolean = False
        ' The same variable is reused for a fresh buffer over the full range, so the key-range
        ' buffer is dropped here.
        bra = New MultiAreaDatar
        bra.Read(rngAllCnt, False, False)
        For p As Integer = 1 To bra.rows
            For o As Integer = 1 To bra.cols
                ' Cancelling returns before any write or backup, so the sheet is left unchanged.
                If Task.IsCancel() = True Then
                    Return
                End If
                If bra.IsInSelection(p, o) Then
                    Try
                        s = bra.rectData(p, o)?.ToString()
                        ' Empty cells are left as they are in the buffer and so are written back
                        ' unchanged.
                        If String.IsNullOrEmpty(s) = True Then
                            Continue For
                        End If
                        ' Error values are reported with their cell position and cleared to "" in
                        ' the buffer, so the write replaces them with blanks.
                        If ExcelErrorHelper.IsError(bra.rectData(p, o)) Then
                            Task.AddTip(Nq24gwLG8nXaoprOmf.CH7Xjc1qjUGAhTTkXY.A15TB28G4Q(), bra.GetReportCellInfo(p, o))
                            bra.rectData(p, o) = ""
                            Continue For
                        End If
                        ' Reset per cell: the separator goes in front of every match after the
                        ' first. For example, with keys "ab" and "cd" yielded in that order and
                        ' separator ",", the cell "xcdab" becomes "ab,cd", and "zz" becomes "".
                        ' Keys that overlap all match, so "a" and "ab" both appear for "ab".
                        strCND = ""
                        For Each key As String In dicKeys.Keys
                            ' IndexOf(String) is a case-sensitive, culture-sensitive search, and
                            ' the Option Compare Text setting does not apply to it.
                            If s.IndexOf(key) >= 0 Then
                                strCND &= If(strCND = "", "", strSepor) & key
                                isSel = True
                            End If
                        Next
                        ' Cells with no match are overwritten with "", not left with their
                        ' original text.
                        bra.rectData(p, o) = strCND
                    Catch ex As Exception
                        ' When an exception is raised, the warning is recorded against that cell
                        ' and the loop goes on to the next one. The buffer value keeps whatever it
                        ' held when the exception was thrown.
                        Task.AddWarning(ResText.FormatArray(Nq24gwLG8nXaoprOmf.CH7Xjc1qjUGAhTTkXY.WtpqHyxyhj(), nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(187294), ex.Message), bra.GetReportCellInfo(p, o))
                    End Try
                End If
            Next
        Next
        If isSel = True Then
            ' The write range is resolved from the target before the backup, so the backup covers
            ' exactly the cells that Write will change.
            rngTarget = bra.GetWriteRange(rngTarget)
            Backup.Backup_Rng(rngTarget)
            bra.Write(rngTarget, False)
            ' Commits the backup, labelled with the form caption plus the tpKey page text; it must
            ' follow the Write so the entry matches the changed cells.
            Backup.Backup_DoOK(Me.Text & tpKey.Text)
        Else
            ' No key was found in any cell, so only a tip is shown and the sheet stays untouched.
            Task.AddTip(Nq24gwLG8nXaoprOmf.CH7Xjc1qjUGAhTTkXY.Ivp4pQ5nmTE())
        End If
    End Sub

    ''' <summary>
    ''' One handler serves the close buttons on every option page.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFontClose.Click, btnTypeClose.Click, btnTypeClose2.Click, btnSepClose.Click, btnCloseKey.Click
        Me.Close()
    End Sub

    Private Sub cmbDir1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDir1.SelectedIndexChanged
        ' This and the handlers that follow only redraw the preview, so changing one option
        ' control has no effect on the sheet until a run.
        refreshSample()
    End Sub

    Private Sub nb1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nb1.ValueChanged
        refreshSample()
    End Sub

    Private Sub cmbType1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbType1.SelectedIndexChanged
        refreshSample()
    End Sub

    Private Sub ckSign11_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckSign11.CheckedChanged
        refreshSample()
    End Sub

    Private Sub ckSign12_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckSign12.CheckedChanged
        refreshSample()
    End Sub

    Private Sub cmbSign1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSign1.TextChanged
        refreshSample()
    End Sub

    Private Sub rdS1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdS1.CheckedChanged
        refreshSample()
    End Sub

    Private Sub rdS2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdS2.CheckedChanged
        refreshSample()
    End Sub

    Private Sub rdE1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdE1.CheckedChanged
        refreshSample()
    End Sub

    Private Sub rdE2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdE2.CheckedChanged
        refreshSample()
    End Sub

    Private Sub cmbDirS1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDirS1.SelectedIndexChanged
        refreshSample()
    End Sub

    Private Sub cmbDirS2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDirS2.SelectedIndexChanged
        refreshSample()
    End Sub

    Private Sub cmbDirE1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDirE1.SelectedIndexChanged
        refreshSample()
    End Sub

    Private Sub cmbDirE2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDirE2.SelectedIndexChanged
        refreshSample()
    End Sub

    Private Sub nbS1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nbS1.ValueChanged
        refreshSample()
    End Sub

    Private Sub nbS2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nbS2.ValueChanged
        refreshSample()
    End Sub

    Private Sub nbE1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nbE1.ValueChanged
        refreshSample()
    End Sub

    Private Sub nbE2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nbE2.ValueChanged
        refreshSample()
    End Sub

    Private Sub cmbTypeS1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTypeS1.SelectedIndexChanged
        refreshSample()
    End Sub

    Private Sub cmbTypeS2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTypeS2.SelectedIndexChanged
        refreshSample()
    End Sub

    Private Sub cmbTypeE1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTypeE1.SelectedIndexChanged
        refreshSample()
    End Sub

    Private Sub cmbTypeE2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTypeE2.SelectedIndexChanged
        refreshSample()
    End Sub

    Private Sub ckSign21_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckSign21.CheckedChanged
        refreshSample()
    End Sub

    Private Sub ckSign22_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckSign22.CheckedChanged
        refreshSample()
    End Sub

    Private Sub cmbSign2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSign2.TextChanged
        refreshSample()
    End Sub

    Private Sub ckPre2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckPre2.CheckedChanged
        refreshSample()
    End Sub

    Private Sub ckEnd2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckEnd2.CheckedChanged
        refreshSample()
    End Sub

    Private Sub txtStart_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtStart.TextChanged
        refreshSample()
    End Sub

    ''' <summary>
    ''' One handler covers both the start and end number boxes.
    ''' </summary>
    Private Sub nbNo_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nbEndNo.ValueChanged, nbStartNo.ValueChanged
        refreshSample()
    End Sub

    Private Sub txtEnd_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEnd.TextChanged
        refreshSample()
    End Sub

    Private Sub ckPre3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckPre3.CheckedChanged
        refreshSample()
    End Sub

    Private Sub ckEnd3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckEnd3.CheckedChanged
        refreshSample()
    End Sub

    Private Sub cmbSepor3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSepor3.TextChanged
        refreshSample()
    End Sub

    Private Sub cmbStrigt_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbStrigt.SelectedIndexChanged

    End Sub

    Private Sub GroupBox2_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox2.Enter

    End Sub

    ''' <summary>
    ''' Plain public-field holder for loop settings and counters, with a parameterless constructor
    ''' and no behaviour of its own.
    ''' </summary>
    Private Class LoopOptions
        Public rdSngBySign As Boolean
        Public debugLv As Integer
        Public RangeSelectionMode As Integer
        Public CheckFunc As Integer
        Public updateUI As Boolean
        Public curLoopCount As Integer
        Public maxLoopCount As Integer
        Public loopCount As Integer
        Public AddSourceCol As Boolean
        Public tempResultColsStr As String
        Public AddResult2NewCol As Boolean
        Public ignoreCopyError As Boolean

        Public Sub New()
            MyBase.New()
        End Sub
    End Class

    ''' <summary>
    ''' Plain public-field holder for workbook and sheet backup identifiers, file paths, rebuild
    ''' flags and backup data text.
    ''' </summary>
    Private Class BackupInfo
        Public workbok_idBackup As Integer
        Public workbookBackupNewFilePath As String
        Public sheet_idBackup As Integer
        Public sheetBackupNewFilePath As String
        Public needUpdateBackupSheet As Boolean
        Public needRebuildBackupSheet As Boolean
        Public backData As String

        Public Sub New()
            MyBase.New()
        End Sub
    End Class

    ''' <summary>
    ''' Plain public-field holder for per-run flags and values, such as the last sheet and address
    ''' processed, margins and matching switches.
    ''' </summary>
    Private Class RunState
        Public isRedLineRng As Boolean
        Public runedSheet As String
        Public runedAddress As String
        Public looped As Boolean
        Public MarginRight As Integer
        Public canUpdateValue As Boolean
        Public MarginBottom As Integer
        Public strikeThrough As Boolean
        Public isInvalidStr As Boolean
        Public dealpresetrng As Boolean
        Public Asc_FullHalfChar As Boolean
        Public Asc_FullHalfNO As Boolean
        Public fastMode As Boolean
        Public notfoundCombineSheetName As Boolean
        Public checking As Boolean
        Public findInCheck As Boolean
        Public skipHidden As Boolean
        Public ignoreCase As Boolean
        Public strParma As String

        Public Sub New()
            MyBase.New()
        End Sub
    End Class

End Class
End Namespace
