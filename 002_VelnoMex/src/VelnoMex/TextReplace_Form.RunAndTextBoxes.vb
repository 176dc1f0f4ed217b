Option Compare Text

Imports System.Text.RegularExpressions
Imports Microsoft.Office.Interop.Excel
Imports VelnoMex.Component
Imports VelnoMex.Constant
Imports VelnoMex.Utils

Namespace VelnoMex
Partial Public Class TextReplace_Form

    ''' <summary>
    ''' Space tab: 1 turns each run of blanks into one line break, 2 each blank into a line break,
    ''' 3 each line break (CR, LF or CRLF) into a blank.
    ''' </summary>
    Private Function ReplaceSpaceHelper(txt As String, nOption As Integer) As String
        Select Case nOption
            Case 1 : Return Regex.Replace(txt, "[ \u3000]+", vbLf)
            Case 2 : Return Regex.Replace(txt, "[ \u3000]", vbLf)
            Case Else : Return Regex.Replace(txt, "\r\n|\r|\n", " ")
        End Select
    End Function

    ''' <summary>The range or sheet each tab works on.</summary>
    Private Function TargetRange() As Range
        Select Case TabControl1.SelectedIndex
            Case 0 : Return tbRngCustom.GetRange()
            Case 1 : Return tbRngSpecial.GetRange()
            Case 2 : Return tbRngSpace.GetRange()
            Case 3 : Return tbRngPH.GetRange()
            Case 4 : Return tbRngFindType.GetRange()
            Case 5 : Return tbRngFindRE.GetRange()
            Case Else
                Dim ws As Worksheet = tbWS.GetSheet()
                Return If(ws Is Nothing, Nothing, ws.UsedRange)
        End Select
    End Function

    ''' <summary>
    ''' The OK button of every tab. The rule table tab replaces by its rules (with fonts when asked);
    ''' the keyword and regex tabs run their range replace; the others put each text cell through the
    ''' tab's own transform, the one its preview shows.
    ''' </summary>
    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOkCustom.Click, btnOkSpecial.Click, btnOkSpace.Click, btnOkPH.Click, btnOkType.Click, btnOkRE.Click, btnOKTF.Click
        If TabControl1.SelectedIndex = 6 Then
            ReplaceInTextBoxes()
            Exit Sub
        End If
        Dim rng As Range = TargetRange()
        If rng Is Nothing Then
            MSGTT(My.Resources.RangeEmptyMsg, MsgBoxStyle.OkOnly, Text)
            Exit Sub
        End If
        rng = GLB.xlApp.Intersect(rng, rng.Worksheet.UsedRange)
        If rng Is Nothing Then Exit Sub
        Backup.Backup_Rng(rng)
        If TabControl1.SelectedIndex = 0 Then
            Dim rules As List(Of ReplaceRule)
            If dgReplace.Rows.Count = 0 Then
                If Not getOrCheckInnerRng(True) Then Exit Sub
                rules = getFromRng(tbRngOriginalCus.GetRange(), tbRngNewCus.GetRange(), ckReplaceFont.Checked)
            Else
                rules = GetReplaceRule()
            End If
            ' The rule replace checks Task.IsCancel, which holds only while a task runs.
            Task.Start(AppFastType.Normal, False, True)
            Dim dr As New MultiAreaDatar
            dr.Read(rng)
            If ckReplaceFont.Checked Then
                replaceTextAndFont(dr, rules)
            Else
                replaceText(dr, rules)
                dr.Write(rng)
            End If
            ' The report also confirms the backup.
            Task.ShowReport()
            Exit Sub
        ElseIf (TabControl1.SelectedIndex = 4 AndAlso cmbKeyWord.Text.Trim <> "" AndAlso (cmbArea.SelectedIndex = 0 OrElse txtRngReplace.GetRange() IsNot Nothing)) OrElse
               (TabControl1.SelectedIndex = 5 AndAlso tbRE.Text.Trim <> "" AndAlso (cmbArea1.SelectedIndex = 0 OrElse tbRngReplaceRE.GetRange() IsNot Nothing)) Then
            ' Keyword and regex tabs: with a replacement range (second choice), each row takes the text on its own row.
            Dim rule As Regex = Nothing
            If TabControl1.SelectedIndex = 5 Then
                Try
                    rule = New Regex(tbRE.Text.Trim)
                Catch ex As ArgumentException
                    CommHelper.MSGTT(ResText.FormatArray(RS.CUT_NUM_UNMATCH, RS.REPLACENAME_ERROR, ex.Message), MsgBoxStyle.OkOnly, RS.REPLACENAME_TEXT)
                    Exit Sub
                End Try
            End If
            Task.Start(AppFastType.Normal, False, True)
            If rule Is Nothing Then
                ReplaceInRange(rng, txtRngReplace.GetRange(), cmbReplace.Text, cmbKeyWord.Text.Trim, cmbArea.SelectedIndex)
            Else
                RegexReplaceInRange(rule, rng, tbRngReplaceRE.GetRange(), cmbReplaceRE.Text, cmbArea1.SelectedIndex)
            End If
            Task.ShowReport()
            Exit Sub
        Else
            Dim sample As String = RtBox1.Text
            For Each cell As Range In rng.Cells
                If cell.HasFormula OrElse Not (TypeOf cell.Value Is String OrElse TypeOf cell.Value Is Double) Then Continue For
                RtBox1.Text = CStr(cell.Value)
                RtBox2.Text = ""
                Sampling()
                ' A transform that leaves nothing (no key, no pattern) or changes nothing keeps the cell as it was.
                If RtBox2.Text <> "" AndAlso RtBox2.Text <> RtBox1.Text Then cell.Value = RtBox2.Text
            Next
            RtBox1.Text = sample
        End If
        Backup.Backup_DoOK(TabControl1.SelectedTab.Text)
    End Sub

    ''' <summary>Text box tab: the text of each text box on the chosen sheet, through the tab's transform.</summary>
    Private Sub ReplaceInTextBoxes()
        Dim ws As Worksheet = tbWS.GetSheet()
        If ws Is Nothing Then Exit Sub
        Dim sample As String = RtBox1.Text
        For Each sp As Shape In ws.Shapes
            If sp.Type <> Microsoft.Office.Core.MsoShapeType.msoTextBox Then Continue For
            RtBox1.Text = sp.TextFrame2.TextRange.Text
            RtBox2.Text = ""
            Sampling()
            If RtBox2.Text <> "" Then sp.TextFrame2.TextRange.Text = RtBox2.Text
        Next
        RtBox1.Text = sample
    End Sub

    ''' <summary>Space tab links: blank lines out (1), or line ends and indents tidied (3).</summary>
    Private Sub llLineBreaks_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles llDeleteCR.LinkClicked, llFixLineBreaks.LinkClicked
        Dim rng As Range = tbRngSpace.GetRange()
        If rng Is Nothing Then Exit Sub
        rng = GLB.xlApp.Intersect(rng, rng.Worksheet.UsedRange)
        If rng Is Nothing Then Exit Sub
        Backup.Backup_Rng(rng)
        For Each cell As Range In rng.Cells
            If cell.HasFormula OrElse Not TypeOf cell.Value Is String Then Continue For
            cell.Value = TrimLineBreaks(CStr(cell.Value), If(sender Is llDeleteCR, 1, 3))
        Next
        Backup.Backup_DoOK(CType(sender, LinkLabel).Text)
    End Sub

End Class
End Namespace
