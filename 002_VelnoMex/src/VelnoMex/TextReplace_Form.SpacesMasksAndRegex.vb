' Code behind the tabs of a text-replacement form working on Excel ranges: inserting a character
' by its code, trimming line breaks, masking the head, middle or tail of text, keyword replacement
' and regex replacement. Both range operations read the range through MultiAreaDatar and back it
' up before changing anything, then close the backup once the loop ends. Keyword replacement flows
' from ReplaceInRange, which walks Excel's Find matches, into ReplaceText, which splits each cell
' around the key, and from there into ReplaceNthKey when a numbered-key type is chosen. The
' remaining handlers show, hide, move or preset controls so each tab's options match the chosen
' mode.
Option Compare Text

Imports System.Text.RegularExpressions
Imports VelnoMex.Component
Imports VelnoMex.Constant
Imports VelnoMex.Utils
Imports Microsoft.Office.Interop

Namespace VelnoMex
Partial Public Class TextReplace_Form
    Inherits Component.MyForm

    Private Sub ToolStripMenuItem4_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem4.Click
        On Error Resume Next
        ' Cancel returns an empty string, which the trim check catches. A value like "3.5" passes
        ' IsNumeric but fails TryParse, so only whole numbers reach Chr; an out-of-range code
        ' errors inside Chr and On Error Resume Next skips the append.
        Dim usInput As String = InputBox(KeyWords.请输入编码词, KeyWords.插入编码符号, "")
        ' 按下取消，啥也不干
        If usInput.Trim() = "" Then Exit Sub
        ' 编码必须是数字
        If Not IsNumeric(usInput) Then Exit Sub
        Dim Asc As Integer
        If Not Integer.TryParse(usInput.Trim(), Asc) Then Exit Sub
        ' 追加编码字符
        Me.rtbReplaceText.AppendText(Chr(Asc))
    End Sub

    Private Sub rtbReplaceText_TextChanged(sender As Object, e As EventArgs) Handles rtbReplaceText.TextChanged
        On Error Resume Next
        ' The count is Text.Length, so it counts UTF-16 code units, not visible characters.
        lblCount2.Text = CStr(Utils.ResText.FormatArray(KeyWords.字符数, "", New Object() {Me.rtbReplaceText.Text.Length}))
    End Sub

    Private Function TrimLineBreaks(SourceStr As String, CutType As Integer) As String
        TrimLineBreaks = ""
        Try
            Dim HeadStr As String = "", MidStr As String = "", ResultStr As String = "", TailStr As String = ""

            ' Leading whitespace (spaces, tabs, line breaks) is set aside in HeadStr, and trailing
            ' whitespace in TailStr, so only the inner text is rewritten and the outer padding is
            ' restored unchanged.
            Dim SourceRTrim As String = SourceStr.TrimStart()
            If SourceRTrim.Length <> SourceStr.Length Then HeadStr = SourceStr.Substring(0, SourceStr.Length - SourceRTrim.Length)


            Dim SourceRTrim2 As String = SourceStr.TrimEnd()
            ' Tail is taken only when some non-whitespace text exists; for an all-whitespace
            ' string the whole thing is already in HeadStr and taking it again would double it.
            If SourceRTrim2.Length <> SourceStr.Length AndAlso SourceRTrim.Length > 0 Then TailStr = SourceStr.Substring(SourceRTrim2.Length)


            If HeadStr <> "" Or TailStr <> "" Then
                MidStr = SourceStr.Substring(HeadStr.Length, SourceStr.Length - HeadStr.Length - TailStr.Length)
            Else
                MidStr = SourceStr
            End If


            If CutType = 1 Then
                ' In Multiline mode ^ also matches right after each \n, so runs of empty lines
                ' collapse: "a\n\n\nb" becomes "a\nb".
                MidStr = Regex.Replace(MidStr, "^[\r\n]+", "", RegexOptions.Multiline)
            ElseIf CutType = 2 Then
                ' With Multiline, $ matches before a \n, so the greedy run backs off by one and
                ' keeps a single break: "a\n\n\nb" also becomes "a\nb", while a lone break is
                ' kept.
                MidStr = Regex.Replace(MidStr, "[\r\n]+$", "", RegexOptions.Multiline)
            ElseIf CutType = 3 Then
                MidStr = Regex.Replace(MidStr, "[\r\n]+$", "", RegexOptions.Multiline)
                ' Only space characters are stripped from line starts; tabs stay. Any CutType
                ' other than 1 to 3 leaves the inner text as it was.
                MidStr = Regex.Replace(MidStr, "^[ ]+", "", RegexOptions.Multiline)
            End If


            ResultStr = HeadStr & MidStr & TailStr
            TrimLineBreaks = ResultStr
        Catch ex As Exception
            Log.Err("裁剪首尾回车、空行错误：" & ex.ToString)
            ' A failure, including a Nothing input, is logged and yields an empty string rather
            ' than the original.
            TrimLineBreaks = ""
        End Try
    End Function

    Private Sub btnExitSpace_Click(sender As Object, e As EventArgs) Handles btnExitSpace.Click
        Me.Close()
    End Sub

    Private Sub rdBlankToNextLine_CheckedChanged(sender As Object, e As EventArgs) Handles rdBlankToNextLine.CheckedChanged
        On Error Resume Next
        ckMulBlankMode.Enabled = rdBlankToNextLine.Checked
    End Sub

    Private Sub rdNextLineToBlank_CheckedChanged(sender As Object, e As EventArgs) Handles rdNextLineToBlank.CheckedChanged
        On Error Resume Next
        ' Both radio handlers read rdBlankToNextLine, so the checkbox is enabled only in
        ' blank-to-next-line mode, whichever button raised the event.
        ckMulBlankMode.Enabled = rdBlankToNextLine.Checked
    End Sub

    Private Sub btnExitPH_Click(sender As Object, e As EventArgs) Handles btnExitPH.Click
        Me.Close()
    End Sub

    Private Sub rbShow_CheckedChanged(sender As Object, e As EventArgs) Handles rbShow.CheckedChanged
        Call RefreshHint()
    End Sub

    Private Function MaskText(ByVal SourceStr As String,
                                ByVal HeadOrTail As Boolean,
                                ByVal HeadLen As Integer,
                                ByVal TailLen As Integer,
                                ByVal PHType As String,
                                ByVal bAll As Boolean,
                                ByVal PHLen As Integer) As String
        Dim DestStr As String = SourceStr
        ' HeadOrTail True keeps head and tail and masks the middle; False masks head and tail and
        ' keeps the middle. Text too short to split is returned as is in keep mode, or masked
        ' whole in mask mode.
        If HeadOrTail And SourceStr.Length <= (HeadLen + TailLen) Then
            Return SourceStr
        ElseIf Not HeadOrTail And SourceStr.Length <= (HeadLen + TailLen) Then
            DestStr = If(bAll, RepeatString(PHType, PHLen), RepeatString(PHType, SourceStr.Length))
            Return DestStr
        End If

        ' Example: "13812345678", HeadLen 3, TailLen 4, "*" and bAll False give "138****5678" in
        ' keep mode and "***1234****" in mask mode. With bAll True, each masked part is exactly
        ' PHLen placeholders regardless of its length.
        If HeadOrTail Then DestStr = SourceStr.Substring(0, HeadLen) & If(bAll, RepeatString(PHType, PHLen), RepeatString(PHType, SourceStr.Length - HeadLen - TailLen)) & SourceStr.Substring(SourceStr.Length - TailLen) Else DestStr = If(bAll, RepeatString(PHType, PHLen), RepeatString(PHType, HeadLen)) & SourceStr.Substring(HeadLen, SourceStr.Length - HeadLen - TailLen) & If(bAll, RepeatString(PHType, PHLen), RepeatString(PHType, TailLen))
        Return DestStr
    End Function

    Private Function RepeatString(PHType As String, PHLen As Integer) As String
        RepeatString = ""
        Dim i As Integer
        ' A PHLen of zero or less gives an empty string; a multi-character PHType is repeated
        ' whole.
        For i = 1 To PHLen
            RepeatString = RepeatString & PHType
        Next
    End Function

    Private Sub cmbLen_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbLen.SelectedIndexChanged

        If cmbLen.Text = KeyWords.自定义 Then
            nbLen.Visible = True
        Else
            nbLen.Visible = False
        End If

    End Sub

    Private Sub cmbType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbType.SelectedIndexChanged
        ' Setting rbShow raises rbShow_CheckedChanged, and so refreshes the hint, only when it was
        ' not already checked.
        rbShow.Checked = True
        txtRplStr.Text = "(*■▲*)"
        Select Case cmbType.Text
            Case KeyWords.快速排除类型
                nbHead.SetNum(6)
                nbTail.SetNum(4)
            Case KeyWords.标题列提取
                nbHead.SetNum(3)
                nbTail.SetNum(4)
            Case KeyWords.行首提取
                nbHead.SetNum(1)
                nbTail.SetNum(0)
        End Select
    End Sub

    Private Sub RefreshKeyRange(sender As Object, e As EventArgs)
        ' Reruns the rbAll layout logic so the key-type controls match the current mode.
        rbAll_CheckedChanged(Me, EventArgs.Empty)
    End Sub

    Private Sub btnExitType_Click(sender As Object, e As EventArgs) Handles btnExitType.Click
        Me.Close()
    End Sub


    Private Sub rbAll_CheckedChanged(sender As Object, e As EventArgs) Handles rbAll.CheckedChanged
        ckStrType.Visible = rbAll.Checked
        ' Checking ckStrType fires ckStrType_CheckedChanged, so cbKeyType is hidden in all-keys
        ' mode and shown, with ckStrType hidden, otherwise.
        ckStrType.Checked = Not rbAll.Checked
        Panel3.Visible = Not rbAll.Checked
        If rbSub.Checked Then
            cbKeyType.Top = Panel3.Top
        Else
            cbKeyType.Top = ckStrType.Top
        End If
    End Sub

    Private Sub ckStrType_CheckedChanged(sender As Object, e As EventArgs) Handles ckStrType.CheckedChanged
        cbKeyType.Visible = ckStrType.Checked
    End Sub

    Private Sub cmbArea_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbArea.SelectedIndexChanged
        If cmbArea.SelectedIndex = 0 Then
            cmbReplace.Visible = True
            txtRngReplace.Visible = False
        Else
            cmbReplace.Visible = False
            txtRngReplace.Visible = True
            ' Index 0 takes one replacement text from the combo; any other choice takes
            ' replacements from a range, typed in a box laid over the combo's position.
            txtRngReplace.Location = cmbReplace.Location
        End If
    End Sub


    Private Sub AddComboHistory(ByVal cmb As ComboBox)
        Dim bNew As Boolean = True, detectStr As String = cmb.Text.Trim()
        For Each i As String In cmb.Items
            ' Under Option Compare Text this equality ignores case, so "ABC" and "abc" count as
            ' one history entry.
            If i = detectStr Then bNew = False : Exit For
        Next
        If bNew Then cmb.Items.Add(detectStr)
    End Sub

    Private Sub ReplaceInRange(ByVal rng As Excel.Range, ByVal rngReplace As Excel.Range, ByVal rplStr As String, ByVal findStr As String, ByVal reg As Integer)
        Dim mar As New MultiAreaDatar()
        mar.Read(rng, False, False)
        Backup.Backup_Rng(mar.rectRange)

        Dim nFirst As Excel.Range = Nothing
        Dim rst As String = ""
        Dim kPos = cmbKeyPos.SelectedIndex,
                kType = If(ckStrType.Checked, cbKeyType.SelectedIndex, 9),
                kAll = rbAll.Checked,
                count = Convert.ToInt32(nb1.Value)

        ' Searching after the first cell makes Excel visit that cell last; FindNext wraps around,
        ' so the loop stops when it comes back to the first found address.
        nFirst = rng.Find(findStr, rng.Cells(1, 1), Excel.XlFindLookIn.xlValues, Excel.XlLookAt.xlPart, Excel.XlSearchOrder.xlByRows, Excel.XlSearchDirection.xlNext, False)
        If (Not nFirst Is Nothing) Then
            rst = nFirst.Address()
            Dim sht = nFirst.Worksheet
            Do
                If Task.IsCancel() Then Exit Do
                Dim targetStr = nFirst.Value.ToString()
                ' Position relative to the search range: a range starting at row 5 with a match in
                ' row 7 reads rngReplace(3, 1).
                Dim reRow = nFirst.Row - rng.Row + 1
                If reg = 1 Then
                    rplStr = Convert.ToString(rngReplace(reRow, 1).Value)
                End If
                If Not ExcelErrorHelper.IsError(nFirst.Value) Then
                    nFirst.Value = ReplaceText(targetStr, findStr, rplStr, kPos, kType, count, kAll)
                Else
                    Task.AddTip(KeyWords.处理失败, sht.Name & "" & nFirst.Address() & sht.Parent.Name)
                End If
                nFirst = rng.FindNext(nFirst)
                If nFirst Is Nothing Then Exit Do
                If nFirst.Address() = rst Then Exit Do
            Loop
        End If

        Backup.Backup_DoOK(KeyWords.批量文本替换)
    End Sub

    ''' <summary>
    ''' The first listed symbol that does not occur in the target becomes a separator put in place of
    ''' every findStr, so the split gives the text between matches: two matches give three parts.
    ''' String.Replace is ordinal and ignores Option Compare Text, while Find matched without case.
    ''' </summary>
    Private Function ReplaceText(ByVal target As String, ByVal findStr As String, ByVal rplStr As String, ByVal kPos As Integer, ByVal kType As Integer, ByVal noc As Integer, ByVal includeAll As Boolean)
        Dim rst As String = "", rpl As String = "▉▦▓▥▒▤░▣▧▨▩▚▟℡↯№├┤╰╮╯┻┳┣◥⊿△ⅠⅡⅢ①②③♂♀", rpls() As String = Nothing, sp As String = ""
        For Each c In rpl
            sp = c
            If target.IndexOf(sp) < 0 Then Exit For
        Next

        ' Example with findStr "-": "a-b-c" splits into "a", "b", "c".
        rpls = target.Replace(findStr, sp).Split(sp.ToCharArray())
        Dim curreplace As String = ""
        If kPos = 0 Then
            If kType = 9 Then Return target.Replace(findStr, rplStr)
            curreplace = ReplaceNthKey(findStr, rplStr, kType, noc, includeAll)
            For i As Integer = 0 To rpls.Count - 1
                ' The key itself is rewritten once by ReplaceNthKey and the result is put back
                ' between every pair of parts.
                rst = rst & If(i = 0, rpls(i), curreplace & rpls(i))
            Next
            Return rst
        End If


        If kPos = 1 Then
            For i As Integer = 0 To rpls.Count - 2
                If kType = 9 Then
                    curreplace = rplStr
                Else
                    curreplace = ReplaceNthKey(rpls(i), rplStr, kType, noc, includeAll)
                End If
                ' Position 1 rewrites the text before each key: "a-b-c" with plain replacement "X"
                ' gives "X-X-c". The last part, which has no key after it, is appended untouched.
                rst = rst & curreplace & findStr
            Next
            rst = rst & rpls(rpls.Count - 1)
            Return rst
        End If


        If kPos = 2 Then
            rst = rpls(0)
            For i As Integer = 1 To rpls.Count - 1
                If kType = 9 Then
                    curreplace = rplStr
                Else
                    curreplace = ReplaceNthKey(rpls(i), rplStr, kType, noc, includeAll)
                End If
                ' Position 2 rewrites the text after each key: "a-b-c" gives "a-X-X". Any other
                ' kPos returns an empty string.
                rst = rst & findStr & curreplace
            Next
            Return rst
        End If
        Return rst

    End Function

    Private Function ReplaceNthKey(ByVal target As String, ByVal per As String, ByVal kType As Integer, ByVal noc As Integer, ByVal includeAll As Boolean) As String
        Dim rst As String = ""
        ' Each pattern accepts a run of its characters only when ",,," follows, via the lookahead.
        ' Only kType 0 to 3 build a rule.
        Dim Numric As String = "\d+(?=\,\,\,)",
            capital As String = "[ＩⅠⅡⅢ]+(?=\,\,\,)",
            lower As String = "[i|ⅰⅱⅲiii]+(?=\,\,\,)",
            cnchar As String = "[一二三]+(?=\,\,\,)",
            rule As Regex = Nothing
        Select Case kType
            Case 0
                rule = New Regex(Numric)
            Case 1
                rule = New Regex(capital)
            Case 2
                rule = New Regex(lower)
            Case 3
                rule = New Regex(cnchar)
        End Select
        Dim matchString As MatchCollection = rule.Matches(target)

        If includeAll Then
            rst = rule.Replace(target, per)
            Return rst
        ElseIf noc > matchString.Count Then
            ' Asking for a match beyond the last one leaves the text unchanged. A noc of 0 skips
            ' the loop and puts per in front of the whole text.
            Return target
        End If
        Dim mark As String = ""
        For i As Integer = 0 To noc - 1
            mark = matchString(i).Value
            ' Each step copies the text before the current match and cuts the match off target, so
            ' the previous match's value is put back first. Example: "1,,,2,,,3,,," with noc 2 and
            ' per "X" becomes "1,,,X,,,3,,,".
            rst = rst & If(i > 0, matchString(i - 1).Value, "") & target.Substring(0, target.IndexOf(mark))
            target = target.Substring(target.IndexOf(mark) + mark.Length)
        Next
        rst = rst & per & target
        Return rst

    End Function

    Private Sub btnExitRE_Click(sender As Object, e As EventArgs) Handles btnExitRE.Click
        Me.Close()
    End Sub

    Private Sub cmbArea1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbArea1.SelectedIndexChanged
        If cmbArea1.SelectedIndex = 0 Then
            cmbReplaceRE.Visible = True
            tbRngReplaceRE.Visible = False
        Else
            cmbReplaceRE.Visible = False
            tbRngReplaceRE.Visible = True
            tbRngReplaceRE.Location = cmbReplaceRE.Location
        End If
    End Sub

    Private Sub RegexReplaceInRange(ByVal rule As Regex, ByVal rng As Excel.Range, ByVal rngReplace As Excel.Range, ByVal rplStr As String, ByVal reg As Integer)
        Dim mar As New MultiAreaDatar()
        mar.Read(rng, False, False)
        Backup.Backup_Rng(mar.rectRange)
        Dim rows As Integer = mar.rows
        Dim cols As Integer = mar.cols
        For r As Integer = 1 To rows
            For c As Integer = 1 To cols
                ' Cancelling leaves before mar.Write, so none of the in-memory changes reach the
                ' sheet, and the backup is not closed.
                If Task.IsCancel() Then Exit Sub
                ' The rectangle bounds all areas of the selection; cells outside the actual areas
                ' are skipped.
                If Not mar.IsInSelection(r, c) Then Continue For
                Try
                    Dim cellStr As String = mar.rectData(r, c)?.ToString()
                    If String.IsNullOrEmpty(cellStr) Then Continue For
                    If ExcelErrorHelper.IsError(mar.rectData(r, c)) Then
                        Task.AddTip(KeyWords.处理失败, mar.GetReportCellInfo(r, c))
                        ' Error cells are reported and dropped from the selection flags rather
                        ' than replaced.
                        mar.RemoveSelectionFlag(r, c)
                        Continue For
                    End If
                    ' With reg = 1 the replacement comes from the same row of the first column of
                    ' rngReplace, counted from the top of the rectangle.
                    If reg = 1 Then rplStr = Convert.ToString(rngReplace(r, 1).Value)
                    mar.rectData(r, c) = rule.Replace(cellStr, rplStr)
                Catch ex As Exception
                    ' A failing cell is reported and the loop goes on with the next one.
                    Task.AddError(CStr(Utils.ResText.FormatArray(KeyWords.正则替换错误, "", New Object() {ex.Message})), mar.GetReportCellInfo(r, c))
                End Try
            Next
        Next
        ' All changes are written back in one call after the loop rather than cell by cell.
        mar.Write(mar.rectRange, False)
        Backup.Backup_DoOK(KeyWords.正则替换)
    End Sub

    Private Sub btnExitTF_Click(sender As Object, e As EventArgs) Handles btnExitTF.Click
        Me.Close()
    End Sub

    Private Sub rbTxtKey_CheckedChanged(sender As Object, e As EventArgs) Handles rbTxtKey.CheckedChanged
        cmbTxtKey.Enabled = rbTxtKey.Checked
        ' Both enable states follow their own radio button, so this one handler updates the
        ' text-key and regex inputs together when the pair switches.
        tbReg.Enabled = rbTxtReg.Checked
    End Sub
End Class
End Namespace
