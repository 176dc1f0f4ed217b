' Shows and acts on the result of comparing two worksheet ranges. The result is held in
' compareResult as lists of FieldItem: cells that are the same, different, or only in the left or
' right range. Checking one of the four mode radio buttons relabels the mark button and rebuilds
' the list view from the matching lists. The mark button paints the matching cells in the color of
' lblColorField, the clear button removes fill from both whole ranges, and the report button
' writes all four categories side by side into a ten-column block. Every action needs both ranges
' from TbRngFd1 and TbRngFd2, and each procedure uses On Error Resume Next, so a failing statement
' is skipped rather than stopping the action.
Imports VelnoMex.Utils

Namespace VelnoMex
Partial Public Class SameOrDifferent_Form
    Inherits Global.VelnoMex.Component.MyForm

    ''' <summary>
    ''' The comparison result read by every display, mark and report routine here. DiffLeft and
    ''' DiffRight are read together index by index.
    ''' </summary>
    Private compareResult As FieldCompareResult

#Region "辅助"
    ''' <summary>
    ''' All four radio handlers do the same refresh: caption first, then list. CheckedChanged fires
    ''' for the button being unchecked as well as the one being checked, so a mode switch runs the
    ''' refresh twice. Each run rebuilds from scratch, so the final state follows the newly checked
    ''' button.
    ''' </summary>
    Private Sub rdSame_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rdSame.CheckedChanged
        SetBtnTagText()
        LoadFieldInfo()
    End Sub

    Private Sub rdDifferent_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rdDifferent.CheckedChanged
        SetBtnTagText()
        LoadFieldInfo()
    End Sub

    Private Sub rdOnly1_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rdOnly1.CheckedChanged
        SetBtnTagText()
        LoadFieldInfo()
    End Sub

    Private Sub rdOnly2_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rdOnly2.CheckedChanged
        SetBtnTagText()
        LoadFieldInfo()
    End Sub
    ''' <summary>
    ''' 数据加载进ListView
    ''' </summary>
    Private Sub LoadFieldInfo()
        On Error Resume Next

        ' Items and columns are both removed before each rebuild because each mode has its own
        ' column layout. If no radio button is checked, the view is left empty with no columns.
        Lv3.Items.Clear()
        Lv3.Columns.Clear()
        Lv3.BeginUpdate()
        ' Separator placed between a field's position and its content in every row; the report
        ' uses the same character.
        Dim ot = ChrW(20012)
        If rdSame.Checked Then 'rdSame
            With Lv3
                .Columns.Add(Nq24gwLG8nXaoprOmf.CH7Xjc1qjUGAhTTkXY.GRyZ1Iw4qx(), 55)
                .Columns.Add(Nq24gwLG8nXaoprOmf.CH7Xjc1qjUGAhTTkXY.Ci05kaSPf2(), 280)
            End With
            ' Rows are collected first and added in one AddRange call rather than one Add per
            ' field.
            Dim lvItemTempLst As New List(Of ListViewItem) '缓存
            ' Only the left-hand matches are listed; SameRight is used when marking but not shown
            ' here.
            For Each field In compareResult.SameLeft
                Dim lvItemtemp As New ListViewItem
                lvItemtemp.Text = "左表"
                lvItemtemp.SubItems.Add(field.Position & ot & field.Content)
                lvItemTempLst.Add(lvItemtemp)
            Next
            Lv3.Items.AddRange(lvItemTempLst.ToArray)
        ElseIf rdDifferent.Checked Then 'rdDifferent
            With Lv3
                ' Four columns of 50 and 120 fit both sides of a pair into about the same width as
                ' the two-column layouts: 50+120+50+120 = 340 against 55+280 = 335.
                .Columns.Add(Nq24gwLG8nXaoprOmf.CH7Xjc1qjUGAhTTkXY.GRyZ1Iw4qx(), 50)
                .Columns.Add(Nq24gwLG8nXaoprOmf.CH7Xjc1qjUGAhTTkXY.Ci05kaSPf2(), 120)
                .Columns.Add(Nq24gwLG8nXaoprOmf.CH7Xjc1qjUGAhTTkXY.GRyZ1Iw4qx(), 50)
                .Columns.Add(Nq24gwLG8nXaoprOmf.CH7Xjc1qjUGAhTTkXY.Ci05kaSPf2(), 120)
            End With
            Dim lvItemTempLst As New List(Of ListViewItem) '缓存
            ' The loop is driven by DiffLeft's count and reads DiffRight at the same index, so
            ' each row shows a left cell beside the right cell it differs from.
            For i = 0 To compareResult.DiffLeft.Count - 1
                Dim lvItemtemp As New ListViewItem
                Dim field As FieldItem = compareResult.DiffLeft(i)
                Dim field2 As FieldItem = compareResult.DiffRight(i)

                lvItemtemp.Text = "左表"
                lvItemtemp.SubItems.Add(field.Position & ot & field.Content)
                lvItemtemp.SubItems.Add("右表")
                lvItemtemp.SubItems.Add(field2.Position & ot & field2.Content)
                lvItemTempLst.Add(lvItemtemp)

            Next
            Lv3.Items.AddRange(lvItemTempLst.ToArray)
        ElseIf rdOnly1.Checked Then 'rdOnly1
            With Lv3
                .Columns.Add(Nq24gwLG8nXaoprOmf.CH7Xjc1qjUGAhTTkXY.GRyZ1Iw4qx(), 55)
                .Columns.Add(Nq24gwLG8nXaoprOmf.CH7Xjc1qjUGAhTTkXY.Ci05kaSPf2(), 280)
            End With
            Dim lvItemTempLst As New List(Of ListViewItem) '缓存
            For Each field In compareResult.OnlyLeft
                Dim lvItemtemp As New ListViewItem
                lvItemtemp.Text = "左表"
                lvItemtemp.SubItems.Add(field.Position & ot & field.Content)
                lvItemTempLst.Add(lvItemtemp)
            Next
            Lv3.Items.AddRange(lvItemTempLst.ToArray)

        ElseIf rdOnly2.Checked Then 'rdOnly2
            With Lv3
                .Columns.Add(Nq24gwLG8nXaoprOmf.CH7Xjc1qjUGAhTTkXY.GRyZ1Iw4qx(), 55)
                .Columns.Add(Nq24gwLG8nXaoprOmf.CH7Xjc1qjUGAhTTkXY.Ci05kaSPf2(), 280)
            End With
            Dim lvItemTempLst As New List(Of ListViewItem) '缓存
            For Each field In compareResult.OnlyRight
                Dim lvItemtemp As New ListViewItem
                lvItemtemp.Text = "右表"
                lvItemtemp.SubItems.Add(field.Position & ot & field.Content)
                lvItemTempLst.Add(lvItemtemp)
            Next
            Lv3.Items.AddRange(lvItemTempLst.ToArray)
        End If
        ' Pairs with BeginUpdate above, so the view repaints once after all rows are in.
        Lv3.EndUpdate()
    End Sub
    ''' <summary>
    ''' 设置标记按钮文本
    ''' </summary>
    Private Sub SetBtnTagText()
        On Error Resume Next

        ' The caption follows the checked mode; if no button is checked, the caption keeps its
        ' previous text.
        If rdSame.Checked Then '相同：标记相同单元格
            btnFieldTag.Text = Nq24gwLG8nXaoprOmf.CH7Xjc1qjUGAhTTkXY.Ljw4THiweAh()
        ElseIf rdDifferent.Checked Then '不同:标记不同单元格
            btnFieldTag.Text = Nq24gwLG8nXaoprOmf.CH7Xjc1qjUGAhTTkXY.pVe4TU2ctdL()
        ElseIf rdOnly1.Checked Then '仅在左标记仅在左
            btnFieldTag.Text = Nq24gwLG8nXaoprOmf.CH7Xjc1qjUGAhTTkXY.oCo4TNwFPSR()
        ElseIf rdOnly2.Checked Then '仅在右标记仅在右
            btnFieldTag.Text = Nq24gwLG8nXaoprOmf.CH7Xjc1qjUGAhTTkXY.mVV4TaEFwF6()
        End If

    End Sub

