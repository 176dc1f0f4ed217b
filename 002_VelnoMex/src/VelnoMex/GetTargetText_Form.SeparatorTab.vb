' Cuts a piece out of each cell's text, between a start position and an end position found by
' regular-expression matches, and runs the separator tab's preview and OK button. WorkingOnCutData
' reads the range into MultiAreaDatar and asks GetPosIndex twice per non-empty cell, once for the
' start and once for the end. It keeps the inclusive substring between them and writes the whole
' block back after backing up the target. GetPosIndex and GetSepPosIndex build a pattern from the
' options, count matches from the left or the right, and turn the chosen match into a character
' index. ShowSepPreview and btnSepOk_Click both build a FindText_Para from the same tab controls,
' one for a single-text preview and one for a full run into a chosen output range. Option Compare
' Text makes the = and <> string comparisons below text-based and case-insensitive.
Option Compare Text

Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions
Imports Microsoft.Office.Interop.Excel
Imports VelnoMex.Component
Imports VelnoMex.Constant
Imports VelnoMex.Utils

Namespace VelnoMex
Partial Public Class GetTargetText_Form
    Inherits Component.MyForm

    ''' <summary>
    ''' Fallback text for the preview, used when the range box gives no usable non-blank first cell.
    ''' </summary>
    Private sampleText As String

    ''' <summary>
    ''' 处理截数
    ''' </summary>
    Private Sub WorkingOnCutData(ByVal searchRange As Range, ByVal outputRange As Range, ByVal opt As CopyTableOption)

        Dim nowStartPos As Int32
        Dim nowEndPos As Int32

        ' The second argument compares the cell count with GLB.WaitShowMinCount, so small ranges
        ' and large ranges are started differently.
        Task.Start(AppFastType.Selection, searchRange.CountLarge > GLB.WaitShowMinCount, True)

        Dim s1 = ""

        Dim rd As New MultiAreaDatar
        rd.Read(searchRange, False, False)
        For row = 1 To rd.rows
            For col = 1 To rd.cols
                ' Cancelling returns before the write-back and backup below, so a cancelled run
                ' leaves the sheet unchanged.
                If Task.IsCancel() Then
                    Return
                End If

                ' Cells of the rectangular buffer that lie outside the real selection are left as
                ' read.
                If Not rd.IsInSelection(row, col) Then
                    Continue For
                End If
                Try
                    s1 = If(rd.rectData(row, col), "")
                    If String.IsNullOrEmpty(s1) Then
                        Continue For
                    End If
                    ' Error values are reported with their cell address and blanked, so they are
                    ' not cut.
                    If ExcelErrorHelper.IsError(rd.rectData(row, col)) Then
                        Task.AddTip(ResText.Err, rd.GetReportCellInfo(row, col))
                        rd.rectData(row, col) = ""
                        Continue For
                    End If

                    ' Both indices are inclusive character positions into s1. Either one is -1
                    ' when its match is not found.
                    nowStartPos = GetPosIndex(s1, True, opt)
                    nowEndPos = GetPosIndex(s1, False, opt)
                    ' If the matches fall at index 2 and index 5 with length 1, and neither end is
                    ' included, then start = 2+1 = 3 and end = 5-1 = 4. Substring(3, 2) keeps the
                    ' two characters between the matches. An end before the start, or a missing
                    ' match, blanks the cell.
                    If nowStartPos >= 0 AndAlso nowEndPos >= nowStartPos Then
                        rd.rectData(row, col) = s1.Substring(nowStartPos, nowEndPos - nowStartPos + 1)
                    Else
                        rd.rectData(row, col) = ""
                    End If
                Catch ex As Exception
                    ' A failing cell is only warned about. Its buffer value stays as read and is
                    ' written back unchanged.
                    Task.AddWarning(ResText.FormatArray(ResText.ErrInvoke, "", ex.Message), rd.GetReportCellInfo(row, col))
                End Try
            Next
        Next

        '回写数据
        outputRange = rd.GetWriteRange(outputRange)
        ' The target is backed up before Write so that Backup_DoOK can register an undo step under
        ' the form and tab title.
        Backup.Backup_RngValue(outputRange)
        rd.Write(outputRange, False)

        Backup.Backup_DoOK(Me.Text & tpType1.Text)

    End Sub

    ''' <summary>
    ''' isStart为true时获取开始位置的索引值，isStart为false时获取结束位置的索引值
    ''' </summary>
    Private Function GetPosIndex(ByVal s As String, ByVal isStart As Boolean, ByVal opt As CopyTableOption) As Int32

        If s = "" Then
            Return -1
        End If

        Dim nIndex As Int32 = -1
        Dim regexStr = ""
        ' Not binds tighter than And, and And binds tighter than Or, so this reads (isStart And
        ' StartAfter) Or (Not isStart And EndAfter). The same grouping picks the start options or
        ' the end options in the tests below.
        Dim minSpace = If(isStart And opt.StartAfter Or Not isStart And opt.EndAfter, ANY_SPACES, "")
        If isStart And opt.StartType = 0 OrElse Not isStart And opt.EndType = 0 Then
            regexStr = STR_CONTAIN & ESCAPE_CHAR & SearchRangeHelper.AfterChars & minSpace
        ElseIf isStart And opt.StartType = 1 OrElse Not isStart And opt.EndType = 1 Then
            regexStr = STR_CONTAIN & ESCAPE_CHAR & SearchRangeHelper.BeforeChars & minSpace
        Else
            ' Any type other than 0 or 1 builds its pattern from the user's separator list.
            Dim str1 = ESCAPE_CHAR & SearchRangeHelper.AfterChars
            If opt.Separators <> "" Then
                ' Each escape-prefixed special character in Separators is re-prefixed with
                ' ESCAPE_CHAR_ACTOR. Each Replace works on the previous result, so the order of
                ' these calls affects the final pattern.
                str1 = str1 & opt.Separators.Replace(ESCAPE_CHAR & ESCAPE_CHAR, ESCAPE_CHAR_ACTOR & ESCAPE_CHAR_ACTOR).Replace(ESCAPE_CHAR & IF_CHAR,
            ESCAPE_CHAR_ACTOR & IF_CHAR).Replace(ESCAPE_CHAR & SEP_CHAR, ESCAPE_CHAR_ACTOR & SEP_CHAR).Replace(ESCAPE_CHAR & END_SEP_CHAR, ESCAPE_CHAR_ACTOR & END_SEP_CHAR)
            End If
            ' The branches below differ only in the lookahead and suffix that are added after
            ' str1.
            If isStart And opt.StartAfter Or Not isStart And opt.EndAfter Then   '截取之后的
                If opt.DiffLevel Then  '不同层级
                    Dim str2 = ESCAPE_CHAR & ESCAPE_CHAR & opt.Separators.Replace(ESCAPE_CHAR & ESCAPE_CHAR, ESCAPE_CHAR_ACTOR & ESCAPE_CHAR_ACTOR).Replace(ESCAPE_CHAR & IF_CHAR,
            ESCAPE_CHAR_ACTOR & IF_CHAR).Replace(ESCAPE_CHAR & SEP_CHAR, ESCAPE_CHAR_ACTOR & SEP_CHAR).Replace(ESCAPE_CHAR & END_SEP_CHAR, ESCAPE_CHAR_ACTOR & END_SEP_CHAR) & ESCAPE_CHAR & SEP
                    Dim str3 = str2 & ">" & str1 & "(?!" & ESCAPE_CHAR & SEP_CHAR & ")" & ANY_ANY
                    Dim str4 = str2 & ">" & str1 & "" & str1 & ESCAPE_CHAR & SEP
                    regexStr = STR_CONTAIN & "(?!(" & str4 & "|" & str3 & "))" & END_SUFFIX
                Else
                    regexStr = ESCAPE_CHAR & ESCAPE_CHAR & str1 & "(?!" & ESCAPE_CHAR & SEP_CHAR & ")" & ANY_ANY
                End If
            Else    '截取之前的
                If opt.DiffLevel Then   '不同层级
                    regexStr = ESCAPE_CHAR & ESCAPE_CHAR & str1 & "(?=" & ESCAPE_CHAR & SEP & NOT_CONTAIN & ESCAPE_CHAR & SEP & ")"
                Else
                    regexStr = ESCAPE_CHAR & ESCAPE_CHAR & str1 & ESCAPE_CHAR & IF_CHAR
                End If
            End If
        End If

        ' Separators come from user input, so a malformed pattern throws here. WorkingOnCutData
        ' catches that per cell as a warning.
        Dim re = New Regex(regexStr)
        Dim ms As MatchCollection = re.Matches(s)

        ' A direction of 0 counts matches from the left. Any other value counts from the right.
        Dim matchNum = If(isStart, opt.StartDirection, opt.EndDirection)
        ' wordNum is 1-based. A value of 0, or one larger than the match count, never equals
        ' curNum, so nIndex stays -1.
        Dim wordNum = If(isStart, opt.StartNo, opt.EndNo)
        Dim curNum = 0

        If matchNum = 0 Then
            '从左往右
            For Each m As Match In ms
                curNum += 1
                If curNum = wordNum Then
                    ' A start that excludes the match moves past the whole match text. An included
                    ' start keeps the match's first character.
                    nIndex = m.Index
                    '第三个分节符号的索引值已获取到
                    If isStart And Not opt.IncludeStart Then
                        '跳过层级符号
                        nIndex += m.Value.Length
                    End If
                    If Not isStart Then
                        If opt.IncludeEnd Then
                            '包括
                            nIndex += m.Value.Length - 1
                        Else
                            ' An excluded end stops one character before the match begins. An
                            ' included end, further up, points at the match's last character, so a
                            ' match at index 5 with length 3 gives 5+3-1 = 7.
                            nIndex -= 1
                        End If
                    End If
                    Exit For
                End If
            Next
        Else
            '从右往左
            For i As Int32 = ms.Count - 1 To 0 Step -1
                curNum += 1
                If curNum = wordNum Then
                    ' Walking i downward makes curNum 1 the last match in the string.
                    Dim m As Match = ms(i)
                    nIndex = m.Index
                    '第三个分节符号的索引值已获取到
                    If isStart And Not opt.IncludeStart Then
                        nIndex += m.Value.Length
                    End If
                    If Not isStart Then
                        If opt.IncludeEnd Then
                            '包括
                            nIndex += m.Value.Length - 1
                        Else
                            nIndex -= 1
                        End If
                    End If
                    Exit For
                End If
            Next
        End If
        Return nIndex
    End Function

    ''' <summary>
    ''' Works like GetPosIndex, but the type, direction, count, level flag, separators and include
    ''' flag are passed in one by one instead of read from a CopyTableOption.
    ''' </summary>
    Private Function GetSepPosIndex(ByVal s As String, ByVal isStart As Boolean, ByVal sepType As Int32, ByVal direction As Int32, ByVal typeText As String, ByVal wordNum As Int32, ByVal isDiffLevel As Boolean, ByVal separators As String, ByVal isInclude As Boolean) As Int32

        If s = "" Then
            Return -1
        End If

        Dim nIndex As Int32 = -1
        Dim regexStr = ""
        If sepType = 0 Then
            ' The typeText comparisons follow Option Compare Text. A typeText matching none of the
            ' resource strings leaves regexStr unchanged.
            If typeText = ResText.CustomChars Then
                Dim str1 = ESCAPE_CHAR & SearchRangeHelper.AfterChars
                If separators <> "" Then
                    str1 = str1 & separators.Replace(ESCAPE_CHAR & ESCAPE_CHAR, ESCAPE_CHAR_ACTOR & ESCAPE_CHAR_ACTOR).Replace(ESCAPE_CHAR & IF_CHAR,
            ESCAPE_CHAR_ACTOR & IF_CHAR).Replace(ESCAPE_CHAR & SEP_CHAR, ESCAPE_CHAR_ACTOR & SEP_CHAR).Replace(ESCAPE_CHAR & END_SEP_CHAR, ESCAPE_CHAR_ACTOR & END_SEP_CHAR)
                End If
                If isDiffLevel Then
                    Dim str2 = ESCAPE_CHAR & ESCAPE_CHAR & separators.Replace(ESCAPE_CHAR & ESCAPE_CHAR, ESCAPE_CHAR_ACTOR & ESCAPE_CHAR_ACTOR).Replace(ESCAPE_CHAR & IF_CHAR,
            ESCAPE_CHAR_ACTOR & IF_CHAR).Replace(ESCAPE_CHAR & SEP_CHAR, ESCAPE_CHAR_ACTOR & SEP_CHAR).Replace(ESCAPE_CHAR & END_SEP_CHAR, ESCAPE_CHAR_ACTOR & END_SEP_CHAR) & ESCAPE_CHAR & SEP
                    Dim str3 = str2 & ">" & str1 & "(?!" & ESCAPE_CHAR & SEP_CHAR & ")" & ANY_ANY
                    Dim str4 = str2 & ">" & str1 & "" & str1 & ESCAPE_CHAR & SEP
                    regexStr = STR_CONTAIN & "(?!(" & str4 & "|" & str3 & "))" & END_SUFFIX
                Else
                    regexStr = ESCAPE_CHAR & ESCAPE_CHAR & str1 & "(?!" & ESCAPE_CHAR & SEP_CHAR & ")" & ANY_ANY
                End If
            ElseIf typeText = ResText.AfterCharsType Then
                regexStr = ""
            ElseIf typeText = ResText.BeforeCharsType Then
                regexStr = ""
            End If
        ElseIf sepType = 1 Then
            If typeText = ResText.CustomChars Then
                Dim str1 = ESCAPE_CHAR & SearchRangeHelper.AfterChars
                If separators <> "" Then
                    str1 = str1 & separators.Replace(ESCAPE_CHAR & ESCAPE_CHAR, ESCAPE_CHAR_ACTOR & ESCAPE_CHAR_ACTOR).Replace(ESCAPE_CHAR & IF_CHAR,
            ESCAPE_CHAR_ACTOR & IF_CHAR).Replace(ESCAPE_CHAR & SEP_CHAR, ESCAPE_CHAR_ACTOR & SEP_CHAR).Replace(ESCAPE_CHAR & END_SEP_CHAR, ESCAPE_CHAR_ACTOR & END_SEP_CHAR)
                End If
                If isDiffLevel Then
                    regexStr = ESCAPE_CHAR & ESCAPE_CHAR & str1 & "(?=" & ESCAPE_CHAR & SEP & NOT_CONTAIN & ESCAPE_CHAR & SEP & ")"
                Else
                    regexStr = ESCAPE_CHAR & ESCAPE_CHAR & str1 & ESCAPE_CHAR & IF_CHAR
                End If
            ElseIf typeText = ResText.AfterCharsType Then
                regexStr = STR_CONTAIN & ESCAPE_CHAR & SearchRangeHelper.AfterChars
            ElseIf typeText = ResText.BeforeCharsType Then
                regexStr = STR_CONTAIN & ESCAPE_CHAR & SearchRangeHelper.BeforeChars
            End If
        End If

        Dim re = New Regex(regexStr)
        Dim ms As MatchCollection = re.Matches(s)

        ' Unlike GetPosIndex, a direction other than 0 or 1 matches nothing here and returns -1.
        If direction = 0 Then
            '从左往右
            Dim curNum = 0
            For Each m As Match In ms
                curNum += 1
                If curNum = wordNum Then
                    nIndex = m.Index
                    If isStart Then
                        ' For an included start, the match index is kept unchanged.
                        If isInclude Then
                        Else
                            nIndex += m.Value.Length
                        End If
                    Else
                        If isInclude Then
                            nIndex = nIndex + m.Value.Length - 1
                        Else
                            nIndex -= 1
                        End If
                    End If
                    Exit For
                End If
            Next
        ElseIf direction = 1 Then
            '从右往左
            Dim curNum = 0
            For i As Int32 = ms.Count - 1 To 0 Step -1
                curNum += 1
                If curNum = wordNum Then
                    Dim m As Match = ms(i)
                    nIndex = m.Index
                    If isStart Then
                        If isInclude Then
                        Else
                            nIndex += m.Value.Length
                        End If
                    Else
                        If isInclude Then
                            nIndex = nIndex + m.Value.Length - 1
                        Else
                            nIndex -= 1
                        End If
                    End If
                    Exit For
                End If
            Next
        End If
        Return nIndex
    End Function

    Private Sub ShowSepPreview()
        Dim srcText As String = sampleText
        Dim resultText As String = srcText
        Try
            ' Intersect with the used range returns Nothing when the range box points only at
            ' empty area. The preview then keeps the sample text.
            Dim rng As Range = txtRngSep.GetRange()
            rng = GLB.xlApp.Intersect(rng, rng.Worksheet.UsedRange)
            Dim opt As FindText_Para
            If rng IsNot Nothing Then
                Dim cellText As String = If(CallByName(rng.Cells(1, 1), "", CallType.Get), "")
                ' A blank or whitespace-only first cell also falls back to the sample text.
                If cellText.Trim() <> "" Then
                    srcText = cellText
                End If
            End If
            ' This is built the same way as in btnSepOk_Click, so the preview shows what the OK
            ' button would produce for this text.
            opt = New FindText_Para With {.KeyBeforeCount = CInt(nbStartNo.Value), .KeyWordBefore = txtStart.Text, .KeyAfterCount = CInt(nbEndNo.Value), .KeyWordAfter = txtEnd.Text, .AttachBefore = ckPre3.Checked, .AttachAfter = ckEnd3.Checked, .Separator = cmbSepor3.Text}
            resultText = findAllBehindKeyText(srcText, opt)
        Catch ex As Exception
            Log.Err(Me.Text & "" & ex.ToString())
        Finally
            ' Finally always fills both boxes. If anything above throws, rtBox2 still holds the
            ' initial sample text.
            rtBox1.Text = srcText
            rtBox2.Text = resultText
        End Try
    End Sub

    Private Sub btnSepOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSepOk.Click
        ' This return happens before the Try, so no report is shown when preparation fails.
        If Not Task.Prepare(Me.Text, Me, tpSeparator.Text, "") Then
            Return
        End If
        ' Every return inside this Try still runs Finally, so the report is shown for each
        ' validation failure.
        Try
            Dim searchRange As Range = RangeHelper.GetRangeValid(txtRngSep.GetRange())
            If searchRange Is Nothing Then
                Task.ShowError(ResText.ErrRange, MsgBoxStyle.Information, "")
                Return
            End If
            ' Multi-area ranges and ranges with merged cells are rejected, along with anything
            ' CheckCommCondition flags.
            If CheckXl.CheckCommCondition(searchRange) OrElse CheckXl.CheckIsMatch(searchRange, {CheckCond.IsMultiArea, CheckCond.HasMergeCell}) Then
                Task.ShowError(CheckXl.CheckMsg, MsgBoxStyle.OkOnly, "")
                Return
            End If
            ' Both keywords are required. The counts from the number boxes are not checked here.
            If txtStart.Text = "" Or txtEnd.Text = "" Then
                Task.ShowError(ResText.ErrInputEmpty, MsgBoxStyle.Information, "")
                Return
            End If
            ' The search range's A1 address is offered as the default output location.
            Dim outputRange As Range = Task.InputRange(ResText.SelectOutputRange, ResText.存放结果, searchRange.Address(, , XlReferenceStyle.xlA1), 8)
            If outputRange Is Nothing Then
                ' A cancelled output prompt ends quietly through ShowNone, without an error.
                Task.ShowNone()
                Return
            End If
            Dim opt = New FindText_Para With {.KeyBeforeCount = CInt(nbStartNo.Value), .KeyWordBefore = txtStart.Text, .KeyAfterCount = CInt(nbEndNo.Value), .KeyWordAfter = txtEnd.Text, .AttachBefore = ckPre3.Checked, .AttachAfter = ckEnd3.Checked, .Separator = cmbSepor3.Text}
            DoFindAllBehindKeyText(searchRange, outputRange, opt)
        Catch ex As Exception
            ' Any exception becomes an error entry in the report as well as a log line.
            Task.AddError(ResText.FormatArray(ResText.ErrInvoke, "", ex.Message))
            Log.Err(String.Format("", Me.Text, ex.ToString()))
        Finally
            Task.ShowReport()
        End Try
    End Sub
End Class
End Namespace
