' Builds a live preview of text-replacement operations on the active Excel workbook, with one tab
' per kind of operation. On load every range picker is seeded from the current selection, the
' combos get defaults and RefreshHint runs; it runs again whenever the tab changes or the sample
' button is pressed. RefreshHint picks the Enter-key button for the tab, then RefreshSource fills
' RtBox1 with sample text and Sampling writes the transformed text to RtBox2. Option Compare Text
' makes the = and <> string comparisons here case-insensitive, but String.Replace and Regex keep
' their own case rules.
Option Compare Text

Imports System.Text
Imports VelnoMex.Component
Imports VelnoMex.Constant
Imports VelnoMex.Native
Imports VelnoMex.Utils
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop.Excel

Namespace VelnoMex
Partial Public Class TextReplace_Form
    Inherits VelnoMex.Component.MyForm

    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents ckReplaceFont As System.Windows.Forms.CheckBox
    Friend WithEvents tbRngNewCus As VelnoMex.Component.Textbox_rng
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents tbRngOriginalCus As VelnoMex.Component.Textbox_rng
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents PictureInfo2 As VelnoMex.Component.PictureInfo
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents btnExitCustom As System.Windows.Forms.Button
    Friend WithEvents btnOkCustom As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents ColSrc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColReplace As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColDel As System.Windows.Forms.DataGridViewButtonColumn

    ''' <summary>
    ''' The range boxes start from the selection and tbWS from the active workbook and sheet. The
    ''' combo and number defaults are set before RefreshHint so the first preview uses them; nbLen
    ''' starts at 3 for the fixed-length mask.
    ''' </summary>
    Private Sub TextReplace_Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TabControl1.SelectedIndex = 0
        Me.tbRngCustom.Init(GLB.xlApp.Selection)
        Me.tbRngSpecial.Init(GLB.xlApp.Selection)
        tbRngSpace.Init(GLB.xlApp.Selection)
        tbRngPH.Init(GLB.xlApp.Selection)
        Me.tbRngFindType.Init(GLB.xlApp.Selection)
        Me.tbRngFindRE.Init(GLB.xlApp.Selection)
        Dim wb As Workbook = GLB.xlApp.ActiveWorkbook
        Dim ws As Worksheet = GLB.xlApp.ActiveSheet
        tbWS.init(wb.FullName, wb.Name, ws.Name)
        cmbType.SelectedIndex = 0
        Me.cmbLen.SelectedIndex = 0
        nbLen.SetNum(3)
        cmbArea.SelectedIndex = 0
        cmbArea1.SelectedIndex = 0
        cmbKeyPos.SelectedIndex = 0
        cbKeyType.SelectedIndex = 0
        RefreshHint()

    End Sub

    ''' <summary>
    ''' Tab 7 has no text preview: PictureBox1 covers the sample panel, and the help button moves
    ''' onto it so it stays visible. Every other tab moves the help button back to pSample and
    ''' recomputes both text boxes.
    ''' </summary>
    Private Sub RefreshHint()
        Try
            If TabControl1.SelectedIndex = 7 Then
                PictureBox1.Visible = True
                HelpButtonB1.Parent = PictureBox1
                PictureBox1.BringToFront()
                Me.AcceptButton = Me.btnOKTF
            Else
                PictureBox1.Visible = False
                HelpButtonB1.Parent = pSample
                Me.pSample.BringToFront()
                Select Case TabControl1.SelectedIndex
                    Case 0
                        Me.AcceptButton = Me.btnOkCustom
                    Case 1
                        Me.AcceptButton = Me.btnOkSpecial
                    Case 2
                        Me.AcceptButton = Me.btnOkSpace
                    Case 3
                        Me.AcceptButton = Me.btnOkPH
                    Case 4
                        Me.AcceptButton = Me.btnOkType
                    Case 5
                        Me.AcceptButton = Me.btnOkRE
                End Select
                RefreshSource()
                Sampling()
            End If
        Catch ex As Exception
            ' Errors are logged with the form caption and then swallowed, so a failed preview
            ' leaves the form open and usable.
            Log.Err(Text & vbCrLf & ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Sample text is the clipboard text by default. Tab 6 replaces it with the text of the first
    ''' text box shape on the chosen sheet. Tabs 0–5 replace it with the top-left cell of their
    ''' range, when that cell is inside the used range and holds non-blank text.
    ''' </summary>
    Private Sub RefreshSource()
        Dim txt As String = VelnoMexUtils.GetClipboarText
        Dim rng As Range = Nothing
        Select Case TabControl1.SelectedIndex
            Case 0
                rng = Me.tbRngCustom.GetRange
            Case 1
                rng = Me.tbRngSpecial.GetRange
            Case 2
                rng = Me.tbRngSpace.GetRange
            Case 3
                rng = Me.tbRngPH.GetRange
            Case 4
                rng = Me.tbRngFindType.GetRange
            Case 5
                rng = Me.tbRngFindRE.GetRange
            Case 6
                Dim ws As Worksheet = Me.tbWS.GetSheet
                For Each sp As Microsoft.Office.Interop.Excel.Shape In ws.Shapes
                    If sp.Type = MsoShapeType.msoTextBox Then
                        txt = sp.TextFrame2.TextRange.Text
                        Exit For
                    End If
                Next
        End Select
        If rng Is Nothing = False Then
            ' Intersect trims a picker that spans whole columns to cells that hold data; with no
            ' overlap it returns Nothing and the clipboard text is kept.
            rng = GLB.xlApp.Intersect(rng, rng.Worksheet.UsedRange)
            If rng Is Nothing = False Then
                Dim rngStr As String = rng.Cells(1, 1).value
                If rngStr Is Nothing Then rngStr = ""
                ' A cell holding only spaces, such as "   ", does not override the clipboard text.
                If rngStr.Trim <> "" Then txt = rngStr
            End If
        End If
        RtBox1.Text = txt
    End Sub
    ''' <summary>
    ''' Each tab sets restr, which goes to RtBox2 at the end. Empty sample text exits early and
    ''' leaves the previous preview in place.
    ''' </summary>
    Private Sub Sampling()
        Dim txt As String = RtBox1.Text
        If txt = "" Then Exit Sub
        Dim restr As String = ""
        Select Case TabControl1.SelectedIndex
            Case 0
                ' The Finally block turns alerts back on even when the code exits early through
                ' Exit Sub or an exception.
                GLB.xlApp.DisplayAlerts = False
                Try
                If txt.Trim.Length > 0 Then

                    Dim isContainFont As Boolean = Me.ckReplaceFont.Checked
                    Dim replaceRule As List(Of ReplaceRule)
                    ' With an empty rule grid, rules are built from the original/new ranges and
                    ' added to the grid, so later samples read them from the grid instead.
                    If Me.dgReplace.Rows.Count = 0 Then
                        If getOrCheckInnerRng(False) = False Then
                            Exit Sub
                        End If
                        Dim rngSrc As Range = Me.tbRngOriginalCus.GetRange()
                        Dim rngDst As Range = Me.tbRngNewCus.GetRange()

                        replaceRule = getFromRng(rngSrc, rngDst, isContainFont)

                        addReplaceRule(replaceRule, isContainFont)
                    Else
                        replaceRule = GetReplaceRule()
                    End If
                    If replaceRule.Count <= 0 Then Exit Sub
                    Dim ws As Worksheet = GLB.xlApp.ActiveSheet
                    ' The scratch cell sits diagonally past the used range. For UsedRange A1:C10,
                    ' Offset(10,3) gives D11 and Resize(1,1) keeps that one cell, so no existing
                    ' data is overwritten.
                    Dim rng As Range = ws.UsedRange.Offset(ws.UsedRange.Rows.Count, ws.UsedRange.Columns.Count).Resize(1, 1)
                    rng.Value = txt
                    Dim dr As New MultiAreaDatar
                    dr.Read(rng)
                    ' Only the text-only branch writes dr back to the cell here.
                    If isContainFont Then
                        replaceTextAndFont(dr, replaceRule)
                    Else
                        replaceText(dr, replaceRule)
                        dr.Write(rng)
                    End If
                    ' The cell is copied before it is cleared so the clipboard holds its formatted
                    ' RTF, which RtBox2 pastes. The clipboard is then emptied, which discards
                    ' whatever the user had copied.
                    rng.Copy()

                    Me.RtBox2.Clear()
                    Me.RtBox2.SelectedRtf = CStr(Clipboard.GetData(DataFormats.Rtf))
                    rng.Clear()

                    Clipboard.Clear()
                End If
                Finally
                    GLB.xlApp.DisplayAlerts = True
                End Try
                ' Leaving here skips the final assignment, which would overwrite the pasted RTF
                ' with an empty restr.
                Exit Sub
            Case 1
                Dim ts As String
                If Me.rbTOther.Checked Then
                    ts = Me.rtbTargetText.Text
                ElseIf Me.rbTStar.Checked Then
                    ts = ""
                ElseIf Me.rbTWave.Checked Then
                    ts = ""
                Else
                    ts = ""
                End If
                ' Only rbROther supplies the user's replacement text.
                Dim rplText As String
                If rbROther.Checked Then
                    rplText = Me.rtbReplaceText.Text
                Else
                    rplText = ""
                End If

                ' When no target is set, restr stays empty and the preview is cleared.
                If ts <> "" Then
                    ' The two escape replacements that stood here searched for hidden (blank) texts, which
                    ' String.Replace refuses, so they are left out.
                    restr = txt.Replace(ts, rplText)
                End If

            Case 2
                ' BlankToNextLine gives option 1 with multi-blank mode and 2 without;
                ' NextLineToBlank gives 3. If neither radio is checked, the value stays 1.
                Dim nOption As Integer = 1
                If Me.rdBlankToNextLine.Checked Then
                    If Me.ckMulBlankMode.Checked Then
                        nOption = 1
                    Else
                        nOption = 2
                    End If
                ElseIf Me.rdNextLineToBlank.Checked Then
                    nOption = 3
                End If
                restr = ReplaceSpaceHelper(txt, nOption)
            Case 3
                Dim bshow As Boolean = rbShow.Checked
                Dim nHead As Integer = nbHead.GetNum()
                Dim nTail As Integer = nbTail.GetNum()
                Dim rpspace As String = Me.txtRplStr.Text.Trim
                If rpspace = "" Then
                    rpspace = ""
                    Me.txtRplStr.Text = ""
                End If
                ' Fixed-length masking is on only when the combo text matches the fixed-length
                ' resource entry, compared without regard to case.
                Dim fixedFixed As Boolean = Me.cmbLen.Text = RS.TEXT_REPLACE_FORM_TAB3_FIXED_LENGTH
                Dim fixedLen As Integer = nbLen.GetNum
                restr = MaskText(txt, bshow, nHead, nTail, rpspace, fixedFixed, fixedLen)
            Case 4
                Dim strKey As String = Me.cmbKeyWord.Text.Trim
                If strKey <> "" Then
                    Dim strRep As String = ""
                    ' Index 0 takes the typed replacement; any other index reads the first cell of
                    ' txtRngReplace. If no range is picked, the preview is blanked and nothing is
                    ' replaced.
                    If Me.cmbArea.SelectedIndex = 0 Then
                        strRep = Me.cmbReplace.Text
                    Else
                        Dim rngReplace As Range = Me.txtRngReplace.GetRange

                        If rngReplace Is Nothing = False AndAlso rngReplace.Cells(1, 1) Is Nothing = False Then
                            strRep = Convert.ToString(rngReplace.Cells(1, 1).Value)
                        Else
                            Me.RtBox2.Text = ""
                            Exit Sub
                        End If
                    End If
                    Dim nKeyPos As Integer = Me.cmbKeyPos.SelectedIndex
                    ' Keyword type 9 is passed whenever the type filter checkbox is off; otherwise
                    ' the combo index is used.
                    Dim nType As Integer = 9
                    If ckStrType.Checked Then nType = Me.cbKeyType.SelectedIndex
                    Dim bAll As Boolean = Me.rbAll.Checked
                    Dim nNum As Integer = Convert.ToInt32(nb1.Value)
                    restr = ReplaceText(txt, strKey, strRep, nKeyPos, nType, nNum, bAll)
                End If

            Case 5
                Dim pattern As String = Me.tbRE.Text.Trim
                If pattern <> "" Then
                    Dim reg As RegularExpressions.Regex
                    ' The pattern is trimmed, so leading or trailing spaces are not part of it. An
                    ' invalid pattern shows the error and exits, keeping the old preview.
                    Try
                        reg = New RegularExpressions.Regex(pattern)
                    Catch ex As Exception
                        CommHelper.MSGTT(ResText.FormatArray(RS.CUT_NUM_UNMATCH, RS.REPLACENAME_ERROR, ex.Message), MsgBoxStyle.OkOnly, RS.REPLACENAME_TEXT)
                        Exit Sub
                    End Try
                    Dim strRep As String = ""
                    If Me.cmbArea1.SelectedIndex = 0 Then
                        strRep = Me.cmbReplaceRE.Text
                    Else
                        Dim rngReplace As Range = Me.tbRngReplaceRE.GetRange
                        If rngReplace Is Nothing = False AndAlso rngReplace.Cells(1, 1) Is Nothing = False Then
                            strRep = Convert.ToString(rngReplace.Cells(1, 1).Value)
                        Else
                            Me.RtBox2.Text = ""
                            Exit Sub
                        End If
                    End If
                    ' Regex.Replace expands group references in strRep: pattern (\d+) with
                    ' replacement [$1] turns "a12" into "a[12]".
                    restr = reg.Replace(txt, strRep)
                End If
            Case 6
                If Me.rbTxtKey.Checked Then
                    ' The keyword path is a literal, case-sensitive String.Replace.
                    If Me.cmbTxtKey.Text <> "" Then restr = txt.Replace(Me.cmbTxtKey.Text, cmbTxtReplace.Text)
                Else
                    If Me.tbReg.Text <> "" Then
                        ' Unlike tab 5, the pattern is not trimmed. After an invalid pattern,
                        ' execution falls through with an empty restr, so the preview is cleared.
                        Try
                            Dim reg As New RegularExpressions.Regex(Me.tbReg.Text)
                            restr = reg.Replace(txt, cmbTxtReplace.Text)
                        Catch ex As Exception
                            CommHelper.MSGTT(ResText.FormatArray(RS.CUT_NUM_UNMATCH, RS.REPLACENAME_ERROR, ex.Message), MsgBoxStyle.OkOnly, RS.REPLACENAME_TEXT)
                        End Try
                    End If
                End If

        End Select
        Me.RtBox2.Text = restr
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        RefreshHint()
    End Sub


    ''' <summary>
    ''' Rerunning RefreshHint re-reads the source, so the preview picks up changes made to the
    ''' clipboard or the cells.
    ''' </summary>
    Private Sub btnSample_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSample.Click
        RefreshHint()

    End Sub

    Private Sub btnExitCustom_Click(sender As Object, e As EventArgs) Handles btnExitCustom.Click
        Me.Close()
    End Sub

End Class
End Namespace
