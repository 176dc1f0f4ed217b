' Extracts part of each cell's text in an Excel range using a tabbed form. The preview shows the
' first cell of the chosen range, or a default sample, next to its result. The OK buttons
' transform every selected cell and write the results to a range the user picks. Range edits and
' tab switches both lead to refreshSample, which picks a preview by the selected tab index, so
' tabs 0 to 2 must stay in step with the three preview routines. Option Compare Text makes every =
' string comparison here ignore case.
Option Compare Text

Imports VelnoMex.Component
Imports VelnoMex.Constant
Imports VelnoMex.Utils
Imports FFFUNC
Imports Microsoft.Office.Interop
Imports System.Text.RegularExpressions

Namespace VelnoMex
Partial Public Class GetTargetText_Form
    Inherits Component.MyForm


    ''' <summary>
    ''' Fallback preview text for the first tab, used when no valid range is chosen or its first
    ''' cell is blank.
    ''' </summary>
    Dim _default_rng_type1 As String
    ''' <summary>
    ''' Fallback preview text for the second tab, used the same way with txtRngType2's range.
    ''' </summary>
    Dim _default_rng_type2 As String

#Region "字体"
    ''' <summary>
    ''' Family names for the English (US) language id, added in the same order as cmbFontFamily's
    ''' items, so an index in the combo box finds the matching English name here.
    ''' </summary>
    Dim fontFamilyList As List(Of String)

    ''' <summary>
    ''' Lists every installed font family; Name gives the display name and GetName(1033) gives the
    ''' name for the English (US) language id.
    ''' </summary>
    Private Sub FillFontName()
        ' Errors are skipped so that one font failing to report a name does not stop the rest of
        ' the fill.
        On Error Resume Next

        cmbFontFamily.Items.Clear()
        fontFamilyList = New List(Of String)
        Dim _fonts = New System.Drawing.Text.InstalledFontCollection()
        For Each _family In _fonts.Families
            cmbFontFamily.Items.Add(_family.Name)
            fontFamilyList.Add(_family.GetName(1033))
        Next
    End Sub

    ''' <summary>
    ''' Routes all nine font option checkboxes to one handler, so any toggle re-runs
    ''' fontTmp_changed.
    ''' </summary>
    Private Sub HandleEvent()
        AddHandler ckBold.CheckedChanged, AddressOf ckFontTmp_CheckedChanged
        AddHandler ckItalic.CheckedChanged, AddressOf ckFontTmp_CheckedChanged
        AddHandler ckFontColor.CheckedChanged, AddressOf ckFontTmp_CheckedChanged
        AddHandler ckFontName.CheckedChanged, AddressOf ckFontTmp_CheckedChanged
        AddHandler ckFontSize.CheckedChanged, AddressOf ckFontTmp_CheckedChanged
        AddHandler ckShang.CheckedChanged, AddressOf ckFontTmp_CheckedChanged
        AddHandler ckXia.CheckedChanged, AddressOf ckFontTmp_CheckedChanged
        AddHandler ckStrigt.CheckedChanged, AddressOf ckFontTmp_CheckedChanged
        AddHandler ckOtherColor.CheckedChanged, AddressOf ckFontTmp_CheckedChanged
    End Sub

#End Region

    Private Sub txtTypeRng_RangeChanged(sender As Object, e As EventArgs) Handles txtTypeRng.RangeChanged
        refreshSample()
    End Sub

    Private Sub txtRngType2_RangeChanged(sender As Object, e As EventArgs) Handles txtRngType2.RangeChanged
        refreshSample()
    End Sub

    Private Sub txtRngSep_RangeChanged(sender As Object, e As EventArgs) Handles txtRngSep.RangeChanged
        refreshSample()
    End Sub

    ''' <summary>
    ''' Redraws the preview only for tabs 0 to 2; the other tabs have no text sample, so nothing
    ''' happens there.
    ''' </summary>
    Private Sub refreshSample()
        If tabMain.SelectedIndex = 0 Then
            showTypeSample1()
        ElseIf tabMain.SelectedIndex = 1 Then
            showTypeSample2()
        ElseIf tabMain.SelectedIndex = 2 Then
            ShowSepPreview()
        End If
    End Sub

    Private Sub tabMain_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tabMain.SelectedIndexChanged

        Call tabMain_changed()
    End Sub

    ''' <summary>
    ''' Moves the sample panel onto the picture box's spot so the two share one area and only their
    ''' visibility is switched. Each case sets AcceptButton so Enter fires that tab's OK button,
    ''' then refreshes the tab's display. The handlers are called with Nothing because they ignore
    ''' their arguments.
    ''' </summary>
    Private Sub tabMain_changed()
        On Error Resume Next
        pSample.Location = New Point(PicBoxFont.Location)
        ' 按类型进行取值

        Select Case tabMain.SelectedIndex
            Case 0

                PicBoxFont.Visible = False
                pSample.Visible = True

                Me.AcceptButton = btnTypeOk
                txtTypeRng_RangeChanged(Nothing, Nothing)
            Case 1

                PicBoxFont.Visible = False
                pSample.Visible = True
                Me.AcceptButton = btnTypeOk1

                txtRngType2_RangeChanged(Nothing, Nothing)
            Case 2

                PicBoxFont.Visible = False
                pSample.Visible = True
                Me.AcceptButton = btnSepOk

                txtRngSep_RangeChanged(Nothing, Nothing)
            Case 3

                ' Tabs 3 to 5 show a fixed picture instead of a text preview.
                PicBoxFont.Visible = True
                PicBoxFont.Image = My.Resources.字体样式
                pSample.Visible = False

                Me.AcceptButton = btnFontOk


                ' Brings the option editors' visibility in line with the current checkbox states
                ' on entering the tab.
                ckFontTmp_CheckedChanged(Nothing, Nothing)
            Case 4

                PicBoxFont.Visible = True
                PicBoxFont.Image = My.Resources.文本正则
                pSample.Visible = False

                Me.AcceptButton = btnKeyOk

                ' 正则能自动出图

                Exit Sub
            Case 5
                PicBoxFont.Visible = True
                PicBoxFont.Image = My.Resources.修改中_16

                pSample.Visible = False

                ' No AcceptButton on this tab, so pressing Enter does nothing.
                Me.AcceptButton = Nothing

        End Select
    End Sub

#Region "字体"

    Private Sub fontTmp_changed()
        On Error Resume Next

        ' Each editor is shown only while its checkbox is ticked; lblC1 is hidden while
        ' ckOtherColor is ticked.
        cmbFontFamily.Visible = ckFontName.Checked
        nbFontSize.Visible = ckFontSize.Checked
        cmbBold.Visible = ckBold.Checked
        cmbItalic.Visible = ckItalic.Checked
        cmbStrigt.Visible = ckStrigt.Checked
        cmbShang.Visible = ckShang.Checked
        cmbXia.Visible = ckXia.Checked
        PanelColor.Visible = ckFontColor.Checked
        lblC1.Visible = Not ckOtherColor.Checked

        ' ckOtherColor is not in this list, so only these eight captions get the marker.
        Dim _cklist As CheckBox() = {ckFontName, ckFontSize, ckFontColor, ckBold, ckItalic, ckStrigt, ckShang, ckXia}
        For Each ck In _cklist
            ' A trailing * marks ticked options, and stripping it first keeps the marker single. A
            ' ticked "Bold*" stays "Bold*", and unticking turns it back into "Bold".
            ck.Text = IIf(ck.Checked, ck.Text.Replace("*", "") & "*", ck.Text.Replace("*", ""))
        Next

    End Sub

    Private Sub ckFontTmp_CheckedChanged(sender As Object, e As EventArgs)
        fontTmp_changed()
    End Sub

#End Region


#Region "分隔符"

    ''' <summary>
    ''' Preview for the first tab. It reads the same controls as btnTypeOk_Click and applies
    ''' getTextBySep to one sample string. Finally fills both boxes even when an error is logged,
    ''' leaving the result box empty in that case.
    ''' </summary>
    Private Sub showTypeSample1()
        Dim _sep As String = _default_rng_type1

        Dim _targetText As String = Nothing
        Try

            Dim _rng0 As Excel.Range = RangeHelper.GetRangeValid(txtTypeRng.GetRange)

            If _rng0 IsNot Nothing Then

                Dim _txt As String = _rng0.Cells(1, 1).Value2 & ""

                ' A whitespace-only first cell falls back to the default sample.
                If _txt.Trim <> "" Then _sep = _txt

            End If


            ' Index 1 means matches are counted from the end (see getTextBySep).
            Dim _begin As Integer = cmbDir1.SelectedIndex

            Dim _index As Integer = nb1.Value
            Dim _sepType As String = cmbType1.Text
            Dim _isRightSign As Boolean = ckSign11.Checked
            ' When ckSign12 is unticked, the sign text is passed as empty.
            Dim _rightSign As String = IIf(ckSign12.Checked, cmbSign1.Text, "")

            _targetText = getTextBySep(_sep, _begin, _index, _sepType, _isRightSign, _rightSign)

        Catch ex As Exception
            Log.Err(Me.Text & "；明细信息：" & ex.ToString)
        Finally
            rtBox1.Text = _sep
            rtBox2.Text = _targetText
        End Try
    End Sub


    ''' <summary>
    ''' Runs the first tab's extraction: check the source, ask for a destination, compute all
    ''' results in memory, back up the destination, then write. Every Exit Sub inside Try still
    ''' reaches Finally, so the report is shown on each path.
    ''' </summary>
    Private Sub btnTypeOk_Click(sender As Object, e As EventArgs) Handles btnTypeOk.Click

        If Not Task.Prepare(Me.Text, Me, tpType.Text, "") Then Exit Sub

        Try

            Dim _rng As Excel.Range = RangeHelper.GetRangeValid(txtTypeRng.GetRange)
            If _rng Is Nothing Then
                Task.ShowError(XlApp.MSG_RNG_INVALID(), MsgBoxStyle.Information)
                Exit Sub
            End If
            ' Rejects ranges that fail the common checks or that contain merged or locked cells.
            If CheckXl.CheckCommCondition(_rng) OrElse CheckXl.CheckIsMatch(_rng, CheckCond.是合并单元格, CheckCond.是锁定) Then
                Task.ShowError(CheckXl.CheckMsg, MsgBoxStyle.OkOnly)
                Exit Sub
            End If


            ' The source address is offered as the default destination, so results overwrite the
            ' source unless the user picks another range.
            Dim _targetRng As Excel.Range = Task.InputRange(XlApp.DESC_SEL_RESULT(), XlApp.存放结果, _rng.Address, 8)
            If _targetRng Is Nothing Then
                Task.ShowNone()
                Exit Sub
            End If


            Dim _begin As Integer = cmbDir1.SelectedIndex

            Dim _index As Integer = nb1.Value
            Dim _sepType As String = cmbType1.Text
            Dim _isRightSign As Boolean = ckSign11.Checked
            Dim _rightSign As String = IIf(ckSign12.Checked, cmbSign1.Text, "")

            ' Returns Nothing when the user cancels, so the cancel check must come before
            ' _resultArr is used.
            Dim _resultArr As MultiAreaDatar = _byfuncbysep(_rng, _begin, _index, _sepType, _isRightSign, _rightSign)

            If Task.IsCancel Then Exit Sub

            ' GetWriteRange sizes the destination to the buffer's shape before the backup and the
            ' write.
            _targetRng = _resultArr.GetWriteRange(_targetRng)

            ' Backing up before Write is what allows the old values to be restored; reversing the
            ' order would back up the new values.
            Backup.Backup_RngValue(_targetRng)
            _resultArr.Write(_targetRng, False)

            Backup.Backup_DoOK(Me.Text & tpType.Text)



        Catch ex As Exception
            Task.AddError(ResText.FormatArray(XlApp.ERR_EXCEPTION_INFO(), ex.Message))
            Log.Err(Me.Text & "；明细信息：" & ex.ToString)
        Finally
            Task.ShowReport()

        End Try

    End Sub


    ''' <summary>
    ''' Replaces each selected value in an in-memory copy of _rng with its extracted text and
    ''' returns the copy. Empty cells stay empty, and Excel error values become empty with a tip. A
    ''' cell that throws is reported as a warning and keeps its original value.
    ''' </summary>
    Private Function _byfuncbysep(_rng As Excel.Range,
                                  _begin As Integer,
                                  _index As Integer,
                                  _sepType As String,
                                  _isRightSign As Boolean,
                                  _rightSign As String) As MultiAreaDatar

        ' Progress display is requested only when the cell count exceeds GLB.WaitShowMinCount.
        Task.Start(AppFastType.单区域遍历快, _rng.CountLarge > GLB.WaitShowMinCount, True)

        Dim _targetText As String = ""

        Dim _buffer As New MultiAreaDatar

        _buffer.Read(_rng, False, False)

        ' 先处理值，避免先处理是否选中状态发生变化
        For i As Integer = 1 To _buffer.rows
            For k As Integer = 1 To _buffer.cols

                If Task.IsCancel Then Return Nothing

                ' Cells of the rectangular buffer that lie outside the selected areas are left
                ' unchanged.
                If Not _buffer.IsInSelection(i, k) Then Continue For

                Try
                    _targetText = _buffer.rectData(i, k) & ""
                    If String.IsNullOrEmpty(_targetText) Then Continue For

                    If ExcelErrorHelper.IsError(_buffer.rectData(i, k)) Then
                        Task.AddTip(XlApp.ERR_5_CELL_RNG(), _buffer.GetReportCellInfo(i, k))
                        _buffer.rectData(i, k) = ""
                        Continue For
                    End If

                    _buffer.rectData(i, k) = getTextBySep(_targetText,
                                                          _begin, _index, _sepType, _isRightSign, _rightSign)
                Catch ex As Exception
                    Task.AddWarning(ResText.FormatArray(XlApp.ERR_EXCEPTION_INFO(), ex.Message), _buffer.GetReportCellInfo(i, k))
                End Try

            Next
        Next

        Return _buffer
    End Function


    ' ok - 分隔符
    '3 参数
    Private Function getTextBySep(_str As String, _begin As Integer, _index As Integer,
                                 _sepType As String, _isRightSign As Boolean, _rightSign As String) As String
        ' Empty input returns empty at once; under Option Compare Text, the type comparisons below
        ' ignore case.
        If _str = "" Then Return ""
        Dim _targetText As String = ""

        Try
            Dim _frag As String = ""

            ' 直取各种类型
            '1,数字
            ' 2,字母
            ' 3，汉字
            If _sepType = XlApp.SEP_NUMBER() Then

                ' Builds the number pattern by string concatenation. For _rightSign "ab" with
                ' _isRightSign True, _rightSignWithDot is "abab", _buffer is "(ab)" and _frag
                ' becomes "(ab){0,abab}(ab)(abab)?". With _isRightSign False, _frag is "abab+".
                Dim _rightSignWithDot As String = IIf(String.IsNullOrEmpty(_rightSign),
                                                               "",
                                                              _rightSign &
                                                              _rightSign.Replace("\", "").Replace("^", "").Replace("$", "").Replace("-", "").Replace("+", "")
                                                      )

                If _isRightSign Then
                    Dim _buffer As String = _rightSign
                    If Not String.IsNullOrEmpty(_rightSign) Then
                        _buffer = ("(" & _rightSign.Replace("(", "").Replace(")", "").Replace("[", "").Replace("]", "") & ")")
                    End If

                    Dim _num1 As String = "{0," & _rightSignWithDot & "}"
                    Dim _num2 As String = "(" & _rightSignWithDot & ")"

                    _frag = _buffer & _num1 & _buffer & _num2 & "?"
                Else
                    _frag = _rightSignWithDot & "+"
                End If

            ElseIf _sepType = XlApp.SEP_LETTER() Then

                _frag = "[a-zA-Z]+" ' 字母
            ElseIf _sepType = XlApp.SEP_HZ() Then

                ' A Unicode range plus an explicit list of extra characters, matched as runs of
                ' one or more.
                _frag = "[\u3040-\u9FCF豈更車賈滑串句龜契金喇奈懶癩羅蘿螺裸邏樂洛烙珞落酪駱亂卵欄爛蘭鸞嵐濫藍襤拉臘蠟廊朗浪狼郎來冷勞擄櫓爐盧老蘆虜路露魯鷺碌祿綠菉錄鹿麓論壟弄籠聾牢磊賂雷壘屢樓淚漏累縷陋勒肋凜凌稜綾菱陵讀拏落諾丹寧怒率異北磻便復不泌數索參塞省葉說殺辰沈拾若掠略亮兩凉梁糧良諒量勵呂廬旅濾礪閭驪麗黎]+" ' 汉字

            ElseIf _sepType = XlApp.SEP_WORD() Then

                _frag = "[a-z-A-Z0-9]+" ' 字母 和 数字

            End If

            ' A type that matches no branch leaves _frag empty; the empty pattern yields only
            ' empty matches, so the result is empty.
            Dim _regex As Regex = New Regex(_frag)
            Dim _matchList As MatchCollection = _regex.Matches(_str)

            Dim _matchListStr As New List(Of String)

            ' token ，符合要求的数据
            ' index，第几个符合要求的数据

            Dim _tmp_index As Integer = 0

            For Each _match As Match In _matchList
                _matchListStr.Add(_match.Value)
            Next

            ' With _begin = 1 the list is reversed so _index counts from the end. For "ab12cd"
            ' with the letter type, the matches are ab and cd. _index 1 gives "ab", or "cd" when
            ' _begin is 1.
            If _begin = 1 Then _matchListStr.Reverse()


            ' _index is 1-based; zero, negative values or values past the match count leave the
            ' result empty.
            For Each _tmp As String In _matchListStr
                _tmp_index += 1

                If _tmp_index = _index Then
                    _targetText = _tmp
                    Exit For
                End If
            Next

        Catch ex As Exception
            ' Any failure, such as an invalid pattern built from the sign text, is logged and the
            ' empty result is returned.
            Log.Err("位置转换出错 -- " & ex.ToString)
        End Try

        Return _targetText
    End Function

#End Region

#Region "文本正则取值 - 兼容 E版取自"

    ''' <summary>
    ''' Preview for the second tab. The ticked radio button in each of the start and end groups
    ''' decides which set of controls fills CopyTableOption. GetPosIndex then turns those options
    ''' into start and end character positions in the sample.
    ''' </summary>
    Private Sub showTypeSample2()
        Dim _sep As String = _default_rng_type2
        Dim _targetText As String = Nothing

        Try

            Dim _rng As Excel.Range = RangeHelper.GetRangeValid(txtRngType2.GetRange)

            If _rng IsNot Nothing Then

                Dim _txt As String = _rng.Cells(1, 1).Value2 & ""

                If _txt.Trim <> "" Then _sep = _txt

            End If

            '' 取前后
            Dim _key_info As New CopyTableOption
            ' 假设分隔符存在
            '1) 开始匹配
            If rdS1.Checked Then
                _key_info.StartAfter = True
                _key_info.StartDirection = cmbDirS1.SelectedIndex
                _key_info.StartNo = nbS1.Value
                _key_info.StartType = cmbTypeS1.SelectedIndex
            Else
                _key_info.StartAfter = False
                _key_info.StartDirection = cmbDirS2.SelectedIndex
                _key_info.StartNo = nbS2.Value
                _key_info.StartType = cmbTypeS2.SelectedIndex
            End If

            '2）结束匹配
            If rdE1.Checked Then
                _key_info.EndAfter = True
                _key_info.EndDirection = cmbDirE1.SelectedIndex
                _key_info.EndNo = nbE1.Value
                _key_info.EndType = cmbTypeE1.SelectedIndex
            Else
                _key_info.EndAfter = False
                _key_info.EndDirection = cmbDirE2.SelectedIndex
                _key_info.EndNo = nbE2.Value
                _key_info.EndType = cmbTypeE2.SelectedIndex
            End If

            '###############################################################################
            '针对符合条件的去掉符合条件的字符 --将未输入的值赋值成空字符串

            _key_info.DiffLevel = ckSign21.Checked
            ' An unticked ckSign22 passes empty separators.
            _key_info.Separators = IIf(ckSign22.Checked, cmbSign2.Text, "")
            _key_info.IncludeStart = ckPre2.Checked
            _key_info.IncludeEnd = ckEnd2.Checked
            '############################################################################
            ' 取起始点和结束点
            Dim _startPos As Integer = GetPosIndex(_sep, True, _key_info)
            Dim _endPos As Integer = GetPosIndex(_sep, False, _key_info)
            ' A negative start, or an end before the start, gives an empty result instead of a
            ' Substring exception.
            If _startPos >= 0 AndAlso _endPos >= _startPos Then
                ' The start and end positions are both inclusive. With _startPos = 2 and _endPos = 5 the
                ' result is 4 characters from index 2.
                _targetText = _sep.Substring(_startPos, _endPos - _startPos + 1)
            Else
                _targetText = ""
            End If

        Catch ex As Exception
            Log.Err(Me.Text & "；明细信息：" & ex.ToString)
        Finally
            rtBox1.Text = _sep
            rtBox2.Text = _targetText
        End Try
    End Sub


    ''' <summary>
    ''' Write path for the second tab. The CopyTableOption is filled exactly as in showTypeSample2,
    ''' so a change to one block must be repeated in the other, or the preview will stop matching
    ''' the written result.
    ''' </summary>
    Private Sub btnTypeOk1_Click(sender As Object, e As EventArgs) Handles btnTypeOk1.Click


        If Not Task.Prepare(Me.Text, Me, tpType1.Text, "") Then Exit Sub

        Try

            Dim _rng As Excel.Range = RangeHelper.GetRangeValid(txtRngType2.GetRange)
            If _rng Is Nothing Then
                Task.ShowError(XlApp.MSG_RNG_INVALID, MsgBoxStyle.Information)
                Exit Sub
            End If
            If CheckXl.CheckCommCondition(_rng) OrElse CheckXl.CheckIsMatch(_rng, CheckCond.是合并单元格, CheckCond.是锁定) Then
                Task.ShowError(CheckXl.CheckMsg, MsgBoxStyle.OkOnly)
                Exit Sub
            End If


            Dim _targetRng As Excel.Range = Task.InputRange(XlApp.DESC_SEL_RESULT(), XlApp.存放结果, _rng.Address, 8)
            If _targetRng Is Nothing Then
                Task.ShowNone()
                Exit Sub
            End If

            ' 获取 选择项
            '' 取前后
            Dim _key_info As New CopyTableOption

            '1) 开始匹配
            If rdS1.Checked Then
                _key_info.StartAfter = True
                _key_info.StartDirection = cmbDirS1.SelectedIndex
                _key_info.StartNo = nbS1.Value
                _key_info.StartType = cmbTypeS1.SelectedIndex
            Else
                _key_info.StartAfter = False
                _key_info.StartDirection = cmbDirS2.SelectedIndex
                _key_info.StartNo = nbS2.Value
                _key_info.StartType = cmbTypeS2.SelectedIndex
            End If

            '2）结束匹配
            If rdE1.Checked Then
                _key_info.EndAfter = True
                _key_info.EndDirection = cmbDirE1.SelectedIndex
                _key_info.EndNo = nbE1.Value
                _key_info.EndType = cmbTypeE1.SelectedIndex
            Else
                _key_info.EndAfter = False
                _key_info.EndDirection = cmbDirE2.SelectedIndex
                _key_info.EndNo = nbE2.Value
                _key_info.EndType = cmbTypeE2.SelectedIndex
            End If

            '###############################################################################
            '针对符合条件的去掉符合条件的字符 --将未输入的值赋值成空字符串

            _key_info.DiffLevel = ckSign21.Checked
            _key_info.Separators = IIf(ckSign22.Checked, cmbSign2.Text, "")
            _key_info.IncludeStart = ckPre2.Checked
            _key_info.IncludeEnd = ckEnd2.Checked
            '############################################################################


            WorkingOnCutData(_rng, _targetRng, _key_info)

            Backup.Backup_DoOK(Me.Text & tpType.Text)

        Catch ex As Exception
            Task.AddError(ResText.FormatArray(XlApp.ERR_EXCEPTION_INFO(), ex.Message))
            Log.Err(String.Format("{0}；明细信息：{1}", Me.Text, ex.ToString))
        Finally
            Task.ShowReport()

        End Try
    End Sub

#End Region

End Class
End Namespace
