' Builds Nightingale rose charts in Excel from the selected range: each chart is a filled radar
' chart whose series read hidden workbook names, with a pie series on top that draws the polar
' divisions and category labels. SingleRose and MultilayerRose each create and name the chart
' shape and store that name in shpName. They then call addNameSR or addNameMR, which prefix every
' hidden name with shpName, so the field must be set before those calls. Name 0 feeds the pie,
' name 1 the category values of series 1, and names 2 onward the radar series through the
' worksheet functions AssistSR and AssistMR. getNameId supplies the random name suffixes.
Imports VelnoMex.Component
Imports VelnoMex.Constant
Imports VelnoMex.Utils
Imports Microsoft.Office.Interop.Excel
Imports Excel = Microsoft.Office.Interop.Excel
Imports Office = Microsoft.Office.Core


Module UdfCharts
    ''' <summary>
    ''' Holds the name of the chart shape created last; addNameSR and addNameMR read it as the
    ''' prefix for their hidden names, so it is state shared between a chart sub and its helper.
    ''' </summary>
    Public shpName As String = ""

    '单系列南丁格尔玫瑰图
    Public Sub SingleRose(index As Integer)
        ' With Resume Next every failing statement is skipped, so execution still reaches the end
        ' of the sub, where ScreenUpdating is turned back on.
        On Error Resume Next
        Dim arr(,) As Object = Nothing
        Dim rngArr As Range = RangeHelper.GetDataRange(xlApp.Selection)
        ' A single selected cell is widened to its contiguous block, so selecting any cell inside
        ' a table charts the whole table.
        If rngArr.Cells.Count = 1 Then rngArr = rngArr.CurrentRegion

        If rngArr Is Nothing Or (xlApp.WorksheetFunction.CountA(rngArr) = 0) Then
            Utils.CommHelper.MSGTT("请选择有效区域", MsgBoxStyle.Information, "calvevo")
            Exit Sub
        End If

        Dim myX As Integer = rngArr.Columns.Count
        Dim myY As Integer = rngArr.Rows.Count

        If myX <= 1 Or myY <= 1 Then
            Utils.CommHelper.MSGTT("数据标签缺少行或列", MsgBoxStyle.Exclamation, "calvevo")
            Exit Sub
        End If

        Dim intMinCol As Integer
        ' Index 1 sizes the pie slices from the label column alone, so a label column plus one
        ' data column suffice; any other index takes slice sizes from the last column, which needs
        ' a third column.
        If index = 1 Then
            intMinCol = 2
        Else
            intMinCol = 3
        End If


        If myX < intMinCol Then
            Utils.CommHelper.MSGTT("该系列玫瑰图至少包含" & intMinCol & "列", MsgBoxStyle.Exclamation, "calvevo")
            Exit Sub
        End If

        Dim wsh As Worksheet = rngArr.Worksheet
        Dim wbk As Workbook = wsh.Parent
        Dim wbkName As String = wbk.Name
        '-----正式开始绘图---------------------------
        xlApp.ScreenUpdating = False


        Dim shpGender As Shape = wsh.Shapes.AddChart2(317, XlChartType.xlRadarFilled)
        ' The shape is named "SR" plus three uppercase hex characters, e.g. SR7C2, and that name
        ' later prefixes every hidden name.
        shpGender.Name = "SR" + getNameId(3)

        shpName = shpGender.Name


        Dim chartGender As Chart = shpGender.Chart


        '引用名称 用于坐标传值
        Dim arrName() As String = addNameSR(wbk, rngArr, index)


        Dim series As SeriesCollection = chartGender.SeriesCollection
        Dim srPre As Integer = series.Count
        ' Each data row needs one radar series. For A1:C5, myY is 5, so 4 series are needed, and
        ' the chart's default series are added to or trimmed down to that count.
        Dim srNext As Integer = myY - 1
        Dim i As Integer
        Dim j As Integer

        If srPre < srNext Then
            For i = 1 To srNext - srPre
                series.NewSeries()
            Next
        ElseIf srPre > srNext Then
            For j = srPre - srNext To 1 Step -1
                series.Item(j).Delete()
            Next
        End If


        '极坐标的话只能用第一列当数据标记，其他传System.reflection.Missing.Value
        chartGender.FullSeriesCollection(1).XValues = "'" + wbkName + "'!" + arrName(1)

        ' Row i feeds series i-1 from hidden name i and takes its series name from the label cell
        ' in column 1. With myY = 5, names 2..5 map to series 1..4, leaving name 1 for the shared
        ' category values set above.
        For i = 2 To myY
            With series.Item(i - 1)
                .Values = "'" + wbkName + "'!" + arrName(i)
                .Name = "='" + wsh.Name + "'!" & rngArr.Columns(1).cells(i).address
            End With
        Next


        ' Removing the value axis and the radar axis labels leaves only the filled shapes; the pie
        ' series added next supplies the visible divisions and labels.
        chartGender.Axes(XlAxisType.xlValue, XlAxisGroup.xlPrimary).Delete()

        '删除坐标轴得到的是Radar立体格式
        Dim cGp As ChartGroup = chartGender.ChartGroups(1)
        cGp.RadarAxisLabels.Delete()


        '用第一个系列画极坐标
        Dim srFirst As Series = series.NewSeries()
        Dim xVal As Range = RangeHelper.GetWithoutFirstRow(rngArr.Columns(1))

        With srFirst
            .ChartType = XlChartType.xlPie
            .Values = "'" + wbkName + "'!" + arrName(0)
            .XValues = xVal
            .Format.Fill.ForeColor.RGB = RGB(255, 255, 255)
            .Format.Line.Visible = Office.MsoTriState.msoCTrue
            .Format.Line.ForeColor.RGB = RGB(229, 229, 229)
            .Format.Line.Weight = 0.5
            .HasDataLabels = True
        End With


        Dim srLabel As DataLabels = srFirst.DataLabels
        With srLabel
            .ShowValue = False
            .ShowCategoryName = True
            .ShowPercentage = False
            .Position = Excel.XlDataLabelPosition.xlLabelPositionOutsideEnd
        End With
        ' The legend has to exist before LegendEntries can be read; only its first entry is then
        ' removed.
        chartGender.SetElement(Office.MsoChartElementType.msoElementLegendRight)


        Dim legAryFirst As LegendEntry = chartGender.Legend.LegendEntries(1)
        legAryFirst.Delete()


        xlApp.ScreenUpdating = True
    End Sub

    Private Function addNameSR(wb As Workbook, all As Range, index As Integer) As String()
        On Error Resume Next
        Dim rng As Range
        Dim i As Integer
        Dim srNum As Integer = all.Rows.Count
        Dim eachName As String
        Dim formula As String

        ' An upper bound of srNum gives srNum + 1 slots, indices 0 to the row count, which matches
        ' the caller's use of indices 0..myY.
        Dim result(srNum) As String

        For i = 0 To srNum
            ' Each name is shpName, an underscore and four hex characters, e.g. SR7C2_A91F.
            eachName = shpName + "_" + getNameId(4)
            If i = 0 Then
                If index = 1 Then
                    rng = RangeHelper.GetWithoutFirstRow(all.Columns(1))
                    ' ISNA maps each label to 1, or to 0 for #N/A, so every category gets an equal
                    ' slice.
                    formula = "=IF(ISNA(" + rng.Address + " ),0,1)"
                Else
                    rng = RangeHelper.GetWithoutFirstRow(all.Columns(all.Columns.Count))
                    ' Otherwise the values of the last column, without the header, become the
                    ' slice sizes.
                    formula = "=" + rng.Address
                End If
            Else
                rng = all
                ' Names 1 onward pass the whole range, the chart variant and the row number to the
                ' AssistSR worksheet function.
                formula = "=AssistSR(" + rng.Address + ", " & index & ", " & i & ")"
            End If
            Dim xname As Name = wb.Names.Add(eachName, formula)
            ' Hiding the name keeps these helper names out of the Name Manager list.
            xname.Visible = False
            xname = Nothing
            result(i) = eachName
        Next
        Return result
    End Function

    '多系列南丁格尔玫瑰图
    Public Sub MultilayerRose()
        On Error Resume Next
        Dim arr(,) As Object = Nothing
        Dim rngArr As Range = RangeHelper.GetDataRange(xlApp.Selection)
        If rngArr.Cells.Count = 1 Then rngArr = rngArr.CurrentRegion

        If rngArr Is Nothing Or (xlApp.WorksheetFunction.CountA(rngArr) = 0) Then
            Utils.CommHelper.MSGTT("请选择有效区域", MsgBoxStyle.Information, "calvevo")
            Exit Sub
        End If

        Dim myX As Integer = rngArr.Columns.Count
        Dim myY As Integer = rngArr.Rows.Count

        If myX <= 1 Or myY <= 1 Then
            Utils.CommHelper.MSGTT("数据标签缺少行或列", MsgBoxStyle.Exclamation, "calvevo")
            Exit Sub
        End If


        Dim wsh As Worksheet = rngArr.Worksheet
        Dim wbk As Workbook = wsh.Parent
        Dim wbkName As String = wbk.Name
        '-----正式开始绘图---------------------------
        xlApp.ScreenUpdating = False


        Dim shpGender As Shape = wsh.Shapes.AddChart2(317, XlChartType.xlRadarFilled)
        shpGender.Name = "MR" + getNameId(3)

        shpName = shpGender.Name


        Dim chartGender As Chart = shpGender.Chart


        '引用名称 用于坐标传值
        Dim arrName() As String = addNameMR(wbk, rngArr)


        Dim series As SeriesCollection = chartGender.SeriesCollection

        Dim myDels As Series
        Dim k As Integer
        ' Every default series is removed, so the chart holds only the series added below.
        For k = series.Count To 1 Step -1
            myDels = series.Item(k)
            myDels.Delete()
        Next

        Dim i As Integer
        ' Rows are added bottom-up, so series 1 comes from the last row and the row-2 series is
        ' added last; outlines are hidden so that only the fills show.
        For i = myY To 2 Step -1
            With series.NewSeries()
                .Values = "'" + wbkName + "'!" + arrName(i)
                .Name = "='" + wsh.Name + "'!" & rngArr.Rows(i).cells(1).address
                .Format.Line.Visible = Office.MsoTriState.msoFalse
            End With
        Next

        '极坐标的话只能用第一列当数据标记，其他传System.reflection.Missing.Value
        chartGender.FullSeriesCollection(1).XValues = "'" + wbkName + "'!" + arrName(1)


        chartGender.Axes(XlAxisType.xlValue, XlAxisGroup.xlPrimary).Delete()

        '删除坐标轴得到的是Radar立体格式
        Dim cGp As ChartGroup = chartGender.ChartGroups(1)
        cGp.RadarAxisLabels.Delete()


        '用第一个系列画极坐标
        Dim srFirst As Series = series.NewSeries()
        ' In this layout the categories run across the first row, without its first cell, so the
        ' pie takes its labels from row 1 rather than from column 1.
        Dim xVal As Range = RangeHelper.GetWithoutFirstCol(rngArr.Rows(1))

        With srFirst
            .ChartType = XlChartType.xlPie
            .Values = "'" + wbkName + "'!" + arrName(0)
            .XValues = xVal
            .Format.Fill.ForeColor.RGB = RGB(255, 255, 255)
            .Format.Line.Visible = Office.MsoTriState.msoCTrue
            .Format.Line.ForeColor.RGB = RGB(229, 229, 229)
            .Format.Line.Weight = 0.5
            .HasDataLabels = True

        End With


        Dim srLabel As DataLabels = srFirst.DataLabels

        With srLabel
            .ShowValue = False
            .ShowCategoryName = True
            .Position = Excel.XlDataLabelPosition.xlLabelPositionOutsideEnd
        End With
        chartGender.SetElement(Office.MsoChartElementType.msoElementLegendRight)


        Dim legAryFirst As LegendEntry = chartGender.Legend.LegendEntries(1)
        legAryFirst.Delete()

        xlApp.ScreenUpdating = True
    End Sub

    Private Function addNameMR(wb As Workbook, all As Range) As String()
        On Error Resume Next
        Dim rng As Range
        Dim i As Integer
        Dim srNum As Integer = all.Rows.Count
        Dim eachName As String
        Dim formula As String

        Dim result(srNum) As String
        For i = 0 To srNum
            eachName = shpName + "_" + getNameId(4)
            If i = 0 Then
                rng = RangeHelper.GetWithoutFirstCol(all.Rows(1))
                ' Each header in row 1 gets a weight of 1 unless it is #N/A, which gives equal
                ' slices.
                formula = "=IF(ISNA(" + rng.Address + " ),0,1)"
            Else
                rng = all
                ' Each row-based name passes the whole range and the row number to the AssistMR
                ' worksheet function.
                formula = "=AssistMR(" + rng.Address + ", " & i & ")"
            End If
            Dim xname As Name = wb.Names.Add(eachName, formula)
            xname.Visible = False
            xname = Nothing

            result(i) = eachName
        Next
        Return result
    End Function

    Public Function getNameId(num As Integer) As String
        On Error Resume Next
        ' A length of zero or less yields Nothing.
        If num < 1 Then Return Nothing
        ' Format "N" gives 32 hex digits without hyphens, so num must not exceed 32; for example,
        ' num = 3 returns the first three characters, such as 7C2.
        Dim uuid = System.Guid.NewGuid().ToString("N").ToUpper
        Return uuid.Substring(0, num)
    End Function



End Module
