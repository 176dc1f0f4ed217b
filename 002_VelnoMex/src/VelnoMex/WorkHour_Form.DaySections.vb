' Computes working hours, work days and other days for each row of an Excel sheet and for each
' name, using daily time sections the user keeps in ListView3. Button6_Click adds sections and the
' context menu removes them. Button5_Click checks the three chosen columns and widens each with
' TrimTail, then CheckTimeSections builds SIList and the day totals before ReadStatus handles the
' union of the columns. ReadStatus prices each row through InitStatisItem and GetOneDayTimeSpan,
' folds rows by name into WDict and writes two new sheets. These methods share the module fields,
' so ResetVar runs before and after each calculation.
Option Compare Text

Imports VelnoMex.Component
Imports VelnoMex.Utils.General
Imports VelnoMex.Utils
Imports VelnoMex.Constant
Imports VelnoMex.WorkTimeNS
Imports Microsoft.Office.Interop.Excel

Namespace VelnoMex
Partial Public Class WorkHour_Form
    Inherits Component.MyForm




#Region "变量"

    ''' <summary>
    ''' Rows read from ListView3 by GetGradeItems; min and max are still text until
    ''' CheckTimeSections parses them.
    ''' </summary>
    Private WTList As List(Of GradeItem)    '级别
    Private ReadOnly checksylb As Object

    Private WDict As Dictionary(Of String, StatisItem)  '统计字典
    ''' <summary>
    ''' Parsed sections in ListView order, each with start no later than end; GetOneDayTimeSpan
    ''' walks them in this order.
    ''' </summary>
    Private SIList As List(Of TimeSection)  '时间段
    Private sTimeList As List(Of Date)
    Private eTimeList As List(Of Date)
    ''' <summary>
    ''' Sum of the lengths of sections not marked as overtime; it is used as the hours of each full
    ''' day inside a multi-day span.
    ''' </summary>
    Private kt1Day As Double    '跨天一天
    ''' <summary>
    ''' Sum of the lengths of overtime sections; GetOneDayTimeSpan adds it to kt1Day as its starting
    ''' total.
    ''' </summary>
    Private WorkHourInADay As Double '加班时段的共计小时数

#End Region


