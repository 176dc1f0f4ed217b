' Turns a sign-in sheet into work periods. Calculate_Time copies the selected range to a new
' sheet, unmerges and sorts it, and reads it into an array. DataCompute then groups each person's
' marked rows and pairs them into start and end periods. Results and problems go into two
' form-level dictionaries keyed by name, keySeparator and a row number of the copy, and TitleInfo
' turns them into a five-column block written beside the data. The rest of the form edits a list
' of grade rows and loads or saves it as a named plan; Option Compare Text makes the = and <>
' string comparisons here case-insensitive.
Option Compare Text
Option Explicit On
Imports System.Reflection
Imports ExcelClipboard.ClipboardNative
Imports VelnoMex.Component
Imports VelnoMex.Constant
Imports VelnoMex.Utils
Imports Microsoft.Office.Interop
Namespace VelnoMex
Partial Public Class WorkHour_Form
    Inherits Component.MyForm

    ''' <summary>
    ''' Put in the fourth list column to flag a grade row as overtime; unflagged rows get an empty
    ''' string instead.
    ''' </summary>
    Private ReadOnly overtimeMark As Object
    Private keySeparator As String
    ''' <summary>
    ''' Keyed by name, separator and the row of the first mark of a valid pair; DataCompute
    ''' registers an empty list per pair and TitleInfo writes entries into that row.
    ''' </summary>
    Private resultLines As Dictionary(Of String, List(Of ResultLine))
    ''' <summary>
    ''' Notes per row, written to the fifth output column; Calculate_Time calls DataClear only while
    ''' this is empty. Dictionary.Add fails on a repeated key.
    ''' </summary>
    Private rowNotes As Dictionary(Of String, String)
    ''' <summary>
    ''' Used when a person's marked rows are odd in number, keyed on that person's first marked row.
    ''' </summary>
    Private ReadOnly oddCountNote As Object
    ''' <summary>
    ''' Used when both marks of a pair got the same Kind.
    ''' </summary>
    Private ReadOnly sameKindPairNote As Object
    Private ReadOnly missingNameOrTimeNote As Object

    Private Sub Calculate_Time(ByVal dataRange As Excel.Range, ByVal WTlst As List(Of WorkTimeNS.GradeItem))

        On Error Resume Next

        procbar.Value = 10
        lbl_stat.Text = XPara.Text_ProcessData
        Me.Refresh()

        Dim xApp1 As New AppFast(False)
        xApp1.Enter()

        Dim orgWs As Excel.Worksheet = dataRange.Worksheet
        Dim t_ws As Excel.Worksheet = Nothing
        Dim t_wb As Excel.Workbook = DirectCast(orgWs.Parent, Excel.Workbook)

        t_ws = DirectCast(t_wb.Worksheets.Add(Missing.Value, orgWs), Excel.Worksheet)
        t_ws.Name = WorkSheetHelper.GetNearlyValidWsName(t_wb, XPara.Text_WorkTime_Ws)

        dataRange.Copy(t_ws.Cells(1, 1))
        ' From here dataRange refers to the copy, so every row index below is a row of the new sheet and
        ' the source sheet is left unchanged.
        dataRange = RangeHelper.GetDataRange(t_ws.UsedRange)

        ' Columns 1 and 2 are unmerged before sorting, since Excel cannot sort a range holding
        ' merged cells of different sizes.
        area_unmerge(GLB.xlApp.Union(dataRange.Columns(1), dataRange.Columns(2)))


        ' The sort puts each person's rows together in time order, which DataCompute relies on
        ' when it pairs consecutive marks.
        SortTimeSheet(t_ws, dataRange)


        Dim T_His_dict As New Dictionary(Of String, List(Of TimePeriod))

        Dim values As Object(,) = Nothing

        ' DataCompute reads values(i, 1) from i = 2, which treats values as indexed from 1 with the header
        ' in row 1.
        UnUseExcelHelper.ReadRange(dataRange, values)
        '数据整理
        DataCompute(dataRange, values, T_His_dict)
        Calulate_BeginEnd_T_Dif(T_His_dict)


        Dim r_ind As Integer = 3

        Dim Row_Cnt As Integer = dataRange.Rows.Count
        Dim Col_Cnt As Integer = 5


        ' One array row per data row including the header, so data row r lands in array row r - 1;
        ' the five columns are name, date, time, place and note.
        Dim arr As Object(,) = New Object(Row_Cnt - 1, Col_Cnt - 1) {}

        '标题
        TitleInfo(arr)

        ' Offset 3 places the block from the fourth column of the data range onward.
        CType(dataRange.Cells(1, 1).Offset(0, r_ind).Resize(Row_Cnt, Col_Cnt), Excel.Range).Value = arr


        '乙方把计算结果放在左侧，甲方将结果放在右侧必须标记，以便提取
        If rowNotes.Count = 0 Then
            DataClear(t_ws.UsedRange, resultLines, r_ind)
        End If

        xApp1.Quit()

        procbar.Value = 100
        lbl_stat.Text = XPara.完成

    End Sub


    ''' <summary>
    ''' Sorts the range in place by its first three columns with row 1 as header; xlPinYin orders
    ''' Chinese text by pinyin. Errors are ignored, so a failed sort leaves sheet order.
    ''' </summary>
    Private Sub SortTimeSheet(ByVal ws As Excel.Worksheet, ByVal _Rng As Excel.Range)


        On Error Resume Next

        With ws.Sort

            .SortFields.Clear()
            .SortFields.Add(_Rng.Columns(1), Excel.XlSortOn.xlSortOnValues)
            .SortFields.Add(_Rng.Columns(2), Excel.XlSortOn.xlSortOnValues)
            .SortFields.Add(_Rng.Columns(3), Excel.XlSortOn.xlSortOnValues)

            .SetRange(_Rng)
            .Header = Excel.XlYesNoGuess.xlYes
            .MatchCase = False
            .Orientation = Excel.XlSortOrientation.xlSortColumns
            .SortMethod = Excel.XlSortMethod.xlPinYin

            .Apply()
        End With
    End Sub

    ''' <summary>
    ''' Cells not set here stay Nothing and come out empty in Excel. For example, the key for name
    ''' and row 7 fills array row 6, the seventh row of the block.
    ''' </summary>
    Private Sub TitleInfo(ByRef result As Object(,))

        '这里不要改名改顺序，打印依赖了
        result(0, 0) = XPara.Text_XingMing '姓名
        result(0, 1) = XPara.Text_RiQi '日期
        result(0, 2) = XPara.Text_ShiJian '时间
        result(0, 3) = XPara.Text_DiDian '地点
        result(0, 4) = XPara.FWNMag_Title

        For Each key As String In resultLines.Keys
            Dim lst As List(Of ResultLine) = resultLines(key)

            ' The row number is the second part of the key split on keySeparator, so a name must
            ' not contain that separator.
            Dim r_nd As Integer = CInt(Split(key, keySeparator)(1))


            ' Every item of one key writes the same row, so with several entries the last one is
            ' what shows.
            For i1 As Integer = 0 To lst.Count - 1

                result(r_nd - 1, 0) = lst(i1).Name
                result(r_nd - 1, 1) = lst(i1).WorkDate
                result(r_nd - 1, 2) = lst(i1).Hours
                result(r_nd - 1, 3) = lst(i1).Place
            Next
        Next

        For Each item As String In rowNotes.Keys

            Dim row_ind As Integer = CInt(Split(item, keySeparator)(1))

            result(row_ind - 1, 4) = rowNotes(item)

        Next

    End Sub


    ''' <summary>
    ''' Returns an empty string for Nothing and any other value unchanged; DataCompute passes a cell
    ''' object, converted to String on the call.
    ''' </summary>
    Function NameTrim(ByVal value As String) As String

        Dim s As String = value

        If s Is Nothing Then
            s = ""
        End If

        If s = String.Empty Then
            s = ""
        End If

        Return s
    End Function


    ''' <summary>
    ''' Reads the array from row 2, collects marked rows per name in d, then pairs each person's
    ''' marks into TimePeriods in periods and registers result keys, recording problems in rowNotes.
    ''' </summary>
    Private Sub DataCompute(ByVal dataRange As Excel.Range, ByVal values As Object, ByRef periods As Dictionary(Of String, List(Of TimePeriod)))

        On Error Resume Next
        '申请人、签到时间、签退时间（如果缺失或姓名为空白则不用计算，不再程序提示）
        Dim ds As Excel.Range = dataRange

        '把所有的签到信息按人员归纳，然后按时间顺序排列
        Dim d As New Dictionary(Of String, List(Of DayMark))


        Dim c2 As String = ""

        ' Shared by all rows and not reset per person, so marked rows get Kind 1, 2, 1, 2 in sheet
        ' order.
        Dim r_sgnin As Boolean = True
        '索引在2，表头在1 
        Dim c1 As String
        Dim row_ind As Integer
        Dim row_str As String
        Dim jgc1 As Object
        For i As Integer = 2 To ds.Rows.Count
            Dim lst As New List(Of DayMark)
            c1 = values(i, 1) '姓名
            row_ind = i
            row_str = values(i, 2) '时间

            ' The note key uses row i; a Nothing name joins as an empty string.
            If c1 Is Nothing Or row_str Is Nothing Then
                '姓名或时间为空
                rowNotes.Add(c1 & keySeparator & i, missingNameOrTimeNote)
                Continue For
            End If

            jgc1 = values(i, 3) '结果

            ' Only rows with a result cell yield a mark, but an unmarked row still adds an empty
            ' list so its name is entered in d.
            If NameTrim(jgc1) <> "" Then


                Dim sb As New DayMark
                sb.Number = row_ind
                sb.MarkTime = RawString2Date(row_str, jgc1)

                If r_sgnin Then
                    sb.Kind = 1
                    r_sgnin = False
                Else
                    sb.Kind = 2
                    r_sgnin = True
                End If
                lst.Add(sb)
            End If

            If d.ContainsKey(c1) Then
                d.Item(c1).AddRange(lst)
            Else
                d.Add(c1, lst)
            End If

        Next

        '每个人的数量
        '结果
        For Each key As String In d.Keys
            Dim lst As List(Of DayMark) = d.Item(key)
            ' An odd count cannot be paired, so the person is skipped; lst(0) exists because the
            ' count is at least 1. A person with no marks has count 0 and gets neither note nor
            ' period.
            If lst.Count Mod 2 <> 0 Then
                rowNotes.Add(key & keySeparator & lst(0).Number, oddCountNote)
                '签到、签退数量不匹配用字典记录下这个元素的键值，错误代码
                Continue For
            End If

            Dim cnt As Integer = lst.Count - 1

            ' With marks on rows 4, 5, 6 and 7 the keys use rows 4 and 6, each period running from
            ' the first row's time to the second's.
            For j As Integer = 0 To cnt Step 2
                Dim str_key As String = ""

                str_key = key & keySeparator & lst(j).Number

                ' Equal kinds mean the sequence is out of step, so this person's remaining pairs
                ' are dropped.
                If lst(j).Kind = lst(j + 1).Kind Then
                    rowNotes.Add(str_key, sameKindPairNote)
                    Exit For
                End If

                Dim DB1 As DateTime = lst(j).MarkTime
                Dim de1 As DateTime = lst(j + 1).MarkTime


                Dim t_bde As New TimePeriod
                t_bde.PeriodStart = DB1
                t_bde.PeriodEnd = de1

                If periods.ContainsKey(str_key) Then
                    Dim t_lst1 As List(Of TimePeriod) = periods(str_key)
                    t_lst1.Add(t_bde)

                Else
                    Dim t_lst1 As New List(Of TimePeriod)
                    t_lst1.Add(t_bde)
                    periods.Add(str_key, t_lst1)

                End If

                If Not resultLines.ContainsKey(str_key) Then
                    resultLines.Add(str_key, New List(Of ResultLine))
                End If

            Next
        Next

    End Sub


    ''' <summary>
    ''' Appends to the list under key, or stores the info list itself for a new key, so later
    ''' changes to that list show in dict.
    ''' </summary>
    Private Sub AddToDict(ByVal key As String, ByVal info As List(Of ResultLine), ByRef dict As Dictionary(Of String, List(Of ResultLine)))

        On Error Resume Next
        If dict.ContainsKey(key) Then
            Dim lst As List(Of ResultLine) = dict(key)
            lst.AddRange(info)
        Else
            dict.Add(key, info)
        End If

    End Sub

    ''' <summary>
    ''' Skips Nothing and non-numeric items; for 1, "2", "x" and Nothing the result is 3.
    ''' </summary>
    Private Function SumList(ByVal lst As List(Of Object)) As Double

        Dim r As Double = 0

        For Each item As Object In lst
            If item Is Nothing Then
            ElseIf IsNumeric(item) Then

                r += Convert.ToDouble(item)
            End If
        Next

        Return r
    End Function


    ''' <summary>
    ''' AddNumber(3, "2.5") gives 5.5; Nothing or text returns total unchanged.
    ''' </summary>
    Private Function AddNumber(ByVal total As Double, ByVal value As Object) As Double

        If value Is Nothing Then
            Return total
        Else

            If IsNumeric(value) Then
                total += Convert.ToDouble(value)
            End If
            Return total
        End If
    End Function


    ''' <summary>
    ''' The &lt;&gt; is late-bound, so value must be comparable with 0. Count 2 with value 5 gives
    ''' 3; with 0 it stays 2.
    ''' </summary>
    Private Function CountNonZero(ByVal count As Double, ByVal value As Object) As Double

        If value Is Nothing Then
            Return count
        Else

            If value <> 0 Then
                count += 1
            End If
            Return count
        End If
    End Function
    ''' <summary>
    ''' Adds a row in the column order LoadPlan uses for grade, min and max; the second and third
    ''' texts must both pass IsValidDate, and inputs are cleared only after a successful add.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click

        On Error Resume Next

        Dim name As String = TextBox4.Text
        Dim date1 As String = TextBox5.Text
        Dim time1 As String = TextBox6.Text
        Dim mng As Boolean = ch2.Checked
        If Not IsValidDate(date1) Or Not IsValidDate(time1) Then
            MSGTT(XPara.Text_DateFormatError)
            Exit Sub
        End If


        Dim bd As ListViewItem = ListView2.Items.Add(name)
        bd.SubItems.Add(date1)
        bd.SubItems.Add(time1)
        If mng Then
            bd.SubItems.Add(overtimeMark)
        Else
            bd.SubItems.Add("")
        End If
        bd = Nothing

        TextBox4.Text = ""
        TextBox5.Text = ""
        TextBox6.Text = ""
        ch2.Checked = False


    End Sub

    Private Sub ListView2_Click(sender As Object, e As EventArgs) Handles ListView2.Click

        On Error Resume Next
        ' Any click opens the menu at the cursor's screen position, so its items act on the
        ' current selection.
        ContextMenuStrip2.Show(Cursor.Position.X, Cursor.Position.Y)

    End Sub

    Private Sub 删除ToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles 删除ToolStripMenuItem2.Click
        ' Zero or several selected rows do nothing.
        If ListView2.SelectedItems.Count = 1 Then
            Dim ab As Integer = ListView2.SelectedItems(0).Index

            ListView2.Items.RemoveAt(ab)
        End If
    End Sub

    Private Sub 保存此方案ToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles 保存此方案ToolStripMenuItem2.Click
        SavePlan_Click(sender, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' A cancelled dialog or blank name changes nothing; an unknown name shows a message and keeps
    ''' the list, otherwise all rows are replaced.
    ''' </summary>
    Private Sub LoadPlan_Click(sender As Object, e As EventArgs)

        On Error Resume Next
        Dim t1 As New WorkTimeItemSelect_Form

        If t1.ShowDialog <> Windows.Forms.DialogResult.OK Then Exit Sub


        Dim s As String = t1.m_SelectName

        If s.Trim = "" Then

        Else
            Dim m As WorkTimeNS.WorkTimeItem = FindWorkTimeItem(s)
            If m Is Nothing Then
                MSGTT(XPara.Text_NotFindWorkTimeStd)

            Else
                ListView2.Items.Clear()
                For Each item As WorkTimeNS.GradeItem In m.lst
                    Dim bd As ListViewItem = ListView2.Items.Add(item.grade)
                    bd.SubItems.Add(item.min)
                    bd.SubItems.Add(item.max)
                    If item.jb Then
                        bd.SubItems.Add(overtimeMark)
                    Else
                        bd.SubItems.Add("")
                    End If
                    bd = Nothing
                Next


            End If
        End If

    End Sub

    Private Sub ManagePlan_Click(sender As Object, e As EventArgs)
        On Error Resume Next
        Dim t1 As New WorkTimeMag_Form
        t1.ShowDialog()
    End Sub

    ''' <summary>
    ''' Reads all stored plans, rejects a name already present, then appends and writes the whole
    ''' list back.
    ''' </summary>
    Private Sub SavePlan_Click(sender As Object, e As EventArgs)

        On Error Resume Next
        Dim m As New WorkTimeNS.WorkTimeItem

        m.name = InputBox(XPara.Text_NewEntryName, XPara.Text_WorkTime)
        ' InputBox returns an empty string on Cancel, so that also ends here.
        If m.name = "" Then Exit Sub
        m.lst.AddRange(GetGradeItems(ListView2))

        Dim t As New List(Of WorkTimeNS.WorkTimeItem)

        ' Clearing first keeps an error swallowed earlier under On Error Resume Next from being
        ' taken as a ReadConfig failure.
        Err.Clear()
        WorkTimeNS.WorkTimeConfiger.ReadConfig(t)
        If Err.Number <> 0 Then
            MSGTT(Err.Description)
            Exit Sub
        End If

        For Each item As WorkTimeNS.WorkTimeItem In t
            ' Under Option Compare Text this ignores case, so Plan and PLAN clash and nothing is
            ' saved.
            If item.name = m.name Then
                MSGTT(ResText.FormatArray(XPara.Text_WorkTime_Rep, "", item.name))
                Exit Sub
            End If
        Next

        t.Add(m)
        WorkTimeNS.WorkTimeConfiger.SaveConfig(t)
        MSGTT(XPara.Text_SavePlan_)

    End Sub

End Class
End Namespace