#End Region

#Region "基本操作"

    ''' <summary>
    ''' 根据Addr标记
    ''' </summary>
    ''' <param name="fdItemLst"></param>
    Private Sub MarkAddr(ByVal fdItemLst As List(Of FieldItem),
                          ByVal sheet As Microsoft.Office.Interop.Excel.Worksheet)
        On Error Resume Next

        ' Only each field's Address is needed for painting; Position and Content serve as display
        ' text.
        Dim LstAddr = New List(Of String)
        For Each fd In fdItemLst
            LstAddr.Add(fd.Address)
        Next

        ' ToOle gives the integer form that Excel's Interior.Color takes, with red in the low
        ' byte: a back color of RGB(255,0,0) becomes 255.
        Dim ClrOleNum = System.Drawing.ColorTranslator.ToOle(Me.lblColorField.BackColor)
        MarkAddrByColr(LstAddr, sheet, ClrOleNum)
    End Sub

#End Region

#Region "按钮清空"
    ''' <summary>
    ''' 标记列按钮L
    ''' </summary>
    Private Sub TagColumnsBtn() Handles btnFieldTag.Click
        On Error Resume Next

        Dim rng = TbRngFd1.GetRange()
        Dim rng2 = TbRngFd2.GetRange()
        ' Both ranges are required even in the Only modes, which paint just one sheet.
        If rng Is Nothing Or rng2 Is Nothing Then
            CommHelper.MSGTT(Nq24gwLG8nXaoprOmf.CH7Xjc1qjUGAhTTkXY.lndpLMGcLf(),
                  MsgBoxStyle.OkOnly, "请先确定数据区域！")
            Exit Sub
        End If


        ' Left-side lists are painted on the first range's sheet and right-side lists on the
        ' second range's sheet, so the two ranges may lie on different sheets.
        If rdSame.Checked Then 'rdSame
            MarkAddr(compareResult.SameLeft, rng.Worksheet)
            MarkAddr(compareResult.SameRight, rng2.Worksheet)
        ElseIf rdDifferent.Checked Then 'rdDifferent
            MarkAddr(compareResult.DiffLeft, rng.Worksheet)
            MarkAddr(compareResult.DiffRight, rng2.Worksheet)
        ElseIf rdOnly1.Checked Then 'rdOnly1
            MarkAddr(compareResult.OnlyLeft, rng.Worksheet)
        ElseIf rdOnly2.Checked Then 'rdOnly2
            MarkAddr(compareResult.OnlyRight, rng2.Worksheet)
        End If
    End Sub
    ''' <summary>
    ''' 清除标记
    ''' </summary>
    Private Sub ClearTag() Handles BtnFieldClearTag.Click
        On Error Resume Next

        Dim rng = TbRngFd1.GetRange()
        Dim rng2 = TbRngFd2.GetRange()
        If rng Is Nothing Or rng2 Is Nothing Then
            CommHelper.MSGTT(Nq24gwLG8nXaoprOmf.CH7Xjc1qjUGAhTTkXY.lndpLMGcLf(),
                  MsgBoxStyle.OkOnly, "请先确定数据区域！")
            Exit Sub
        End If


        ' The whole of both ranges is reset, not only the marked cells, so any fill the cells had
        ' before marking is removed too.
        With rng.Interior
            .Color = Microsoft.Office.Interop.Excel.XlColorIndex.xlColorIndexAutomatic
            .Pattern = Microsoft.Office.Interop.Excel.XlPattern.xlPatternNone
            .TintAndShade = 0
            .PatternTintAndShade = 0
        End With
        With rng2.Interior
            .Color = Microsoft.Office.Interop.Excel.XlColorIndex.xlColorIndexAutomatic
            .Pattern = Microsoft.Office.Interop.Excel.XlPattern.xlPatternNone
            .TintAndShade = 0
            .PatternTintAndShade = 0
        End With
    End Sub
