' Extracts parts of Excel cell text and writes them to an output range the user picks: either the
' text between a before-keyword and an after-keyword, or the characters whose font matches chosen
' attributes. The button handlers check the source range, ask for the output range, put the form's
' options into a parameter object and call a worker routine. Each worker reads the source into a
' MultiAreaDatar and rewrites each selected cell's value in memory. It then backs up the output
' area, writes to it and completes the backup. The font worker first tests each cell's font as a
' whole and scans character by character only when the formatting inside the cell is mixed. Option
' Compare Text makes string comparisons with = and <> case-insensitive, but String.IndexOf keyword
' searches stay case-sensitive.
Option Compare Text

Imports VelnoMex.Component
Imports VelnoMex.Constant
Imports VelnoMex.Utils
Imports Microsoft.Office.Interop

Namespace VelnoMex
Partial Public Class GetTargetText_Form
    Inherits Component.MyForm

    Private KeyFont As List(Of String)

    '模式1：关键字后面所有
    'A：关键字单元格
    'B：目标单元格
    Private Sub DoFindAllBehindKeyText(ByVal A As Excel.Range, ByVal B As Excel.Range, ByVal args As FindText_Para)
        ' The wait display is used only when the source has more than GLB.WaitShowMinCount cells.
        ' Task.IsCancel is checked for each cell, and a cancel leaves without writing or backing
        ' up anything.
        Task.Start(AppFastType.NoEvent, A.CountLarge > GLB.WaitShowMinCount, True)

        Dim aText As String = ""

        Dim Data As New MultiAreaDatar
        Data.Read(A, False, False)

        For r As Integer = 1 To Data.rows
            For c As Integer = 1 To Data.cols
                If Task.IsCancel Then Exit Sub
                If Not Data.IsInSelection(r, c) Then Continue For

                Try
                    aText = Data.rectData(r, c)?.ToString()

                    ' Empty cells keep their empty value and are written back unchanged.
                    If String.IsNullOrEmpty(aText) Then Continue For
                    ' Error values are blanked in the output, and a tip names the cell.
                    If ExcelErrorHelper.IsError(Data.rectData(r, c)) Then
                        Task.AddTip(LangManager.单元格为错误值, Data.GetReportCellInfo(r, c))
                        Data.rectData(r, c) = "" : Continue For
                    End If

                    ' A cell with no complete before/after pair gets an empty string, not its
                    ' original text.
                    Data.rectData(r, c) = findAllBehindKeyText(aText, args)

                Catch ex As Exception
                    ' After an exception the cell keeps the value it was read with, so its
                    ' original text reaches the output.
                    Task.AddWarning(ResText.FormatArray(LangManager.Text, LangManager.获取异常, New Object() {ex.Message}), Data.GetReportCellInfo(r, c))
                End Try
            Next
        Next

        ' The backup covers exactly the area Data will write. It has to run before Write so the
        ' old values can be restored.
        Backup.Backup_RngValue(Data.GetWriteRange(B))
        Data.Write(B, False)
        Backup.Backup_DoOK(Me.Text & tpSeparator.Text)
    End Sub

    '下面为实现方法
    Private Function findAllBehindKeyText(ByVal txt As String, ByVal args As FindText_Para) As String
        Dim result As String = ""
        ' Both keywords are required; empty text or an empty keyword gives an empty result.
        If txt = "" OrElse String.IsNullOrEmpty(args.KeyWordBefore) OrElse String.IsNullOrEmpty(args.KeyWordAfter) Then Return result
        Dim findList As New List(Of String)
        Dim last_txt As Integer = 0
        ' Trace with txt "a[1]b[2]", keywords "[" and "]", both counts 1: the first pass finds "["
        ' at 1, so findIndex is 2; "]" is at 3, "1" is taken and last_txt becomes 4. The second
        ' pass searches "b[2]" and finds "[" at relative index 1, so findIndex is 4+1+1=6; "]" is
        ' at 7, "2" is taken, and last_txt 8 is past the end, so the loop stops.
        While True
            ' The before-keyword is searched in the remaining tail, so its index is relative and
            ' last_txt is added back. With KeyBeforeCount 2, the second occurrence in that tail
            ' starts the piece.
            Dim bIndex As Integer = getKeyIndex(txt.Substring(last_txt), args.KeyWordBefore, 0, args.KeyBeforeCount)
            If bIndex < 0 Then Exit While
            Dim findIndex As Integer = last_txt + bIndex + args.KeyWordBefore.Length
            ' The after-keyword is searched in the whole text from findIndex, which gives an
            ' absolute index. With KeyAfterCount n, its n-th occurrence ends the piece.
            Dim aIndex As Integer = getKeyIndex(txt, args.KeyWordAfter, findIndex, args.KeyAfterCount)
            If aIndex < 0 Then Exit While
            If aIndex < findIndex Then Exit While
            findList.Add(txt.Substring(findIndex, aIndex - findIndex))
            ' Scanning resumes after the after-keyword, so pieces never overlap. The loop ends
            ' once that keyword finishes at the last character.
            last_txt = aIndex + args.KeyWordAfter.Length
            If last_txt > txt.Length - 1 Then Exit While
            Continue While
        End While
        ' Keywords are added back only to the output pieces, and only when requested. With
        ' AttachBefore and AttachAfter, the traced example yields "[1]" & Separator & "[2]".
        For Each item As String In findList
            If args.AttachBefore Then item = args.KeyWordBefore & item
            If args.AttachAfter Then item &= args.KeyWordAfter
            result &= If(result = "", "", args.Separator) & item
        Next
        Return result
    End Function
    ''' <summary>
    ''' Returns the absolute index in txt of the keyCount-th non-overlapping occurrence of keyText
    ''' at or after beginIndex. Returns -1 if there are fewer occurrences, txt or keyText is empty,
    ''' beginIndex is negative or keyCount is below 1.
    ''' </summary>
    Private Function getKeyIndex(ByVal txt As String, ByVal keyText As String, ByVal beginIndex As Integer, ByVal keyCount As Integer) As Integer
        Dim findIndex As Integer = -1
        If txt = "" OrElse keyText = "" OrElse beginIndex < 0 OrElse keyCount <= 0 Then Return findIndex
        Dim last_txt As Integer = beginIndex
        Dim FindCount As Integer = 0
        While True
            Dim aIndex As Integer = txt.IndexOf(keyText, last_txt)
            If aIndex < 0 Then Exit While
            FindCount += 1
            If FindCount = keyCount Then Return aIndex
            ' Moving past the whole key keeps matches from overlapping. In "a,b,c" with key ","
            ' and count 2 the result is 3. In "aaa" with key "aa" and count 2, the first match is
            ' at 0, the next search starts at 2 and fails, so -1 is returned.
            last_txt = aIndex + keyText.Length
            If last_txt > txt.Length - 1 Then Exit While
            Continue While
        End While
        Return findIndex
    End Function
    'End 模式1
#Region "模式2：关键字后面-字符格式"

    '模式2：关键字后面-字符格式
    '关键字后面-字符格式
    'A：目标单元格
    Private Sub GetTargetText_FindTextAfterKey_Font(ByVal A As Excel.Range, ByVal B As Excel.Range, ByVal args As FindText_FontPara)
        Task.Start(AppFastType.NoEvent, A.CountLarge > GLB.WaitShowMinCount, True)

        Dim Data As New MultiAreaDatar
        Data.Read(A, False, False)
        For r As Integer = 1 To Data.rows
            For c As Integer = 1 To Data.cols
                If Task.IsCancel Then Exit Sub
                If Not Data.IsInSelection(r, c) Then Continue For

                '找到文本
                If String.IsNullOrEmpty(Data.rectData(r, c)?.ToString()) Then Continue For

                Try
                    If ExcelErrorHelper.IsError(Data.rectData(r, c)) Then
                        Task.AddTip(LangManager.单元格为错误值, Data.GetReportCellInfo(r, c))
                        Data.rectData(r, c) = "" : Continue For
                    End If

                    '获取单元格的单个文本的相关属性，并比较。单元格内包含多种属性时逐字符获取
                    Dim innerResult As Integer = getRangeTextFont(Data.rectRange(r, c), args)
                    If innerResult = 0 Then
                        Data.rectData(r, c) = getFontText(Data.rectRange(r, c), args)
                    ElseIf innerResult = 2 Then
                        Data.rectData(r, c) = ""
                        Continue For
                    End If
                Catch ex As Exception
                    Task.AddWarning(ResText.FormatArray(LangManager.Text, LangManager.获取异常, New Object() {ex.Message}), Data.GetReportCellInfo(r, c))
                End Try
            Next
        Next
        ' B is narrowed to the exact write area first, so the backup, the text format and the
        ' write all cover the same cells.
        B = Data.GetWriteRange(B)
        Backup.Backup_Rng(B)
        ' The text format stops extracted digits or date-like strings from being converted when
        ' they are written.
        B.NumberFormat = "@"  '文本
        Data.Write(B, False)
        Backup.Backup_DoOK(Me.Text & tpFont.Text)
    End Sub

    '下面为实现方法
    Private Function getRangeTextFont(ByVal rng As Excel.Range, ByVal args As FindText_FontPara) As Integer
        '判断单元格属性：单元格有多种属性返回0，符合返回1，不符合返回2
        Dim result As Integer = 0
        ' b turns True at the first checked attribute that matches, and every later test is
        ' skipped once it is True, so the checked attributes are joined by OR. With nothing
        ' checked the result is 2 and every non-empty cell is blanked.
        Dim b As Boolean = False
        Try
            '名称
            If args.Bl_Name Then
                '名称,单个属性判断
                If IsDBNull(rng.Font.Name) Then Return result '包含不同属性
                ' Either the combo text or the entry from fontFamilyList can match, and Option
                ' Compare Text makes the comparison case-insensitive.
                b = args.Md_Name = rng.Font.Name OrElse args.Md_NameID = rng.Font.Name
            End If

            '大小
            If Not b AndAlso args.Bl_Size Then
                '大小,单个属性判断
                If IsDBNull(rng.Font.Size) Then Return result '包含不同属性
                ' Md_Size comes from Convert.ToInt32, so a cell sized 10.5 never matches.
                b = args.Md_Size = rng.Font.Size
            End If

            '颜色
            If Not b AndAlso args.Bl_Color Then
                '颜色,单个属性判断
                If IsDBNull(rng.Font.Color) Then Return result '包含不同属性
                ' Font.Color uses the same OLE form that ColorTranslator.ToOle gives Md_Color.
                ' With Bl_ColorOther, any colour other than 0, which is black, matches.
                Dim aColor As Integer = rng.Font.Color
                If args.Bl_ColorOther Then
                    b = aColor <> 0
                Else
                    b = aColor = args.Md_Color
                End If
            End If

            '加粗
            If Not b AndAlso args.Bl_Bold Then
                '加粗,单个属性判断
                If IsDBNull(rng.Font.Bold) Then Return result '包含不同属性
                b = args.Md_Bold = rng.Font.Bold
            End If

            '斜体
            If Not b AndAlso args.Bl_Italic Then
                '斜体,单个属性判断
                If IsDBNull(rng.Font.Italic) Then Return result '包含不同属性
                b = args.Md_Italic = rng.Font.Italic
            End If

            '删除线
            If Not b AndAlso args.Bl_Strikethrough Then
                '删除线,单个属性判断
                If IsDBNull(rng.Font.Strikethrough) Then Return result '包含不同属性
                b = args.Md_Strikethrough = rng.Font.Strikethrough
            End If

            '上标
            If Not b AndAlso args.Bl_SuperScript Then
                '上标,单个属性判断
                If IsDBNull(rng.Font.Superscript) Then Return result '包含不同属性
                b = args.Md_SuperScript = rng.Font.Superscript
            End If

            '下标
            If Not b AndAlso args.Bl_Subscript Then
                '下标,单个属性判断
                If IsDBNull(rng.Font.Subscript) Then Return result '包含不同属性
                b = args.Md_Subscript = rng.Font.Subscript
            End If

            ' A DBNull on a checked attribute returns 0 earlier, but only if no earlier attribute
            ' matched. An exception is logged and also leaves 0, which sends the cell to the
            ' per-character scan.
            result = If(b, 1, 2)
        Catch ex As Exception
            Log.Err($"{Me.Text}：{NameOf(getRangeTextFont)}发生异常，{ex.ToString}")
        End Try
        Return result
    End Function

    '获取单个单元格的指定属性的文本
    Private Function getFontText(ByVal rng As Excel.Range, ByVal args As FindText_FontPara) As String
        Dim result As String = ""
        If rng.Characters Is Nothing Then Return result

        Try
            ' last_Index holds the 1-based position of the last kept character; -1 means nothing
            ' has been kept yet.
            Dim last_Index As Integer = -1
            For CharsIndex As Integer = 1 To rng.Characters.Count
                ' Characters(start, length) is 1-based, so each call gives one character with its
                ' own font.
                Dim a_Font As Excel.Characters = rng.Characters(CharsIndex, 1)
                Dim char_Bl As Boolean = False

                '名称
                If args.Bl_Name Then char_Bl = args.Md_Name = a_Font.Font.Name OrElse args.Md_NameID = a_Font.Font.Name

                '大小
                If Not char_Bl AndAlso args.Bl_Size Then char_Bl = args.Md_Size = a_Font.Font.Size

                '颜色
                If Not char_Bl AndAlso args.Bl_Color Then
                    ' Per character, the same OR logic as the whole-cell test applies, and
                    ' XlRgbColor.rgbBlack is 0, so "other colour" means the same thing in both.
                    If args.Bl_ColorOther Then
                        '其他颜色
                        char_Bl = a_Font.Font.Color <> Excel.XlRgbColor.rgbBlack
                    Else
                        char_Bl = a_Font.Font.Color = args.Md_Color
                    End If
                End If

                '加粗
                If Not char_Bl AndAlso args.Bl_Bold Then char_Bl = args.Md_Bold = a_Font.Font.Bold

                '斜体
                If Not char_Bl AndAlso args.Bl_Italic Then char_Bl = args.Md_Italic = a_Font.Font.Italic

                '删除线
                If Not char_Bl AndAlso args.Bl_Strikethrough Then char_Bl = args.Md_Strikethrough = a_Font.Font.Strikethrough

                '上标
                If Not char_Bl AndAlso args.Bl_SuperScript Then char_Bl = args.Md_SuperScript = a_Font.Font.Superscript

                '下标
                If Not char_Bl AndAlso args.Bl_Subscript Then char_Bl = args.Md_Subscript = a_Font.Font.Subscript

                If char_Bl Then
                    ' Adjacent matching characters form one run, and the separator goes only
                    ' between runs. With "AbCD" where A, C and D are bold and Separator ",", the
                    ' result is "A,CD".
                    result &= If(last_Index = -1 OrElse last_Index = CharsIndex - 1, "", args.Separator) & a_Font.Text
                    last_Index = CharsIndex
                End If

                ' Drops the reference to this character's COM object before the next one is
                ' fetched.
                a_Font = Nothing
            Next
        Catch ex As Exception
            ' After an exception, the characters collected so far are still returned.
            Log.Err(Me.Text & NameOf(getFontText) & "发生异常，" & ex.ToString)
        End Try
        Return result
    End Function

#End Region

#Region "模式4：开始结束包含-字体"
    Private Sub btnFontOk_Click(sender As Object, e As EventArgs) Handles btnFontOk.Click

        If Not Task.Prepare(Text, Me, tpFont.Text, "") Then Exit Sub
        ' Exit Sub inside the Try still runs Finally, so the report is shown after each validation
        ' failure. Only a failed Task.Prepare returns without a report.
        Try
            Dim A As Excel.Range = RangeHelper.GetRangeValid(txtRngFont.GetRange)
            If A Is Nothing Then Task.ShowError(LangManager.请选择参与计算的数据区域, MsgBoxStyle.Information) : Exit Sub
            ' Merged cells are rejected before the output range is asked for.
            If CheckXl.CheckCommCondition(A) OrElse CheckXl.CheckIsMatch(A, CheckCond.合并单元格拆分N, CheckCond.不支持合并单元格N) Then
                Task.ShowError(CheckXl.CheckMsg, MsgBoxStyle.OkOnly) : Exit Sub
            End If

            Dim B As Excel.Range = Task.InputRange(LangManager.请选择存放结果的单元格, LangManager.存放结果, A.Address, 8)
            If B Is Nothing Then Task.ShowNone() : Exit Sub

            ' Each Bl_ flag turns on one test, and its Md_ value is the wanted setting. For the
            ' yes/no attributes, index 0 of the combo means True. The label's back colour is
            ' converted with ColorTranslator.ToOle into Excel's colour form.
            Dim args As New FindText_FontPara With {
                .Bl_Name = ckFontName.Checked, .Md_NameID = fontFamilyList(cmbFontFamily.SelectedIndex), .Md_Name = cmbFontFamily.Text,
                .Bl_Size = ckFontSize.Checked, .Md_Size = Convert.ToInt32(nbFontSize.Value),
                .Bl_Color = ckFontColor.Checked, .Md_Color = ColorTranslator.ToOle(lblC1.BackColor), .Bl_ColorOther = ckOtherColor.Checked,
                .Bl_Bold = ckBold.Checked, .Md_Bold = cmbBold.SelectedIndex = 0,
                .Bl_Italic = ckItalic.Checked, .Md_Italic = cmbItalic.SelectedIndex = 0,
                .Bl_Strikethrough = ckStrigt.Checked, .Md_Strikethrough = cmbStrigt.SelectedIndex = 0,
                .Bl_SuperScript = ckShang.Checked, .Md_SuperScript = cmbShang.SelectedIndex = 0,
                .Bl_Subscript = ckXia.Checked, .Md_Subscript = cmbXia.SelectedIndex = 0,
                .Separator = cmbSepor4.Text
            }
            GetTargetText_FindTextAfterKey_Font(A, B, args)
        Catch ex As Exception
            Task.AddError(ResText.FormatArray(LangManager.Text, LangManager.获取异常, New Object() {ex.Message}))
            Log.Err($"{Me.Text}：{NameOf(btnFontOk_Click)}发生异常，{ex.ToString}")
        Finally
            Task.ShowReport()
        End Try
    End Sub

    Private Sub lblC1_Click(sender As Object, e As EventArgs) Handles lblC1.Click
        Dim dlg As New ColorDialog
        If Not dlg.ShowDialog() = DialogResult.OK Then Exit Sub
        ' The label's back colour stores the choice that btnFontOk_Click reads; cancelling keeps
        ' the previous colour.
        lblC1.BackColor = dlg.Color
    End Sub
#End Region

#Region "模式5：按照关键字填写"
    Private Sub btnKeyOk_Click(sender As Object, e As EventArgs) Handles btnKeyOk.Click
        If Not Task.Prepare(Text, Me, tpKey.Text, "") Then Exit Sub
        Try
            Dim A As Excel.Range = RangeHelper.GetRangeValid(txtRngKey.GetRange)
            If A Is Nothing Then Task.ShowError(LangManager.请选择参与计算的数据区域, MsgBoxStyle.Information) : Exit Sub
            If CheckXl.CheckCommCondition(A) OrElse CheckXl.CheckIsMatch(A, CheckCond.合并单元格拆分N, CheckCond.不支持合并单元格N) Then
                Task.ShowError(CheckXl.CheckMsg, MsgBoxStyle.OkOnly) : Exit Sub
            End If

            ' The keyword range B is checked separately from the data range, and merged cells
            ' there get their own message.
            Dim B As Excel.Range = RangeHelper.GetRangeValid(txtRngFindKey.GetRange)
            If B Is Nothing Then Task.ShowError(LangManager.请选择关键字参与计算的数据区域, MsgBoxStyle.OkOnly) : Exit Sub
            If CheckXl.CheckIsMatch(B, CheckCond.不支持合并单元格N, CheckCond.合并单元格拆分N) Then
                Task.ShowError(ResText.FormatArray(LangManager.关键字合并提示, LangManager.防止关键字都被合并, New Object() {CheckXl.CheckMsg}), MsgBoxStyle.OkOnly) : Exit Sub
            End If

            ' The output prompt defaults to the data range address, and doString receives all
            ' three ranges and the separator.
            Dim C As Excel.Range = Task.InputRange(LangManager.请选择存放结果的单元格, LangManager.存放结果, A.Address, 8)
            If C Is Nothing Then Task.ShowNone() : Exit Sub

            Dim aSepor As String = cbSepor5.Text
            doString(A, B, C, aSepor)
        Catch ex As Exception
            Task.AddError(ResText.FormatArray(LangManager.Text, LangManager.获取异常, New Object() {ex.Message}))
            Log.Err($"{Me.Text}：{NameOf(btnKeyOk_Click)}发生异常，{ex.ToString}")
        Finally
            Task.ShowReport()
        End Try
    End Sub
#End Region

End Class
End Namespace
