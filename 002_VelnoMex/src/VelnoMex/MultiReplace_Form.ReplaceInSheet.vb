' Applies a set of find-and-replace rules to one Excel worksheet for the multi-replace form,
' reading every option from the form's controls first. For each rule in turn it runs up to five
' passes, each turned on by its own option: cell formulas, comments, link formulas and hyperlinks,
' displayed values, and date values rewritten as text. All passes share one address-to-visit-count
' table, so in replace-once or tag mode a cell changed by an earlier rule or pass is not changed
' again. An optional area limits which hits are used, and the first exception ends work on the
' whole sheet with one logged error. Text comparison is on, so the address and empty-string tests
' written with = and <> ignore case.
Option Compare Text

Imports VelnoMex.Component
Imports VelnoMex.Constant
Imports VelnoMex.Utils
Imports Microsoft.Office.Interop

Namespace VelnoMex
Partial Public Class MultiReplace_Form
    Inherits Component.MyForm
    ''' <summary>
    ''' Rules are applied in the order the dictionary enumerates them, so a later rule sees text
    ''' already rewritten by an earlier one. With rules a→b then b→c and no replace-once, a formula
    ''' holding a ends as c. Each pass finds hits with Range.Find and walks them with FindNext,
    ''' which wraps around. Every walk stops when the search returns Nothing or comes back to the
    ''' address of its first in-area hit.
    ''' </summary>
    Private Sub ReplaceInSheet(ByVal sheet As Excel.Worksheet, ByVal rules As Dictionary(Of String, String), ByVal rulesFont As Dictionary(Of String, Excel.Font), Optional ByVal ara As Excel.Range = Nothing)
        ''' 定位
        Dim c As Excel.Range = sheet.UsedRange
        If c Is Nothing Then Return
        ' Every option is read once, before the rule loop, so changes to the controls during the
        ' run do not affect this sheet.
        Dim Value As Boolean = ckValue.Checked
        Dim Formula As Boolean = ckFormula.Checked
        Dim Comment As Boolean = ckComment.Checked
        Dim Link As Boolean = ckLink.Checked
        Dim isDateTime As Boolean = ckDateTime.Checked
        Dim replaceOnce As Boolean = ckReplaceOnce.Checked
        Dim Tag As Boolean = ckTagColor.Checked
        ' ToOle turns the label's background colour into the integer form that Interior.Color
        ' accepts when a hit is tagged.
        Dim tagCol As Integer = System.Drawing.ColorTranslator.ToOle(lblColor.BackColor)
        Dim isCell As Boolean = ckCell.Checked
        Dim isUpper As Boolean = ckUpCase.Checked
        ' Maps each touched cell address to how many times a pass has reached it. It lives for the
        ' whole call, across all rules and passes, and is read only when replace-once or tag is
        ' on.
        Dim CellsNum As New Dictionary(Of String, Integer)
        Dim fst As Excel.Range = Nothing
        Dim fstAddr As String = ""
        ' Reused in both link walks as the flag for whether the current hit holds the rule key.
        Dim isExcel As Boolean = False
        Try
            For Each kv As KeyValuePair(Of String, String) In rules
                ' Cancellation is checked once per rule, so a rule already in progress finishes
                ' all of its passes first.
                If Task.IsCancel() Then Return
                ' A rule whose key or value is Nothing is skipped in every pass.
                If kv.Key Is Nothing Or kv.Value Is Nothing Then Continue For
                If Formula Then
                    ' The search starts after the first cell of the used range. Whole-cell
                    ' matching follows the cell option, and isUpper is passed as MatchCase, so
                    ' case is ignored unless that option is on.
                    fst = c.Find(kv.Key, c.Cells(1, 1), Excel.XlFindLookIn.xlFormulas, If(isCell, Excel.XlLookAt.xlWhole, Excel.XlLookAt.xlPart), Excel.XlSearchOrder.xlByRows, Excel.XlSearchDirection.xlNext, isUpper)
                    If fst Is Nothing Then
                    Else
                        ' When the first hit lies outside the area, later hits are walked until
                        ' one falls inside it.
                        If Not IsIntersect(ara, fst) Then
                            Dim firstTime As Excel.Range = fst
                            Do While Not IsIntersect(ara, fst)
                                fst = c.FindNext(fst)
                                ' If FindNext wraps back to the first outside hit, no match lies
                                ' in the area. fst is cleared, so this pass ends and the rule's
                                ' remaining passes still run.
                                If fst.Address = firstTime.Address Then fst = Nothing : Exit Do
                            Loop
                        End If
                    End If
                    If fst IsNot Nothing Then
                        ' fstAddr holds the first in-area hit, which is the stopping point for the
                        ' wrap-around walk below.
                        fstAddr = fst.Address
                        Do
                            ' With replace-once or tag on, the first visit to an address does the
                            ' work, and later visits mostly just count.
                            If replaceOnce Or Tag Then
                                If Not CellsNum.ContainsKey(fst.Address) Then
                                    CellsNum.Add(fst.Address, 1)
                                    fst.Formula = Replace3(fst.Formula.ToString, kv.Key, kv.Value, isUpper)
                                    ' In replace-once mode the first visit also rewrites the
                                    ' cell's comment and value here. Later passes that reach this
                                    ' address find it already counted and leave it unchanged.
                                    If replaceOnce And (Comment And fst.Comment IsNot Nothing) Then
                                        ' And binds tighter than Or, so this reads as a
                                        ' case-sensitive test when isUpper is set and a
                                        ' lower-cased test otherwise.
                                        If isUpper And fst.Comment.Text.IndexOf(kv.Key) >= 0 Or
                               Not isUpper And fst.Comment.Text.ToLower.IndexOf(kv.Key.ToLower) >= 0 Then
                                            fst.Comment.Text(Replace3(fst.Comment.Text, kv.Key, kv.Value, isUpper))
                                        End If
                                    End If
                                    If replaceOnce And Value Then
                                        If isUpper And fst.Value.ToString.IndexOf(kv.Key) >= 0 Or
                               Not isUpper And fst.Value.ToString.ToLower.IndexOf(kv.Key.ToLower) >= 0 Then
                                            fst.Value = Replace3(fst.Value.ToString, kv.Key, kv.Value, isUpper)
                                        End If
                                    End If
                                    If Tag Then
                                        ' Colouring happens only on the first visit, marking the
                                        ' cell as changed.
                                        fst.Interior.Color = tagCol
                                    End If
                                Else
                                    ' A repeat visit raises the count, and once the count exceeds
                                    ' the number of rules, this pass's walk for the current rule
                                    ' stops. With three rules, the fourth visit to one address
                                    ' ends the walk.
                                    CellsNum(fst.Address) = CellsNum(fst.Address) + 1
                                    If CellsNum(fst.Address) > rules.Count Then
                                        Exit Do
                                    Else
                                        ' In tag-only mode, a repeat visit within the limit still
                                        ' rewrites the formula, but the colour is not set again.
                                        If Not replaceOnce Then fst.Formula = Replace3(fst.Formula.ToString, kv.Key, kv.Value, isUpper)
                                    End If
                                End If
                            Else
                                fst.Formula = Replace3(fst.Formula.ToString, kv.Key, kv.Value, isUpper)
                            End If
                            ' FindNext continues from the hit just changed. Hits outside the area
                            ' are stepped over in the same way as for the first hit.
                            fst = c.FindNext(fst)
                            If fst IsNot Nothing AndAlso Not IsIntersect(ara, fst) Then
                                Dim nextFirst As Excel.Range = fst
                                Do While Not IsIntersect(ara, fst)
                                    fst = c.FindNext(fst)
                                    If fst.Address = nextFirst.Address Then fst = Nothing : Exit Do
                                Loop
                            End If
                        Loop While fst IsNot Nothing AndAlso fst.Address <> fstAddr
                    End If
                End If
                ' Repeats the same walk on comment text. It uses the shared counts, so in
                ' replace-once mode a cell already handled by the formula pass keeps its comment
                ' as the formula pass left it.
                If Comment Then
                    fst = c.Find(kv.Key, c.Cells(1, 1), Excel.XlFindLookIn.xlComments, If(isCell, Excel.XlLookAt.xlWhole, Excel.XlLookAt.xlPart), Excel.XlSearchOrder.xlByRows, Excel.XlSearchDirection.xlNext, isUpper)
                    If fst Is Nothing Then
                    Else
                        If Not IsIntersect(ara, fst) Then
                            Dim firstTime As Excel.Range = fst
                            Do While Not IsIntersect(ara, fst)
                                fst = c.FindNext(fst)
                                If fst.Address = firstTime.Address Then fst = Nothing : Exit Do
                            Loop
                        End If
                    End If
                    If fst IsNot Nothing Then
                        fstAddr = fst.Address
                        Do
                            If replaceOnce Or Tag Then
                                If Not CellsNum.ContainsKey(fst.Address) Then
                                    CellsNum.Add(fst.Address, 1)
                                    ' Comment.Text is called as a method with the new text,
                                    ' replacing the comment's whole text.
                                    fst.Comment.Text(Replace3(fst.Comment.Text, kv.Key, kv.Value, isUpper))
                                    If Tag Then
                                        fst.Interior.Color = tagCol
                                    End If
                                Else
                                    CellsNum(fst.Address) = CellsNum(fst.Address) + 1
                                    If CellsNum(fst.Address) > rules.Count Then
                                        Exit Do
                                    Else
                                        If Not replaceOnce Then fst.Comment.Text(Replace3(fst.Comment.Text, kv.Key, kv.Value, isUpper))
                                    End If
                                End If
                            Else
                                fst.Comment.Text(Replace3(fst.Comment.Text, kv.Key, kv.Value, isUpper))
                            End If
                            fst = c.FindNext(fst)
                            If fst IsNot Nothing AndAlso Not IsIntersect(ara, fst) Then
                                Dim nextFirst As Excel.Range = fst
                                Do While Not IsIntersect(ara, fst)
                                    fst = c.FindNext(fst)
                                    If fst.Address = nextFirst.Address Then fst = Nothing : Exit Do
                                Loop
                            End If
                        Loop While fst IsNot Nothing AndAlso fst.Address <> fstAddr
                    End If
                End If
                ' Walks every cell whose formula contains the fixed text .htm, ignoring case and
                ' the cell-match option. Only cells whose formula also holds the rule key are
                ' rewritten.
                If Link Then
                    Dim oldVal As String = "." + "htm"
                    fst = c.Find(oldVal, c.Cells(1, 1), Excel.XlFindLookIn.xlFormulas, Excel.XlLookAt.xlPart, Excel.XlSearchOrder.xlByRows, Excel.XlSearchDirection.xlNext, False)
                    If Not IsIntersect(ara, fst) Then
                        Dim firstTime As Excel.Range = fst
                        Do While Not IsIntersect(ara, fst)
                            fst = c.FindNext(fst)
                            If fst.Address = firstTime.Address Then fst = Nothing : Exit Do
                        Loop
                    End If
                    If fst IsNot Nothing Then
                        fstAddr = fst.Address
                        Do
                            ' The flag is reset for each hit so that a match on one cell does not
                            ' carry over to the next.
                            isExcel = False
                            ' The key is matched ignoring case here whatever the case option says,
                            ' while Replace3 below still receives isUpper.
                            If fst.Formula.ToString().IndexOf(kv.Key.ToLower, StringComparison.OrdinalIgnoreCase) >= 0 Then
                                isExcel = True
                            End If
                            If isExcel Then
                                '' 为报告提供连接替换
                                If replaceOnce Or Tag Then
                                    If Not CellsNum.ContainsKey(fst.Address) Then
                                        CellsNum.Add(fst.Address, 1)
                                        fst.Formula = Replace3(fst.Formula.ToString, kv.Key, kv.Value, isUpper)
                                        If Tag Then
                                            fst.Interior.Color = tagCol
                                        End If
                                    Else
                                        CellsNum(fst.Address) = CellsNum(fst.Address) + 1
                                        If CellsNum(fst.Address) > rules.Count Then
                                            Exit Do
                                        Else
                                            If Not replaceOnce Then fst.Formula = Replace3(fst.Formula.ToString, kv.Key, kv.Value, isUpper)
                                        End If
                                    End If
                                Else
                                    fst.Formula = Replace3(fst.Formula.ToString, kv.Key, kv.Value, isUpper)
                                End If
                            End If
                            fst = c.FindNext(fst)
                            If Not IsIntersect(ara, fst) Then
                                Dim nextFirst As Excel.Range = fst
                                Do While Not IsIntersect(ara, fst)
                                    fst = c.FindNext(fst)
                                    If fst.Address = nextFirst.Address Then fst = Nothing : Exit Do
                                Loop
                            End If
                        Loop While fst IsNot Nothing AndAlso fst.Address <> fstAddr
                    End If
                    ' 超链接
                    For Each hlink As Excel.Hyperlink In sheet.Hyperlinks
                        ' The cell that holds the hyperlink decides both the area test and the
                        ' address used in the shared counts.
                        fst = hlink.Parent
                        If Not IsIntersect(ara, fst) Then
                            Continue For
                        End If
                        ' If with two arguments substitutes an empty string when Address is
                        ' Nothing.
                        Dim addr As String = If(hlink.Address, "")
                        ' Links that point inside the workbook leave Address empty, so SubAddress
                        ' is matched and rewritten instead.
                        If addr = "" Then addr = hlink.SubAddress
                        isExcel = False
                        ' Matching follows the case option, lower-casing both sides when it is
                        ' off.
                        If Not isUpper Then
                            If addr.ToLower().IndexOf(kv.Key.ToLower()) >= 0 Then
                                isExcel = True
                            End If
                        Else
                            If addr.IndexOf(kv.Key) >= 0 Then
                                isExcel = True
                            End If
                        End If
                        If isExcel Then
                            '' 为报告提供连接替换
                            If replaceOnce Or Tag Then
                                ' In replace-once mode, a cell already counted, for example by the
                                ' .htm formula walk of this rule, is left alone. This branch
                                ' neither raises the count nor applies the rules-count limit.
                                If Not CellsNum.ContainsKey(fst.Address) Then
                                    CellsNum.Add(fst.Address, 1)
                                    ' The rewritten text goes back to whichever of the two
                                    ' properties supplied it, and the cell's displayed value is
                                    ' rewritten with the same rule.
                                    If hlink.Address = "" Then hlink.SubAddress = Replace3(addr, kv.Key, kv.Value, isUpper) Else hlink.Address = Replace3(addr, kv.Key, kv.Value, isUpper)
                                    fst.Value = Replace3(fst.Value.ToString, kv.Key, kv.Value, isUpper)
                                    If Tag Then
                                        fst.Interior.Color = tagCol
                                    End If
                                Else
                                    If Not replaceOnce Then
                                        If hlink.Address = "" Then hlink.SubAddress = Replace3(addr, kv.Key, kv.Value, isUpper) Else hlink.Address = Replace3(addr, kv.Key, kv.Value, isUpper)
                                        fst.Value = Replace3(fst.Value.ToString, kv.Key, kv.Value, isUpper)
                                    End If

                                End If
                            Else
                                If hlink.Address = "" Then hlink.SubAddress = Replace3(addr, kv.Key, kv.Value, isUpper) Else hlink.Address = Replace3(addr, kv.Key, kv.Value, isUpper)
                                fst.Value = Replace3(fst.Value.ToString, kv.Key, kv.Value, isUpper)
                            End If
                        End If
                    Next

                End If
                If Value Then
                    ' The value pass searches displayed values with the same case and whole-cell
                    ' options as the formula pass, and can also restyle what it replaced.
                    fst = c.Find(kv.Key, c.Cells(1, 1), Excel.XlFindLookIn.xlValues, If(isCell, Excel.XlLookAt.xlWhole, Excel.XlLookAt.xlPart), Excel.XlSearchOrder.xlByRows, Excel.XlSearchDirection.xlNext, isUpper)
                    If fst IsNot Nothing Then
                        If Not IsIntersect(ara, fst) Then
                            Dim firstTime As Excel.Range = fst
                            Do While Not IsIntersect(ara, fst)
                                fst = c.FindNext(fst)
                                If fst.Address = firstTime.Address Then fst = Nothing : Exit Do
                            Loop
                        End If
                    End If
                    If fst IsNot Nothing Then
                        fstAddr = fst.Address
                        ' Set once a ThemeColor copy throws. After that, ThemeColor is no longer
                        ' copied for the rest of this rule's value pass, while the other font
                        ' properties still are.
                        Dim isfont As Boolean = False
                        Do
                            If replaceOnce Or Tag Then
                                If Not CellsNum.ContainsKey(fst.Address) Then
                                    CellsNum.Add(fst.Address, 1)
                                    fst.Value = Replace3(fst.Value.ToString, kv.Key, kv.Value, isUpper)
                                    If Tag Then
                                        fst.Interior.Color = tagCol
                                    End If
                                Else
                                    CellsNum(fst.Address) = CellsNum(fst.Address) + 1
                                    If CellsNum(fst.Address) > rules.Count Then
                                        Exit Do
                                    Else
                                        If Not replaceOnce Then fst.Value = Replace3(fst.Value.ToString, kv.Key, kv.Value, isUpper)
                                    End If

                                End If
                            Else
                                fst.Value = Replace3(fst.Value.ToString, kv.Key, kv.Value, isUpper)
                            End If
                            ' Font copying runs after the replacement on every hit the walk keeps,
                            ' including repeat visits under the limit.
                            If ckFont.Checked Then
                                ' The rule's key must be present in rulesFont. A missing key
                                ' throws, and the outer handler then ends the whole sheet.
                                Dim rfont As Excel.Font = rulesFont(kv.Key)
                                ' Index 0 styles the whole cell. Any other choice styles only the
                                ' occurrences of the replacement text.
                                If cbFontCell.SelectedIndex = 0 Then
                                    With fst.Font
                                        .Name = rfont.Name
                                        .Color = rfont.Color
                                        .FontStyle = rfont.FontStyle
                                        .Size = rfont.Size
                                        .Strikethrough = rfont.Strikethrough
                                        .Superscript = rfont.Superscript
                                        .Subscript = rfont.Subscript
                                        .OutlineFont = rfont.OutlineFont
                                        .Shadow = rfont.Shadow
                                        .Underline = rfont.Underline
                                        If Not isfont Then
                                            Try
                                                .ThemeColor = rfont.ThemeColor
                                            Catch ex As Exception
                                                isfont = True
                                            End Try
                                        End If
                                        .ThemeFont = rfont.ThemeFont
                                    End With
                                Else
                                    '字符
                                    Dim charPos As Integer = If(kv.Value.Length = 0, -1, fst.Value.ToString.IndexOf(kv.Value))
                                    ' Occurrences are found with String.IndexOf, which is
                                    ' case-sensitive whatever the option. Characters is 1-based,
                                    ' hence charPos + 1. For the value abXYcdXY and replacement
                                    ' XY, characters 3–4 and then 7–8 are styled, and the search
                                    ' from 8 returns -1.
                                    While charPos >= 0
                                        With fst.Characters(charPos + 1, kv.Value.Length).Font
                                            .Name = rfont.Name
                                            .Color = rfont.Color
                                            .FontStyle = rfont.FontStyle
                                            .Size = rfont.Size
                                            .Strikethrough = rfont.Strikethrough
                                            .Superscript = rfont.Superscript
                                            .Subscript = rfont.Subscript
                                            .OutlineFont = rfont.OutlineFont
                                            .Shadow = rfont.Shadow
                                            .Underline = rfont.Underline
                                            If Not isfont Then
                                                Try
                                                    .ThemeColor = rfont.ThemeColor
                                                Catch ex As Exception
                                                    isfont = True
                                                End Try
                                            End If
                                            .ThemeFont = rfont.ThemeFont
                                        End With
                                        ' The search resumes just past the formatted occurrence,
                                        ' so occurrences never overlap. An empty replacement
                                        ' starts charPos at -1 and skips the loop.
                                        charPos = fst.Value.ToString.IndexOf(kv.Value, charPos + kv.Value.Length)
                                    End While

                                End If
                            End If
                            ' The walk advances only after the restyling, so each kept hit is both
                            ' replaced and formatted before the next one is found.
                            fst = c.FindNext(fst)
                            If fst IsNot Nothing AndAlso Not IsIntersect(ara, fst) Then
                                Dim nextFirst As Excel.Range = fst
                                Do While Not IsIntersect(ara, fst)
                                    fst = c.FindNext(fst)
                                    If fst.Address = nextFirst.Address Then fst = Nothing : Exit Do
                                Loop
                            End If
                        Loop While fst IsNot Nothing AndAlso fst.Address <> fstAddr
                    End If
                End If
                ' The date pass does not use Find. It visits every cell in range, so the area is
                ' applied by narrowing the range itself.
                If isDateTime Then
                    '时间

                    If ara IsNot Nothing Then
                        ' The used range is replaced by its intersection with the area, and c
                        ' keeps that value for every later rule and pass.
                        c = GLB.xlApp.Intersect(c, ara)
                    End If
                    For Each fst In c.Cells
                        If fst.Value Is Nothing Then Continue For
                        Dim vDate As DateTime = New DateTime
                        ' Only cells whose value IsDate accepts go on, so the key is matched only
                        ' against dates written out as text.
                        If IsDate(fst.Value) Then
                            vDate = fst.Value
                        Else
                            Continue For
                        End If
                        Dim vtbtime As DateTime = New DateTime(1900, 1, 1)
                        Dim oNumber As Object = fst.NumberFormat
                        fst.NumberFormat = "yyyy-MM-dd"
                        ' ToString follows the current culture's date format. A midnight time
                        ' written as " 00:00:00" is dropped, so the key is matched against the
                        ' date text alone.
                        fst.Value = vDate.ToString().Replace(" 00:00:00", "")
                        ' When replace-once or tag is on but the text lacks the key, control falls
                        ' to the plain replacement in the Else branch.
                        If (replaceOnce Or Tag) AndAlso If(isUpper, fst.Value.ToString.IndexOf(kv.Key), fst.Value.ToString.ToLower.IndexOf(kv.Key.ToLower)) >= 0 Then
                            If Not CellsNum.ContainsKey(fst.Address) Then
                                CellsNum.Add(fst.Address, 1)
                                fst.Value = Replace3(fst.Value.ToString, kv.Key, kv.Value, isUpper)
                                If Tag Then
                                    fst.Interior.Color = tagCol
                                End If
                            Else
                                CellsNum(fst.Address) = CellsNum(fst.Address) + 1
                                If CellsNum(fst.Address) > rules.Count Then
                                    ' Exit For ends the date pass for this rule and leaves this
                                    ' cell with the date-only format and its text value.
                                    Exit For
                                Else
                                    If Not replaceOnce Then fst.Value = Replace3(fst.Value.ToString, kv.Key, kv.Value, isUpper)
                                End If

                            End If
                        Else
                            fst.Value = Replace3(fst.Value.ToString, kv.Key, kv.Value, isUpper)
                        End If
                        ' The saved number format is restored on every cell that reaches this
                        ' point.
                        fst.NumberFormat = oNumber
                        Try
                            ' Writing the value back through string concatenation assigns it again
                            ' under the restored format. Any error from that write is ignored.
                            fst.Value += ""
                        Catch ex As Exception
                        End Try

                    Next
                End If
            Next
        Catch ex As Exception
            ' An exception from any rule or pass lands here, so the remaining rules are not
            ' applied to this sheet. The error is labelled with the name of the worksheet's parent
            ' workbook.
            Task.AddError(ResText.FormatArray("{0}", "Range.Replace", ex.Message), "", sheet.Parent.Name)
        End Try
    End Sub
End Class
End Namespace
