' Manages named grade schemes in two list views and turns start/end time columns in an Excel sheet
' into work-hour results. Each import handler loads a scheme chosen in a selector dialog into its
' list. Each save handler writes the list's rows as a new named entry into the configuration that
' WorkTimeConfiger reads and saves. Button11_Click checks two single-column ranges, takes the
' grade rows from ListView4 into m_GradeItems, and then calls WriteWorkHourResult between two
' SwitchAppState calls. WriteWorkHourResult computes each row with CalcWorkHour and writes the
' table to a new sheet. Option Compare Text makes every string "=" and "<>" here case-insensitive.
Option Compare Text

Imports VelnoMex.Component
Imports VelnoMex.Utils
Imports VelnoMex.Constant
Imports System.ComponentModel
Imports VelnoMex.WorkTimeNS
Imports Microsoft.Office.Interop.Excel

Namespace VelnoMex
Partial Public Class WorkHour_Form
    Inherits Component.MyForm

    ''' <summary>
    ''' Set by Button11_Click from ListView4 just before the calculation runs, after it has been
    ''' checked as non-empty and passed CheckGradeItems.
    ''' </summary>
    Private m_GradeItems As List(Of GradeItem)
    Private ReadOnly m_JbMark As Object


    ''' <summary>
    ''' Delegates to btnSave3_Click, so the menu item and the button share one prompt and one
    ''' duplicate-name check.
    ''' </summary>
    Private Sub 保存此方案ToolStripMenuItem3_Click(sender As Object, e As EventArgs) Handles 保存此方案ToolStripMenuItem3.Click
        btnSave3_Click(sender, EventArgs.Empty)
    End Sub


    ''' <summary>
    ''' A cancelled dialog or a blank or whitespace-only selection ends the handler without a
    ''' message; an unknown name shows a tip and leaves the list untouched.
    ''' </summary>
    Private Sub btnImport3_Click(sender As Object, e As EventArgs) Handles btnImport3.Click
        Dim a_selector As WorkTimeItemSelect_Form
        On Error Resume Next
        a_selector = New WorkTimeItemSelect_Form
        If a_selector.ShowDialog <> System.Windows.Forms.DialogResult.OK Then
            Return
        End If
        Dim a_config_name As String = a_selector.m_SelectName
        If a_config_name.Trim = "" Then
            Return
        End If


        Dim a_config As WorkTimeNS.WorkTimeItem = FindWorkTimeItem(a_config_name)
        If a_config Is Nothing Then
            MSGTT(TIP_TEXT, MsgBoxStyle.OkOnly, TT_TITLE)
            Return
        End If
        ' The list is cleared first, so an import replaces the rows rather than appending. Each
        ' GradeItem becomes grade, min, max and a fourth column that holds m_JbMark when jb is set
        ' and an empty string otherwise, the same layout Button13_Click produces.
        ListView3.Items.Clear()
        For Each item As GradeItem In a_config.lst
            Dim a_item = ListView3.Items.Add(item.grade)
            a_item.SubItems.Add(item.min)
            a_item.SubItems.Add(item.max)
            If item.jb Then
                a_item.SubItems.Add(m_JbMark)
            Else
                a_item.SubItems.Add("")
            End If
        Next
    End Sub


    Private Sub btnMag3_Click(sender As Object, e As EventArgs) Handles btnMag3.Click
        Dim a_mag_form As WorkTimeMag_Form
        On Error Resume Next
        a_mag_form = New WorkTimeMag_Form
        a_mag_form.ShowDialog()
    End Sub

    ''' <summary>
    ''' InputBox returns an empty string on Cancel, so cancelling and entering nothing both abort
    ''' here. A name made only of spaces is not trimmed and passes.
    ''' </summary>
    Private Sub btnSave3_Click(sender As Object, e As EventArgs) Handles btnSave3.Click
        Dim a_config_name As String
        On Error Resume Next
        a_config_name = InputBox(TIP_TEXT, INPUT_TITLE, "")
        If a_config_name = "" Then
            Return
        End If
        Dim a_item As New WorkTimeItem
        a_item.name = a_config_name
        a_item.lst.AddRange(GetGradeItems(ListView3))
        Dim a_info As New List(Of WorkTimeItem)

        ' Under On Error Resume Next errors do not throw, so Err is cleared first so that
        ' Err.Number reflects only ReadConfig.
        Err.Clear()
        WorkTimeConfiger.ReadConfig(a_info)
        If Err.Number <> 0 Then
            MSGTT(Err.Description, MsgBoxStyle.OkOnly, TT_TITLE)
            Return
        End If
        ' Because of Option Compare Text, "Shift" and "shift" count as the same name, and the save
        ' is refused with a message naming the existing entry.
        For Each item In a_info
            If item.name = a_config_name Then
                MSGTT(ResText.FormatArray(TIP_TEXT, 6161, {item.name}), MsgBoxStyle.OkOnly, TT_TITLE)
                Return
            End If
        Next

        ' The new scheme is appended last, and the whole list, old entries included, is passed
        ' back to SaveConfig.
        a_info.Add(a_item)
        WorkTimeConfiger.SaveConfig(a_info)
        MSGTT(TIP_TEXT, MsgBoxStyle.OkOnly, TT_TITLE)
    End Sub

    ''' <summary>
    ''' Adds one row to ListView4 from the text boxes. Only min and max must pass myValidateDouble,
    ''' and the grade text is not checked. The values are stored as the typed text, not as parsed
    ''' numbers.
    ''' </summary>
    Private Sub Button13_Click(sender As Object, e As EventArgs)
        On Error Resume Next
        Dim grade As String
        Dim min As String
        Dim max As String
        Dim ref As Boolean


        grade = TextBox12.Text
        min = TextBox10.Text
        max = TextBox11.Text
        ref = ch4.Checked

        If myValidateDouble(min) = False Or myValidateDouble(max) = False Then
            MSGTT(TIP_TEXT, MsgBoxStyle.OkOnly, TT_TITLE)
            Return
        End If


        Dim item = ListView4.Items.Add(grade)

        item.SubItems.Add(min)
        item.SubItems.Add(max)
        If ref Then
            item.SubItems.Add(m_JbMark)
        Else
            item.SubItems.Add("")
        End If


        ' The inputs are cleared only after a successful add; a failed validation keeps them for
        ' correction.
        TextBox12.Text = ""
        TextBox10.Text = ""
        TextBox11.Text = ""
        ch4.Checked = False
    End Sub

    Private Sub Button21_Click(sender As Object, e As EventArgs)
        On Error Resume Next
    End Sub

    ''' <summary>
    ''' Removes a row only when exactly one is selected; zero or several selected rows leave the
    ''' list unchanged.
    ''' </summary>
    Private Sub Button16_Click(sender As Object, e As EventArgs)
        If ListView3.SelectedItems.Count = 1 Then
            Dim idx = ListView3.SelectedItems(0).Index
            ListView3.Items.RemoveAt(idx)
        End If
    End Sub

    Private Sub ListView4_SizeChanged(sender As Object, e As EventArgs)
        btnSave4_Click(sender, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Same flow as btnImport3_Click but fills ListView4, the list that Button11_Click calculates
    ''' from.
    ''' </summary>
    Private Sub btnImport4_Click(sender As Object, e As EventArgs)
        Dim a_selector As WorkTimeItemSelect_Form
        On Error Resume Next
        a_selector = New WorkTimeItemSelect_Form
        If a_selector.ShowDialog <> System.Windows.Forms.DialogResult.OK Then
            Return
        End If
        Dim a_config_name As String = a_selector.m_SelectName
        If a_config_name.Trim = "" Then
            Return
        End If


        Dim a_config As WorkTimeNS.WorkTimeItem = FindWorkTimeItem(a_config_name)
        If a_config Is Nothing Then
            MSGTT(TIP_TEXT, MsgBoxStyle.OkOnly, TT_TITLE)
            Return
        End If
        ListView4.Items.Clear()
        For Each item As GradeItem In a_config.lst
            Dim a_item = ListView4.Items.Add(item.grade)
            a_item.SubItems.Add(item.min)
            a_item.SubItems.Add(item.max)
            If item.jb Then
                a_item.SubItems.Add(m_JbMark)
            Else
                a_item.SubItems.Add("")
            End If
        Next
    End Sub

    Private Sub btnMag4_Click(sender As Object, e As EventArgs)
        Dim a_mag_form As WorkTimeMag_Form
        On Error Resume Next
        a_mag_form = New WorkTimeMag_Form
        a_mag_form.ShowDialog()
    End Sub

    ''' <summary>
    ''' Same flow as btnSave3_Click, but the scheme is built from ListView4's rows.
    ''' </summary>
    Private Sub btnSave4_Click(sender As Object, e As EventArgs) Handles btnSave4.Click
        Dim a_config_name As String
        On Error Resume Next
        a_config_name = InputBox(TIP_TEXT, INPUT_TITLE, "")
        If a_config_name = "" Then
            Return
        End If
        Dim a_item As New WorkTimeItem
        a_item.name = a_config_name
        a_item.lst.AddRange(GetGradeItems(ListView4))
        Dim a_info As New List(Of WorkTimeItem)

        Err.Clear()
        WorkTimeConfiger.ReadConfig(a_info)
        If Err.Number <> 0 Then
            MSGTT(Err.Description, MsgBoxStyle.OkOnly, TT_TITLE)
            Return
        End If
        For Each item In a_info
            If item.name = a_config_name Then
                MSGTT(ResText.FormatArray(TIP_TEXT, 6161, {item.name}), MsgBoxStyle.OkOnly, TT_TITLE)
                Return
            End If
        Next

        a_info.Add(a_item)
        WorkTimeConfiger.SaveConfig(a_info)
        MSGTT(TIP_TEXT, MsgBoxStyle.OkOnly, TT_TITLE)
    End Sub

    ''' <summary>
    ''' Both range boxes must yield a range, the ranges must be on sheets with the same name, and
    ''' each must be exactly one column wide.
    ''' </summary>
    Private Sub Button11_Click(sender As Object, e As EventArgs) Handles Button11.Click
        Dim a_check_rng As Range = Textbox_rng5.GetRange
        Dim a_data_rng As Range = Textbox_rng1.GetRange
        If a_check_rng Is Nothing OrElse a_data_rng Is Nothing Then
            MSGTT(CHK_INPUT, MsgBoxStyle.OkOnly, TT_TITLE)
            Return
        End If


        If a_check_rng.Worksheet.Name <> a_data_rng.Worksheet.Name Then
            MSGTT(TIP_TEXT, MsgBoxStyle.OkOnly, TT_TITLE)
            Return
        End If
        If a_check_rng.Columns.Count <> 1 OrElse a_data_rng.Columns.Count <> 1 Then
            MSGTT(TIP_TEXT, MsgBoxStyle.OkOnly, TT_TITLE)
            Return
        End If

        Dim wholerng As Range = a_check_rng.Worksheet.UsedRange
        Dim targetRng As Range = Nothing
        ' And does not short-circuit, so TrimTail runs on both ranges even when the first call
        ' fails. After trimming, the cell counts must match (10 and 10, not 10 and 9) before the
        ' two columns are joined with Union.
        If TrimTail(a_check_rng) And TrimTail(a_data_rng) Then
            If a_check_rng.Cells.Count <> a_data_rng.Cells.Count Then
                MSGTT(TIP_TEXT, MsgBoxStyle.OkOnly, TT_TITLE)
                Return
            End If
            targetRng = GLB.xlApp.Union(a_check_rng, a_data_rng)
        Else
            MSGTT(TIP_TEXT, MsgBoxStyle.OkOnly, TT_TITLE)
            Return
        End If

        m_GradeItems = GetGradeItems(ListView4)
        If m_GradeItems.Count <= 0 Then
            MSGTT(TIP_TEXT, MsgBoxStyle.OkOnly, TT_TITLE)
            Return
        End If

        If Not CheckGradeItems(m_GradeItems) Then
            MSGTT(1535642645, MsgBoxStyle.OkOnly, TT_TITLE)
            Return
        End If
        ''开始给结果了
        SwitchAppState()
        Try
            WriteWorkHourResult(targetRng, ComboBox2.SelectedIndex)
        Finally
            SwitchAppState()
        End Try
    End Sub

    ''' <summary>
    ''' The union is read with four columns requested into a SingleAreaDatar. Row 1 is the header,
    ''' and its cells 3 to 5 are overwritten with header values. Each later row takes its start and
    ''' end from columns 1 and 2.
    ''' </summary>
    Private Sub WriteWorkHourResult(targetRng As Range, pickHourStyle As Integer)


        Dim a_dim As SingleAreaDatar = New SingleAreaDatar
        ReadColumns(a_dim, targetRng, 4)

        Dim adjustlist As Dictionary(Of Integer, WorkHourResult) = New Dictionary(Of Integer, WorkHourResult)
        a_dim.data(1, 3) = TIP_TEXT
        a_dim.data(1, 4) = 852346
        a_dim.data(1, 5) = TIP_TEXT
        For i As Integer = 2 To a_dim.rows
            Dim calculate_strc As WorkHourInput = New WorkHourInput
            Dim handle_strc As WorkHourResult = New WorkHourResult
            ' Both TryParse calls always run because And does not short-circuit. The row counts as
            ' valid only when both texts parse after the Replace, and otherwise it is flagged
            ' HasError without calling CalcWorkHour.
            Dim validatebegin_rst = Date.TryParse(Convert.ToString(a_dim.data(i, 1)).Replace(842886, 472888), calculate_strc.StartTime) And Date.TryParse(Convert.ToString(a_dim.data(i, 2)).Replace(842886, 472888), calculate_strc.EndTime)
            If validatebegin_rst Then
                handle_strc = CalcWorkHour(calculate_strc)
            Else
                handle_strc.HasError = True
            End If
            ' The results are keyed by sheet row; each i occurs once, so Add never meets a
            ' duplicate key.
            adjustlist.Add(i, handle_strc)


            ' On an error row, column 6 gets a marker and columns 3 to 5 keep whatever was read.
            If handle_strc.HasError Then
                a_dim.data(i, 6) = 591155
            Else
                ' For example, with 7.456 hours style 0 gives 7.46. Style 1 uses Math.Round's
                ' default to-even rounding, so 6.5 gives 6 and 7.5 gives 8. Style 2 turns 7.9 into
                ' 7, and style 3 turns 7.1 into 8. Any other index, such as -1 when nothing is
                ' selected, leaves column 3 as read, but the counts are still written.
                Select Case pickHourStyle
                    Case 0
                        a_dim.data(i, 3) = Math.Round(handle_strc.Hours, 2)
                    Case 1
                        a_dim.data(i, 3) = Math.Round(handle_strc.Hours, 0)
                    Case 2
                        a_dim.data(i, 3) = Math.Floor(handle_strc.Hours)
                    Case 3
                        a_dim.data(i, 3) = Math.Ceiling(handle_strc.Hours)
                End Select

                a_dim.data(i, 4) = handle_strc.FirstCount
                a_dim.data(i, 5) = handle_strc.SecondCount
            End If

        Next

        ' The result sheet is inserted directly after the source sheet, so the source data is not
        ' overwritten. Its name comes from GetNearlyValidWsName for this workbook, and the table
        ' is written from A1 with a_dim's full size.
        Dim a_wsl As Worksheet = targetRng.Worksheet
        Dim a_wb As Workbook = a_wsl.Parent
        Dim nwsl As Worksheet = a_wb.Worksheets.Add(Reflection.Missing.Value, a_wsl)
        nwsl.Name = WorkSheetHelper.GetNearlyValidWsName(a_wb, TIP_TEXT)
        a_dim.Write(nwsl.Cells(1, 1).Resize(a_dim.rows, a_dim.cols), False)
    End Sub

    ''' <summary>
    ''' Carries the parsed start and end of one row into CalcWorkHour.
    ''' </summary>
    Private Class WorkHourInput
        Public StartTime As DateTime
        Public EndTime As DateTime
    End Class

    Private Class TimePeriod
        Public Number As Integer
        Public PeriodStart As DateTime
        Public PeriodEnd As DateTime
    End Class


    Private Class HourParts
        Public FirstPart As Double
        Public SecondPart As Double
        Public ThirdPart As Double
        Public FourthPart As Double
    End Class

    Private Class HourStats
        Public FirstValue As Double
        Public SecondValue As Double
        Public ThirdValue As Double
        Public FourthValue As Double
        Public FirstNumber As Integer
        Public SecondNumber As Integer
    End Class

    Private Class DayMark
        Public Number As Integer

        Public MarkTime As DateTime

        Public Kind As Integer
    End Class


    ''' <summary>
    ''' FindHeaderColumn scans only the first row and returns the 1-based column whose text equals
    ''' sKey, matched case-insensitively and skipping empty cells, or 0 when none does.
    ''' </summary>
    Private Class HeaderHelper
        Public Shared Function FindHeaderColumn(sRng As Range, sKey As String) As Integer
            On Error Resume Next
            Dim a_col As Integer = 0
            For c = 1 To sRng.Columns.Count
                Dim a_head As String = sRng.Cells(1, c).Value
                If a_head Is Nothing Then
                    Continue For
                End If
                If a_head = sKey Then
                    Return c
                End If
            Next
            Return 0
        End Function

        ''' <summary>
        ''' Returns an empty string when index is beyond the range's column count or the header cell
        ''' is empty.
        ''' </summary>
        Public Shared Function GetHeaderText(sRng As Range, index As Integer) As String
            On Error Resume Next
            If index > sRng.Columns.Count Then
                Return ""
            End If
            Dim a_head As String = sRng.Cells(1, index).Value
            If a_head Is Nothing Then
                Return ""
            End If
            Return a_head
        End Function
    End Class

    Partial Private Class WorkHourResult
        ''' <summary>
        ''' Hours is rounded according to the chosen style into column 3. FirstCount and SecondCount
        ''' go to columns 4 and 5, and HasError marks a row for the column-6 marker.
        ''' </summary>
        Public Hours As Double
        Public FirstCount As Integer
        Public SecondCount As Integer
        Public HasError As Boolean
    End Class

End Class
End Namespace