#Region "核心"

    ''' <summary>
    ''' 获取列表中的值
    ''' </summary>
    ''' <param name="ListView">列表</param>
    ''' <returns></returns>
    Private Function GetGradeItems(ByVal ListView As ListView) As List(Of GradeItem)

        ' An error while reading one row, such as a row with fewer sub-items, does not stop the
        ' loop over the remaining rows.
        On Error Resume Next

        Dim res As New List(Of GradeItem)
        For Each LVI As ListViewItem In ListView.Items
            '遍历每行
            Dim tmpGrade As String = LVI.Text
            Dim tmpMin As String = LVI.SubItems(1).Text
            Dim tmpMax As String = LVI.SubItems(2).Text
            Dim tmpJB As Boolean = False

            ' Any non-empty text in the fourth column marks the section as overtime; the text
            ' itself is not kept.
            If LVI.SubItems(3).Text <> "" Then
                tmpJB = True
            End If

            Dim GI As New WorkTimeNS.GradeItem
            GI.grade = tmpGrade
            GI.min = tmpMin
            GI.max = tmpMax
            GI.jb = tmpJB

            res.Add(GI)
        Next

        Return res
    End Function


    ''' <summary>
    ''' 按钮--计算
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        ' CheckTimeSections and SetSumDictValues add onto the fields, so totals from an earlier
        ' run are cleared first.
        ResetVar()

        Dim NameRng As Range = Textbox_rng2.GetRange
        Dim SBRng As Range = Textbox_rng3.GetRange
        Dim EBRng As Range = Textbox_rng4.GetRange
        If NameRng Is Nothing OrElse SBRng Is Nothing OrElse EBRng Is Nothing Then
            CommHelper.MSGTT(LM.Current.NeedSelectRange)
            Exit Sub
        End If

        '检查是否在同一表中
        If NameRng.Worksheet.Name <> SBRng.Worksheet.Name OrElse
            NameRng.Worksheet.Name <> EBRng.Worksheet.Name Then
            CommHelper.MSGTT(LM.Current.TwoRangeInOneTable)
            Exit Sub
        End If

        '检查是单列
        If (NameRng.Columns.Count = 1 AndAlso SBRng.Columns.Count = 1 AndAlso EBRng.Columns.Count = 1) = False Then
            CommHelper.MSGTT(LM.Current.SelectSingleCol)
            Exit Sub
        End If


        Dim FullRng As Range = NameRng.Worksheet.UsedRange
        Dim CombineRng As Range = Nothing


        ' TrimTail replaces each range, through ByRef, with its whole column; And evaluates all
        ' three calls. The selection's first cell must match a header in the first row of its
        ' current region.
        If TrimTail(NameRng) And TrimTail(SBRng) And TrimTail(EBRng) Then

            ' Counts are compared after widening, so columns whose current regions differ in
            ' height are rejected.
            If NameRng.Cells.Count <> SBRng.Cells.Count OrElse NameRng.Cells.Count <> EBRng.Cells.Count Then

                CommHelper.MSGTT(LM.Current.CountNotMatch)
                Exit Sub
            End If

            CombineRng = GLB.xlApp.Union(NameRng, SBRng, EBRng)
        Else
            '标题没选中
            CommHelper.MSGTT(LM.Current.NeedChooseTitle)
            Exit Sub
        End If


        WTList = GetGradeItems(ListView3)  '获取信息
        If WTList.Count <= 0 Then
            CommHelper.MSGTT(LM.Current.AtLeast1Line)
            Exit Sub
        End If
        '检查时间数值是否合理
        If CheckTimeSections(WTList) = False Then
            CommHelper.MSGTT(LM.Current.InconclusiveTime)
            Exit Sub
        End If


        '获取统计信息
        ReadStatus(CombineRng, ComboBox1.SelectedIndex)


        ResetVar() '重置


    End Sub


    ''' <summary>
    ''' 检查各时间段并记录 时间不合理时返回False
    ''' </summary>
    ''' <param name="WTlst"></param>
    ''' <returns></returns>
    Private Function CheckTimeSections(ByVal WTlst As List(Of GradeItem)) As Boolean

        For Each A As GradeItem In WTlst

            Dim tmpSI As New TimeSection
            Dim tmpST As Date = Nothing, tmpET As Date = Nothing

            ' Each 时 becomes a colon, so 8时30 parses as 8:30. And runs both parses, and the first
            ' item that fails returns False, leaving earlier items in SIList until the next
            ' ResetVar.
            If Date.TryParse(A.min.Replace("时", ":"), tmpST) And Date.TryParse(A.max.Replace("时", ":"), tmpET) Then

                ' Bounds are swapped when reversed, so 22:00 and 06:00 give the section
                ' 06:00–22:00 of 16 hours rather than a negative one.
                If tmpET.CompareTo(tmpST) < 0 Then
                    Dim tmpExc As Date
                    tmpExc = tmpET
                    tmpET = tmpST
                    tmpST = tmpExc
                End If
                If A.jb Then
                    WorkHourInADay += (tmpET - tmpST).TotalHours
                Else
                    kt1Day += (tmpET - tmpST).TotalHours
                End If

                tmpSI.st = tmpST.TimeOfDay
                tmpSI.et = tmpET.TimeOfDay
                tmpSI.TRange = tmpSI.et - tmpSI.st
                tmpSI.jb = A.jb

                SIList.Add(tmpSI)
            Else
                Return False
            End If

        Next


        Return True
    End Function

    ''' <summary>
    ''' Searches the first row of the current region for the value of the range's first cell, and gg
    ''' becomes its zero-based column. 999 means no match and gives False. Example: region B2:D20
    ''' with a match in C2 gives gg 1 and the range C2:C20, header included; the first match wins.
    ''' </summary>
    Private Function TrimTail(ByRef NameRng As Range) As Boolean
        Dim FullRng As Range = NameRng.CurrentRegion
        Dim gg As Integer = 999
        Dim SIRS As New SingleAreaDatar
        SIRS.Read(FullRng, False)
        For nn = 1 To SIRS.cols
            If SIRS.data(1, nn) = NameRng.Cells(1, 1) Then
                gg = nn - 1
                Exit For
            Else

            End If
        Next
        If gg = 999 Then
            Return False
        Else
            NameRng = FullRng.Columns(gg + 1)
            Return True
        End If
    End Function


    ''' <summary>
    ''' 读取人员状态
    ''' </summary>
    ''' <param name="FullRng"></param>
    ''' <param name="TypeIndex"></param>
    Private Sub ReadStatus(ByVal FullRng As Range, ByVal TypeIndex As Integer)

        '记录进入统计的行号 表格行 以及统计的对象StatisItem
        Dim WorkTimeList As New SingleAreaDatar
        ' Below, row 1 is treated as headers, columns 1 to 3 as name, start and end, and columns 4
        ' to 7 take the results.
        ReadColumns(WorkTimeList, FullRng, 4)
        '开始添加表头
        Dim mTDict As New Dictionary(Of Integer, StatisItem)  '以行号为键值 用来记录行号
        WorkTimeList.data(1, 4) = LM.Current.Working_hr
        WorkTimeList.data(1, 5) = LM.Current.anotherName
        WorkTimeList.data(1, 6) = LM.Current.SickPerson

        For i As Integer = 2 To WorkTimeList.rows

            Dim tmpWP As New WorkPeriod
            Dim tmpSI As New StatisItem

            ' A row is marked isNaN when either cell fails to parse, and it then gets only the
            ' message in column 7.
            If Date.TryParse(Convert.ToString(WorkTimeList.data(i, 2)).Replace("时", ":"), tmpWP.st) And
            Date.TryParse(Convert.ToString(WorkTimeList.data(i, 3)).Replace("时", ":"), tmpWP.et) Then
                '正确的时间 进行计算


                tmpSI = GetStatisItem(tmpWP)
            Else
                '错误的时间
                tmpSI.isNaN = True
            End If

            ' Keyed by row number so SetSumDictValues can pair each data row with its item.
            mTDict.Add(i, tmpSI)

            If tmpSI.isNaN Then

                WorkTimeList.data(i, 7) = LM.Current.cellLocToErrTime
            Else

                ' Index 0 keeps two decimals; 1 rounds half to even, so 6.5 gives 6 and 7.5 gives
                ' 8; 2 floors; 3 ceils. Any other index leaves column 4 empty.
                Select Case TypeIndex
                    Case 0
                        WorkTimeList.data(i, 4) = Math.Round(tmpSI.hours, 2)
                    Case 1
                        WorkTimeList.data(i, 4) = Math.Round(tmpSI.hours, 0)
                    Case 2
                        WorkTimeList.data(i, 4) = Math.Floor(tmpSI.hours)
                    Case 3
                        WorkTimeList.data(i, 4) = Math.Ceiling(tmpSI.hours)
                End Select


                WorkTimeList.data(i, 5) = tmpSI.workdays
                WorkTimeList.data(i, 6) = tmpSI.holidays
            End If

        Next


        '开始统计
        SetSumDictValues(WorkTimeList, mTDict)

        '写入结果
        Dim DestWs As Worksheet = FullRng.Worksheet
        Dim DestWb As Workbook = DestWs.Parent
        ' Add(, DestWs) inserts after the source sheet; resWs2 is added the same way later, so it
        ' sits between the source and resWs1.
        Dim resWs1 As Worksheet = DestWb.Worksheets.Add(, DestWs)
        resWs1.Name = WorkSheetHelper.GetNearlyValidWsName(DestWb, LM.Current.NoName)
        Dim resWs2 As Worksheet = DestWb.Worksheets.Add(, DestWs)
        resWs2.Name = WorkSheetHelper.GetNearlyValidWsName(DestWb, LM.Current.Sheet)

        '统计的所有人名
        Dim SumList As New SingleAreaDatar
        ' One row per name plus a header row, five columns wide.
        SumList.Read(resWs2.Cells(1, 1).Resize(WDict.Keys.Count + 1, 5), False)
        SumList.data(1, 1) = WorkTimeList.data(1, 1)
        SumList.data(1, 2) = LM.Current.Working_hr
        SumList.data(1, 3) = LM.Current.anotherName
        SumList.data(1, 4) = LM.Current.SickPerson
        SumList.data(1, 5) = LM.Current.Remarks


        '写每一行
        Dim tmpIndex As Integer = 2
        ' The summary uses the unrounded sums; a name with any bad row gets only the remark, with
        ' no hours or days.
        For Each Item As String In WDict.Keys
            SumList.data(tmpIndex, 1) = Item
            If WDict(Item).isNaN Then
                SumList.data(tmpIndex, 5) = LM.Current.NANInTimeArea
            Else
                SumList.data(tmpIndex, 2) = WDict(Item).hours
                SumList.data(tmpIndex, 3) = WDict(Item).workdays
                SumList.data(tmpIndex, 4) = WDict(Item).holidays
                SumList.data(tmpIndex, 5) = LM.Current.FoundInRow99
            End If
            tmpIndex += 1
        Next


        WorkTimeList.Write(resWs1.Cells(1, 1).Resize(WorkTimeList.rows, WorkTimeList.cols), False)
        SumList.Write(resWs2.Cells(1, 1).Resize(WDict.Keys.Count + 1, 5), False)
    End Sub