#End Region

#Region "消息池导出"
    ''' <summary>
    ''' 输出
    ''' </summary>
    Private Sub btnReport() Handles BtnFieldReport.Click
        On Error Resume Next
        Dim rng = TbRngFd1.GetRange()
        Dim rng2 = TbRngFd2.GetRange()
        If rng Is Nothing Or rng2 Is Nothing Then
            CommHelper.MSGTT(Nq24gwLG8nXaoprOmf.CH7Xjc1qjUGAhTTkXY.lndpLMGcLf(),
                  MsgBoxStyle.OkOnly, "请先确定数据区域！")
            Exit Sub
        End If

        ' ReportToMsgBlock repeats the range check itself, so it also holds when that routine is
        ' called on its own.
        ReportToMsgBlock()

    End Sub
    ''' <summary>
    ''' 输出
    ''' </summary>
    Private Sub ReportToMsgBlock()
        On Error Resume Next
        Dim rng = TbRngFd1.GetRange()
        Dim rng2 = TbRngFd2.GetRange()
        If rng Is Nothing Or rng2 Is Nothing Then
            CommHelper.MSGTT(Nq24gwLG8nXaoprOmf.CH7Xjc1qjUGAhTTkXY.lndpLMGcLf(),
                  MsgBoxStyle.OkOnly, "请先确定数据区域！")
            Exit Sub
        End If

        Dim tr As Microsoft.Office.Interop.Excel.Range = Nothing
        tr = RangeHelper.InputBoxRange(Me, Nq24gwLG8nXaoprOmf.CH7Xjc1qjUGAhTTkXY.jZsBUhLJ1F(),
                                       Nq24gwLG8nXaoprOmf.CH7Xjc1qjUGAhTTkXY.XVbB4waSfT(), "", 8)
        ' When the picker returns Nothing, the routine exits and nothing is written.
        If tr Is Nothing Then Exit Sub
        ' Only the top-left cell of the picked range is kept as the anchor. The block grows right
        ' and down from it, however many cells were picked.
        tr = tr.Cells(1, 1)

        ' Ten columns in blocks: 0-1 same, 2-5 different (left and right), 6-7 only-left, 8-9
        ' only-right. Row 0 holds each block's title at its first column, row 1 the column labels,
        ' and data starts at row 2.
        Dim dtx = New DataTableEx(10)
        dtx.SetValue(0, 0, Nq24gwLG8nXaoprOmf.CH7Xjc1qjUGAhTTkXY.L7u4QEmlHnb())
        dtx.SetValue(0, 2, Nq24gwLG8nXaoprOmf.CH7Xjc1qjUGAhTTkXY.zSdJsvuDvd())
        dtx.SetValue(0, 6, Nq24gwLG8nXaoprOmf.CH7Xjc1qjUGAhTTkXY.dhGZTFSlSU())
        dtx.SetValue(0, 8, Nq24gwLG8nXaoprOmf.CH7Xjc1qjUGAhTTkXY.sEBZhEyA6v())

        dtx.SetValue(1, 0, Nq24gwLG8nXaoprOmf.CH7Xjc1qjUGAhTTkXY.GRyZ1Iw4qx())
        dtx.SetValue(1, 1, Nq24gwLG8nXaoprOmf.CH7Xjc1qjUGAhTTkXY.Ci05kaSPf2())
        dtx.SetValue(1, 2, Nq24gwLG8nXaoprOmf.CH7Xjc1qjUGAhTTkXY.GRyZ1Iw4qx())
        dtx.SetValue(1, 3, Nq24gwLG8nXaoprOmf.CH7Xjc1qjUGAhTTkXY.Ci05kaSPf2())
        dtx.SetValue(1, 4, Nq24gwLG8nXaoprOmf.CH7Xjc1qjUGAhTTkXY.GRyZ1Iw4qx())
        dtx.SetValue(1, 5, Nq24gwLG8nXaoprOmf.CH7Xjc1qjUGAhTTkXY.Ci05kaSPf2())
        dtx.SetValue(1, 6, Nq24gwLG8nXaoprOmf.CH7Xjc1qjUGAhTTkXY.GRyZ1Iw4qx())
        dtx.SetValue(1, 7, Nq24gwLG8nXaoprOmf.CH7Xjc1qjUGAhTTkXY.Ci05kaSPf2())
        dtx.SetValue(1, 8, Nq24gwLG8nXaoprOmf.CH7Xjc1qjUGAhTTkXY.GRyZ1Iw4qx())
        dtx.SetValue(1, 9, Nq24gwLG8nXaoprOmf.CH7Xjc1qjUGAhTTkXY.Ci05kaSPf2())

        Dim ot = ChrW(20012)
        Dim rg As Microsoft.Office.Interop.Excel.Range
        ' Each category fills its own columns from row 2 downward on its own. With 3 same and 5
        ' different fields, the same block uses rows 2-4 and the different block rows 2-6, so the
        ' same block stays blank in rows 5-6.
        For x = 0 To compareResult.SameLeft.Count - 1
            Dim fd = compareResult.SameLeft(x)
            dtx.SetValue(x + 2, 0, "左表")
            dtx.SetValue(x + 2, 1, fd.Position & ot & fd.Content)
        Next
        For x = 0 To compareResult.DiffLeft.Count - 1
            Dim fd = compareResult.DiffLeft(x)
            Dim fd2 = compareResult.DiffRight(x)
            dtx.SetValue(x + 2, 2, "左表")
            dtx.SetValue(x + 2, 3, fd.Position & ot & fd.Content)
            dtx.SetValue(x + 2, 4, "右表")
            dtx.SetValue(x + 2, 5, fd2.Position & ot & fd2.Content)
        Next
        For x = 0 To compareResult.OnlyLeft.Count - 1
            Dim fd = compareResult.OnlyLeft(x)
            dtx.SetValue(x + 2, 6, "左表")
            dtx.SetValue(x + 2, 7, fd.Position & ot & fd.Content)
        Next
        For x = 0 To compareResult.OnlyRight.Count - 1
            Dim fd = compareResult.OnlyRight(x)
            dtx.SetValue(x + 2, 8, "右表")
            dtx.SetValue(x + 2, 9, fd.Position & ot & fd.Content)
        Next

        rg = tr.Offset(0, 0)

        dtx.WriteToRange(rg, "")
        With rg.Worksheet
            ' Merges the title row over each block. Excel cells are 1-based, so cells 1-2 cover
            ' table columns 0-1, 3-6 cover 2-5, 7-8 cover 6-7 and 9-10 cover 8-9.
            .Range(rg.Cells(1, 1), rg.Cells(1, 2)).Merge()
            .Range(rg.Cells(1, 3), rg.Cells(1, 6)).Merge()
            .Range(rg.Cells(1, 7), rg.Cells(1, 8)).Merge()
            .Range(rg.Cells(1, 9), rg.Cells(1, 10)).Merge()
        End With
        ' Borders go on the two heading rows only. AutoFit on the entire columns sizes each column
        ' to all the data written below as well.
        RangeHelper.SetBorder(rg.Resize(2, 10), False)
        rg.Resize(1, 10).EntireColumn.AutoFit()
    End Sub

