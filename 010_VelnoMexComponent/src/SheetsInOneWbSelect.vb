' Lets the user pick worksheets from one Excel workbook using a checked list of sheet names.
' InitWb stores the workbook and builds the list, and the filter box rebuilds it. Toolbar and menu
' actions check or uncheck entries by name, by position, by hidden state or by emptiness, then
' update the count label. Many of them also show a short-lived message through ShowMsg and
' TimerState. Callers run InitWb first, then read the result through GetSelectedWsName or
' GetSelectedWs.
Option Explicit On
Imports VelnoMex.Constant
Imports Microsoft.Office.Interop

Public Class SheetsInOneWbSelect
    ''' <summary>
    ''' Set only by InitWb. While it is Nothing, InitList leaves the list empty and the per-sheet
    ''' lookups have no workbook to search.
    ''' </summary>
    Private curWb As Excel.Workbook = Nothing

    Private Sub SheetsInOneWbSelect_Load(sender As Object, e As EventArgs) Handles Me.Load
        On Error Resume Next
    End Sub

#Region "接口 - 初始化"
    ''' <summary>
    ''' InitList runs before RefreshCount so that the count label reflects the check states the list
    ''' was just built with. Any error is swallowed, so a bad workbook yields an empty or partial
    ''' list rather than an exception.
    ''' </summary>
    Public Sub InitWb(ByVal curWb As Excel.Workbook)
        On Error Resume Next
        Me.curWb = curWb
        InitList()
        RefreshCount()
    End Sub
#End Region

#Region "接口 - 获取结果"
    Public Function GetWb() As Excel.Workbook
        Return curWb
    End Function

    Public Function GetSelectedWsName() As List(Of String)
        On Error Resume Next
        ' Because of On Error Resume Next, a failure inside the helper makes this return Nothing
        ' instead of throwing, so callers should allow for that.
        Return Utils.ControlHelper.CheckedListBoxHelper.GetSelectedList(CkListBox1)
    End Function

    Public Function GetSelectedWs() As List(Of Excel.Worksheet)
        On Error Resume Next
        ' Names that no longer resolve to a sheet are skipped, so the returned list can be shorter
        ' than the checked-name list.
        Dim liNames = Utils.ControlHelper.CheckedListBoxHelper.GetSelectedList(CkListBox1)
        Dim liWs As New List(Of Microsoft.Office.Interop.Excel.Worksheet)
        For Each curName In liNames
            Dim curWs = Utils.WorkSheetHelper.GetWs(curWb, curName)
            If curWs IsNot Nothing Then
                liWs.Add(curWs)
            End If
        Next
        Return liWs
    End Function
#End Region

#Region "表 - 数据操作"
    ''' <summary>
    ''' 初始化
    ''' </summary>
    Private Sub InitList()
        On Error Resume Next
        If curWb Is Nothing Then Exit Sub
        ' The filter never hides sheets; every sheet is still listed. A non-blank filter only
        ' decides which entries start checked. Example: filter "Data" over sheets "Data1" and
        ' "Sum" checks "Data1" and leaves "Sum" unchecked. A blank or all-space filter checks
        ' everything.
        Dim curFilter As String = tbFilter.Text
        ' Clearing discards any checks the user made by hand, so each rebuild resets their choices
        ' to the filter result.
        Me.CkListBox1.Items.Clear()
        For Each curWs As Excel.Worksheet In curWb.Worksheets
            Dim bIsVisibleCounted As Boolean = True
            If Not curFilter.Trim = "" Then
                If curWs.Name.IndexOf(curFilter) >= 0 Then
                    bIsVisibleCounted = True
                Else
                    bIsVisibleCounted = False
                End If
            End If
            CkListBox1.Items.Add(curWs.Name, bIsVisibleCounted)
        Next
    End Sub

    ''' <summary>
    '''       刷新计数
    ''' </summary>
    Private Sub RefreshCount()
        On Error Resume Next
        ' The label always shows the number of checked entries as reported by the helper.
        Dim iCount = Utils.ControlHelper.CheckedListBoxHelper.GetSelectedList(CkListBox1).Count
        ToolStripLabel1.Text = "已选中" & iCount & "个"
        ToolStripLabel1.ToolTipText = "已选中" & iCount & "个条目！"
    End Sub

    ''' <summary>
    '''       选择项目变化,更新计数
    ''' </summary>
    Private Sub CkListBox1_SelectedValueChanged(sender As Object, e As EventArgs) Handles CkListBox1.SelectedValueChanged
        RefreshCount()
    End Sub

    ''' <summary>
    '''       勾选状态变化,更新计数
    ''' </summary>
    Private Sub CkListBox1_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles CkListBox1.ItemCheck
        On Error Resume Next
        ' ItemCheck is raised before the new state is stored, so the count is read afterwards.
        Me.BeginInvoke(New MethodInvoker(AddressOf RefreshCount))
    End Sub
#End Region

#Region "表 - 动作"
    ''' <summary>
    '''       全部选中个反选
    ''' </summary>
    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        On Error Resume Next
        ' An empty list exits without a message.
        If Me.CkListBox1.Items.Count <= 0 Then Exit Sub

        Dim iUNCheckedCount As Integer = 0
        Dim iCheckedCount As Integer = 0
        For iNum = 0 To CkListBox1.Items.Count - 1
            If CkListBox1.GetItemChecked(iNum) = False Then
                iUNCheckedCount += 1
            Else
                iCheckedCount += 1
            End If
        Next
        ' Only a fully checked list gets cleared. Any other state is fully checked, whether none
        ' or some entries were checked: with 3 of 5 checked, all 5 become checked.
        If iCheckedCount = CkListBox1.Items.Count Then
            Utils.ControlHelper.CheckedListBoxHelper.SelectAll(CkListBox1, False)
            ShowMsg("已全部取消！")
        ElseIf iUNCheckedCount = CkListBox1.Items.Count Then
            Utils.ControlHelper.CheckedListBoxHelper.SelectAll(CkListBox1, True)
            ShowMsg("已全部选中！")
        Else
            Utils.ControlHelper.CheckedListBoxHelper.SelectAll(CkListBox1, True)
            ShowMsg("已全部选中！")
        End If
        RefreshCount()
    End Sub

    Private Sub 筛选表名ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles 筛选表名ToolStripMenuItem1.Click
        On Error Resume Next
        '输入筛选数量
        Dim s中文 = InputBox("请输入筛选工作表的相关名称！", "筛选表名！", "")
        ' Cancelling the input box returns an empty string, which exits here.
        If s中文.Trim = "" Then Exit Sub
        '筛选工作表
        Dim iCount As Integer = 0
        For iNum = 0 To CkListBox1.Items.Count - 1
            Dim curName As String = CkListBox1.Items(iNum)
            ' Unlike tbFilter's substring test, this needs an exact full-name match. It only adds
            ' checks and never clears existing ones.
            If curName = s中文 Then
                CkListBox1.SetItemChecked(iNum, True)
                iCount += 1
            End If
        Next
        RefreshCount()
        ShowMsg("共选中了" & iCount & "个！")
    End Sub

    Private Sub 筛选表序号ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles 筛选表序号ToolStripMenuItem1.Click
        On Error Resume Next
        ' Accepts a single number such as "5" or a range such as "3-20". Input that is neither
        ' numeric nor has a dash after its first character is ignored.
        Dim s中文 = InputBox("请输入筛选工作表的序号！例如限定范围请输入““3-20””", "筛选表序号！", "")
        If s中文.Trim = "" Then Exit Sub
        If IsNumeric(s中文) = False Then
            If s中文.IndexOf("-") <= 0 Then Exit Sub
        End If
        '--------筛选序号的部分(编码)-----------
        Dim iNumMin As Integer = 0
        Dim iNumMax As Integer = 0
        If s中文.IndexOf("-") > 0 Then
            Dim listStr = s中文.Split("-")
            ' A value with more than one dash, such as "1-2-3", is rejected.
            If listStr.Length <> 2 Then Exit Sub
            iNumMin = Convert.ToInt32(listStr(0))
            iNumMax = Convert.ToInt32(listStr(1))
        Else
            iNumMin = Convert.ToInt32(s中文)
            iNumMax = Convert.ToInt32(s中文)
        End If


        '-----------根据序号筛选------------------
        Dim iCount As Integer = 0

        For iNum = 0 To Me.CkListBox1.Items.Count - 1
            ' Adding 1 converts the zero-based index to a 1-based position, which follows workbook
            ' order because InitList adds sheets in that order. For "3-20" this checks indices 2
            ' to 19. A reversed range such as "20-3" checks nothing.
            If iNum + 1 >= iNumMin And iNum + 1 <= iNumMax Then
                CkListBox1.SetItemChecked(iNum, True)
                iCount += 1
            End If
        Next
        RefreshCount()
        ShowMsg("共选中了" & iCount & "个！")
    End Sub

    Private Sub 选中隐藏表ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 选中隐藏表ToolStripMenuItem.Click
        On Error Resume Next
        Dim iCount As Integer = 0
        For iNum = 0 To CkListBox1.Items.Count - 1
            Dim sName As String = CkListBox1.Items(iNum)
            Dim curWs = Utils.WorkSheetHelper.GetWs(curWb, sName)
            If curWs Is Nothing Then Continue For
            ' -1 is Excel's xlSheetVisible value, so both hidden and very hidden sheets match.
            If curWs.Visible <> -1 Then
                CkListBox1.SetItemChecked(iNum, True)
                iCount += 1
            End If
        Next
        RefreshCount()
        ShowMsg("共选中了" & iCount & "个隐藏表！")
    End Sub

    Private Sub 隐藏表ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles 隐藏表ToolStripMenuItem1.Click
        On Error Resume Next
        Dim iCount As Integer = 0
        For iNum = 0 To CkListBox1.Items.Count - 1
            Dim sName As String = CkListBox1.Items(iNum)
            Dim curWs = Utils.WorkSheetHelper.GetWs(curWb, sName)
            If curWs Is Nothing Then Continue For
            ' Every hidden sheet is counted here, including ones that were already unchecked.
            If curWs.Visible <> -1 Then
                CkListBox1.SetItemChecked(iNum, False)
                iCount += 1
            End If
        Next
        RefreshCount()
        ShowMsg("已排除" & iCount & "个隐藏表！")
    End Sub


    Private Sub 选中空白表ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 选中空白表ToolStripMenuItem.Click
        On Error Resume Next
        Dim iCount As Integer = 0
        For iNum = 0 To CkListBox1.Items.Count - 1
            Dim sName As String = CkListBox1.Items(iNum)
            Dim curWs = Utils.WorkSheetHelper.GetWs(curWb, sName)
            If curWs Is Nothing Then Continue For
            ' CountA over the used range counts non-empty cells. A result of zero means the sheet
            ' holds no values, even if it has formatting.
            If GLB.xlApp.WorksheetFunction.CountA(curWs.UsedRange.Cells) = 0 Then
                CkListBox1.SetItemChecked(iNum, True)
                iCount += 1
            End If
        Next
        RefreshCount()
        ShowMsg("共选中了" & iCount & "个空白表！")
    End Sub

    Private Sub 包含空白表ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 包含空白表ToolStripMenuItem.Click
        On Error Resume Next
        Dim iCount As Integer = 0
        For iNum = 0 To CkListBox1.Items.Count - 1
            Dim sName As String = CkListBox1.Items(iNum)
            Dim curWs = Utils.WorkSheetHelper.GetWs(curWb, sName)
            If curWs Is Nothing Then Continue For
            ' Uses the same emptiness test as the handler above, but unchecks the matching
            ' entries.
            If GLB.xlApp.WorksheetFunction.CountA(curWs.UsedRange.Cells) = 0 Then
                CkListBox1.SetItemChecked(iNum, False)
                iCount += 1
            End If
        Next
        RefreshCount()
        ShowMsg("已排除" & iCount & "个空白表！")
    End Sub

    Private Sub tbFilter_TextChanged(sender As Object, e As EventArgs) Handles tbFilter.TextChanged
        On Error Resume Next
        ' Each keystroke rebuilds the whole list. That re-applies the filter's check states and
        ' drops any manual checks.
        InitList()
        RefreshCount()
    End Sub

    Private Sub 全选ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 全选ToolStripMenuItem.Click
        Utils.ControlHelper.CheckedListBoxHelper.SelectAll(CkListBox1, True)
        RefreshCount()
    End Sub

    Private Sub 全不选ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 全不选ToolStripMenuItem.Click
        Utils.ControlHelper.CheckedListBoxHelper.SelectAll(CkListBox1, False)
        RefreshCount()
    End Sub

    Private Sub 反选ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 反选ToolStripMenuItem.Click
        Utils.ControlHelper.CheckedListBoxHelper.SelectOther(CkListBox1)
        RefreshCount()
    End Sub
#End Region

#Region "表 - 提示"
    Private Sub ShowMsg(ByVal sMsg As String)
        On Error Resume Next
        ' Puts the message label over the bottom-left corner of the list, inset by 2 pixels.
        lblMsg.Location = New Point(CkListBox1.Location.X + 2, CkListBox1.Location.Y + CkListBox1.Height - lblMsg.Height - 2)
        lblMsg.Text = sMsg
        lblMsg.Visible = True
        ' The message disappears on the first tick, 2.4 seconds later.
        TimerState.Interval = 2400
        TimerState.Start()
    End Sub

    Private Sub TimerState_Tick(sender As Object, e As EventArgs) Handles TimerState.Tick
        On Error Resume Next

        ' The timer is stopped first so that each ShowMsg call produces only one tick.
        TimerState.Stop()
        lblMsg.Visible = False
    End Sub

#End Region
End Class