#Region "计算"

    ''' <summary>
    ''' 获取跨天信息
    ''' </summary>
    ''' <param name="period"></param>
    ''' <returns></returns>
    Private Function GetStatisItem(ByVal period As WorkPeriod) As StatisItem
        Return InitStatisItem(period)
    End Function
    ''' <summary>
    ''' 遍历开始-》》》》结束
    ''' </summary>
    ''' <param name="tmpSI"></param>
    ''' <returns></returns>
    Private Function InitStatisItem(ByVal tmpSI As WorkPeriod) As StatisItem
        ' The clock times select one of three cases by how many dates the period spans. Work days
        ' count the first and last date plus the days the holiday helper counts between them.
        Dim res As New StatisItem

        Dim hrs As Double = 0
        Dim HoDay As Integer = 0
        Dim wroPar As Integer = 0
        Dim StartDate As Date = tmpSI.st.Date, EndDate As Date = tmpSI.et.Date
        Dim stime As TimeSpan = tmpSI.st.TimeOfDay
        Dim etime As TimeSpan = tmpSI.et.TimeOfDay

        Dim tmpWo As Integer = 0
        ' Counts both end dates: the 1st to the 5th gives 5.
        Dim sumDays As Double = (EndDate - StartDate).TotalDays + 1
        ' On one date the hours are the plain clock difference, not limited to the sections.
        If StartDate.CompareTo(EndDate) = 0 Then
            '同一天
            wroPar = 1
            hrs = (etime - stime).TotalHours
        Else
            '不同天
            If StartDate.AddDays(1).CompareTo(EndDate) = 0 Then
                '少一天 只有第一天和第二天
                wroPar += 2

                ' Consecutive dates: the hours left after the start on the first day plus those
                ' before the end on the second.
                hrs = GetOneDayTimeSpan(stime, etime)

            Else
                '少多天
                tmpWo = HolidayHelper.GetWorkDayNum(StartDate.AddDays(1), EndDate.AddDays(-1), True)
                HoDay = sumDays - tmpWo - 2
                ' Days in the middle add only kt1Day, so overtime sections count on the first and
                ' last day alone.
                hrs = GetOneDayTimeSpan(stime, etime) + kt1Day * tmpWo
                wroPar = tmpWo + 2
            End If
        End If


        res.hours = hrs
        res.holidays = HoDay
        res.workdays = wroPar
        Return res
    End Function

    ''' <summary>
    ''' 遍历改天工作时间
    ''' </summary>
    ''' <param name="SDate"></param>
    ''' <param name="EDate"></param>
    ''' <returns></returns>
    Private Function GetOneDayTimeSpan(ByVal SDate As TimeSpan, ByVal EDate As TimeSpan) As Double
        ' Starts from a full day, overtime sections included. The first loop takes off what lies before the start
        ' time, the second adds what lies before the end time. With 08–12 and 13–17, kt1Day 8,
        ' start 10:00 and end 15:00: 8 - 2 + 4 + 2 = 12.
        Dim tmpHrs As Double = kt1Day + WorkHourInADay

        ' A start at or after a section's end removes all of that section. Inside a section, only
        ' the part before the start is removed. Before a section's start the loop stops, so a
        ' start in a gap keeps the later sections.
        For Each A As TimeSection In SIList
            '遍历每个时间段
            If SDate.CompareTo(A.et) >= 0 Then
                '开始时间大于结束时间取余


                tmpHrs -= A.TRange.TotalHours
            Else
                '开始时间小于结束时间
                If SDate.CompareTo(A.st) > 0 And SDate.CompareTo(A.et) < 0 Then

                    tmpHrs -= (SDate - A.st).TotalHours
                    Exit For
                Else
                    '比一段时间都小
                    If SDate.CompareTo(A.st) < 0 Then
                        Exit For
                    End If
                End If

            End If

        Next

        ' With 08–12 and 13–17, start 16:00 and end 09:00 next day: the first loop leaves 8 - 4 -
        ' 3 = 1 and this loop adds 1, giving 2 hours.
        For Each A As TimeSection In SIList
            If EDate.CompareTo(A.et) >= 0 Then
                '开始时间大于结束时间取余
                tmpHrs += A.TRange.TotalHours
            Else
                '开始时间小于结束时间
                If EDate.CompareTo(A.st) > 0 And EDate.CompareTo(A.et) < 0 Then
                    tmpHrs += (EDate - A.st).TotalHours
                    Exit For
                Else
                    '比一段时间都小
                    If EDate.CompareTo(A.st) < 0 Then
                        Exit For
                    End If
                End If

            End If
        Next

        Return tmpHrs
    End Function