#End Region


    ''' <summary>
    ''' 根据颜色标记
    ''' </summary>
    Private Sub MarkAddrByColr(ByVal LstAddr As List(Of String),
                  ByVal sheet As Microsoft.Office.Interop.Excel.Worksheet,
                  ByVal oleColor As Integer)
        On Error Resume Next

        ' A missing sheet shows a message and paints nothing.
        If sheet Is Nothing Then
            CommHelper.MSGTT(Nq24gwLG8nXaoprOmf.CH7Xjc1qjUGAhTTkXY.g6n4gCgK4PP(), MsgBoxStyle.OkOnly, "请先确定数据区域！")
            Exit Sub
        End If

        ' An empty address list paints nothing.
        If LstAddr.Count = 0 Then Exit Sub
        Dim fullAdd = ""
        With sheet
            For k = 0 To LstAddr.Count - 1
                Dim addr = LstAddr(k)
                ' An address under 60 characters is painted in one Range call. A longer one is
                ' split on commas into its cell references and regrouped ten at a time by
                ' SplitToGroups. For example, an address listing 25 cells is painted in three
                ' calls covering 10, 10 and 5 cells.
                If addr.Length < 60 Then  '少于60不分组
                    .Range(addr).Interior.Color = oleColor
                Else
                    Dim field() As String = addr.Split(CChar(","))
                    Dim nameLst = SplitToGroups(field.ToList, 10)
                    For Each name As String In nameLst
                        .Range(name).Interior.Color = oleColor
                    Next
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' 将地址列表按每组groupSize个拼接
    ''' </summary>
    ''' <param name="lst"></param>
    ''' <param name="groupSize"></param>
    ''' <returns></returns>
    Private Function SplitToGroups(ByVal lst As List(Of String), ByVal groupSize As Integer) As List(Of String)
        On Error Resume Next

        ' step1 is the end index for the first Take and grows by groupSize each pass; strTemp is
        ' the text placed between addresses within a group.
        Dim step1 = groupSize, strTemp As String = nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(180972)
        SplitToGroups = New List(Of String)
        ' Each pass takes items s to s+groupSize-1: Take grows by groupSize each time while Skip jumps by groupSize, so
        ' with groupSize = 10 and 25 addresses the groups hold 10, 10 and 5 items; an empty list yields no
        ' groups.
        For s = 0 To lst.Count - 1 Step groupSize
            Dim nameTemp = New List(Of String)
            nameTemp = lst.Take(step1).Skip(s).ToList
            step1 += groupSize
            SplitToGroups.Add(String.Join(strTemp, nameTemp))
        Next
    End Function

    Private Class AddrCache
        Public List1 As New List(Of String)
        Public List2 As New List(Of String)
        Public List3 As New List(Of String)
        Public List4 As New List(Of String)

        Public Sub Clear()
            List1.Clear()
            List2.Clear()
            List3.Clear()
            List4.Clear()
        End Sub
    End Class

    ''' <summary>
    ''' One compared cell: Address is what gets painted, while Position and Content are joined for
    ''' the list view and the report.
    ''' </summary>
    Private Class FieldItem
        Public Address As String
        Public Position As String
        Public Content As String
    End Class

    Partial Private Class FieldCompareResult
        ''' <summary>
        ''' The Only lists stand alone, each painted on one sheet. The Same and Diff lists each come
        ''' as a left and right pair, painted on the first and second range's sheets.
        ''' </summary>
        Public OnlyLeft As New List(Of FieldItem)
        Public OnlyRight As New List(Of FieldItem)
        Public SameLeft As New List(Of FieldItem)
        Public SameRight As New List(Of FieldItem)
        Public DiffLeft As New List(Of FieldItem)
        Public DiffRight As New List(Of FieldItem)
        Private tempLeft As New List(Of FieldItem)
        Private tempRight As New List(Of FieldItem)

        ''' <summary>
        ''' Empties the six public result lists.
        ''' </summary>
        Public Sub Clear()
            OnlyLeft.Clear()
            OnlyRight.Clear()
            SameLeft.Clear()
            SameRight.Clear()
            DiffLeft.Clear()
            DiffRight.Clear()
        End Sub
    End Class

End Class
End Namespace