#End Region


    ''' <summary>
    ''' 按姓名汇总每一行的统计
    ''' </summary>
    ''' <param name="FullSIR"></param>
    ''' <param name="WTDD"></param>
    Private Sub SetSumDictValues(ByVal FullSIR As SingleAreaDatar, ByVal WTDD As Dictionary(Of Integer, StatisItem))

        ' Row 1 holds headers, so rows start at 2, matching the keys of WTDD.
        For n = 2 To FullSIR.rows

            ' An empty name cell becomes an empty string, so blank names are grouped together.
            Dim tmpName As String = Convert.ToString(FullSIR.data(n, 1))

            ' The dictionary uses its default comparer rather than Option Compare Text, so names
            ' differing only in case stay separate.
            If WDict.ContainsKey(tmpName) Then
                WDict(tmpName).hours += WTDD(n).hours
                WDict(tmpName).holidays += WTDD(n).holidays
                WDict(tmpName).workdays += WTDD(n).workdays
                ' One bad row marks the whole name as bad for the summary.
                WDict(tmpName).isNaN = WDict(tmpName).isNaN OrElse WTDD(n).isNaN
            Else
                ' The first row's values are copied into a new item, so later sums leave that
                ' row's own entry in WTDD unchanged.
                Dim tmpSI As New StatisItem

                tmpSI.hours = WTDD(n).hours
                tmpSI.holidays = WTDD(n).holidays
                tmpSI.workdays = WTDD(n).workdays
                tmpSI.isNaN = WTDD(n).isNaN

                WDict.Add(tmpName, tmpSI)
            End If
        Next
    End Sub


    ''' <summary>
    ''' 重置 核心变量
    ''' </summary>
    Private Sub ResetVar()
        ' Zeroes every accumulator that CheckTimeSections and SetSumDictValues add to;
        ' Button5_Click calls this before and after a run.
        WDict.Clear()
        sTimeList.Clear()
        eTimeList.Clear()

        SIList.Clear()   '时间段
        WTList.Clear()   '时间节点
        kt1Day = 0
        WorkHourInADay = 0
    End Sub

#End Region


    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        On Error Resume Next


        Dim upgrade As String = TextBox9.Text
        Dim starttime As String = TextBox7.Text
        Dim endtime As String = TextBox8.Text
        Dim cb As Boolean = ch3.Checked

        ' Or checks both inputs; the grade text itself is not checked.
        If IsHourInputLegal(starttime) = False Or IsHourInputLegal(endtime) = False Then
            CommHelper.MSGTT(LM.Current.InconclusiveTime)
            Exit Sub
        End If


        With ListView3.Items.Add(upgrade)
            .SubItems.Add(starttime)
            .SubItems.Add(endtime)

            ' Any non-empty fourth sub-item marks the row as overtime for GetGradeItems.
            If cb Then
                .SubItems.Add(checksylb)
            Else
                .SubItems.Add("")
            End If

        End With

        ' Inputs are cleared so the next section can be typed.
        TextBox7.Text = ""
        TextBox8.Text = ""
        TextBox9.Text = ""
        ch3.Checked = False

    End Sub

    Private Sub ListView3_Click(sender As Object, e As EventArgs) Handles ListView3.Click
        On Error Resume Next

        ' Cursor.Position is in screen coordinates, which Show(x, y) places the menu by.
        ContextMenuStrip3.Show(Cursor.Position.X, Cursor.Position.Y)
    End Sub

    Private Sub ToolStripMenuItem3_Click(sender As Object, e As EventArgs) Handles 删除ToolStripMenuItem3.Click

        ' Deletes only when exactly one row is selected; no selection or several rows do nothing.
        If ListView3.SelectedItems.Count = 1 Then
            Dim tmpIndex As Integer = ListView3.SelectedItems(0).Index
            ListView3.Items.RemoveAt(tmpIndex)
        End If

    End Sub


End Class
End Namespace
