' Shows every open workbook of the shared Excel application as a two-level check tree, with
' workbook nodes over their worksheet nodes, and turns the checked sheets back into live Workbook
' and Worksheet objects. One of the Init methods builds the tree from the workbooks open at that
' moment. Each workbook node's Tag holds the workbook's FullName and each sheet node's Text holds
' the sheet name; the Get methods and the filter menus use only these to find the objects again
' later. Every change of a check mark passes through TreeView1_AfterCheck, which keeps parents and
' children consistent, updates the counter label and raises SheetselectedChanged. The toolbar and
' menu handlers only set check marks and rely on that handler for the cascading.
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports VelnoMex.Constant

Public Class SheetsSelect
    ''' <summary>
    ''' Raised from TreeView1_AfterCheck once per outermost check change, with Nothing as its
    ''' EventArgs, after the cascade to related nodes has finished.
    ''' </summary>
    Public Event SheetselectedChanged(ByVal sender As Object, ByVal e As EventArgs)
    ''' <summary>
    ''' Running total of sheets returned by GetSelectedWsDic; this class only adds to it, so it
    ''' grows across calls and is shared by every instance.
    ''' </summary>
    Public Shared listCount As Integer
    ''' <summary>
    ''' Re-entrancy flag for TreeView1_AfterCheck: it is cleared while that handler changes other
    ''' nodes, so the nested AfterCheck calls it triggers do not raise SheetselectedChanged.
    ''' </summary>
    Private checkedEvents As Boolean = True

    Private Sub SheetsSelect_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        On Error Resume Next
    End Sub

    ''' <summary>
    ''' Rebuilds the tree with exactly the sheets in lstWs checked; passing Nothing falls back to
    ''' checking only the active sheet via InitWs. Membership is tested with List.Contains against
    ''' each Worksheet object.
    ''' </summary>
    Public Sub InitWsList(ByVal lstWs As List(Of Worksheet))
        On Error Resume Next
        If lstWs Is Nothing Then
            InitWs(GLB.xlApp.ActiveSheet)
            Exit Sub
        End If
        TreeView1.Nodes.Clear()
        For Each wb As Workbook In GLB.xlApp.Workbooks
            ' allSelected decides the workbook node's mark and hasSelected decides whether it is
            ' expanded; for example, 1 of 3 sheets listed gives an unchecked but expanded
            ' workbook.
            Dim allSelected As Boolean = True
            Dim hasSelected As Boolean = False
            Dim wbNode As TreeNode = TreeView1.Nodes.Add(wb.Name)
            For Each ws As Worksheet In wb.Worksheets
                If lstWs.Contains(ws) Then
                    hasSelected = True
                Else
                    allSelected = False
                End If
                ' Assigning Checked goes through TreeView1_AfterCheck, which may adjust the
                ' workbook node's mark while sheets are still being added, so the workbook's own
                ' state is set only after the loop.
                wbNode.Nodes.Add(ws.Name).Checked = lstWs.Contains(ws)
            Next
            ' The FullName in Tag is the key every later lookup uses to get the Workbook back; the
            ' node text is only the short name.
            wbNode.Tag = wb.FullName
            wbNode.Checked = allSelected
            ' The active workbook stays expanded even when none of its sheets is selected.
            If hasSelected Or (wb.Name = GLB.xlApp.ActiveWorkbook.Name) Then
                wbNode.Expand()
            Else
                wbNode.Collapse()
            End If
            wbNode = Nothing
        Next
    End Sub

    ''' <summary>
    ''' Rebuilds the tree with every sheet of curWb checked and its node expanded first, followed by
    ''' all other open workbooks fully unchecked and collapsed.
    ''' </summary>
    Public Sub InitWbs(ByVal curWb As Workbook)
        On Error Resume Next
        TreeView1.Nodes.Clear()
        Dim curNode As TreeNode = TreeView1.Nodes.Add(curWb.Name)
        curNode.Tag = curWb.FullName
        curNode.Checked = True
        For Each ws As Worksheet In curWb.Worksheets
            curNode.Nodes.Add(ws.Name).Checked = True
        Next
        curNode.Expand()
        curNode = Nothing
        For Each wb2 As Workbook In GLB.xlApp.Workbooks
            ' Workbooks are compared by FullName so curWb is not listed twice.
            If wb2.FullName = curWb.FullName Then Continue For
            Dim wbNode As TreeNode = TreeView1.Nodes.Add(wb2.Name)
            For Each ws As Worksheet In wb2.Worksheets
                wbNode.Nodes.Add(ws.Name).Checked = False
            Next
            wbNode.Tag = wb2.FullName
            wbNode.Checked = False
            wbNode.Collapse()
            wbNode = Nothing
        Next
    End Sub

    ''' <summary>
    ''' Same layout as InitWbs, but only the sheet whose name equals curWs.Name is checked and the
    ''' workbook node starts unchecked; the refresh button uses this with the active sheet.
    ''' </summary>
    Public Sub InitWs(ByVal curWs As Worksheet)
        On Error Resume Next
        ' A worksheet's Parent is its workbook, whose sheets are listed first, followed by the
        ' other open workbooks.
        Dim curWb As Workbook = curWs.Parent
        TreeView1.Nodes.Clear()
        Dim wbNode As TreeNode = TreeView1.Nodes.Add(curWb.Name)
        wbNode.Tag = curWb.FullName
        wbNode.Checked = False
        For Each ws As Worksheet In curWb.Worksheets
            wbNode.Nodes.Add(ws.Name).Checked = (ws.Name = curWs.Name)
        Next
        wbNode.Expand()
        wbNode = Nothing
        For Each wb2 As Workbook In GLB.xlApp.Workbooks
            If wb2.FullName = curWb.FullName Then Continue For
            Dim curNode As TreeNode = TreeView1.Nodes.Add(wb2.Name)
            For Each ws As Worksheet In wb2.Worksheets
                curNode.Nodes.Add(ws.Name).Checked = False
            Next
            curNode.Tag = wb2.FullName
            curNode.Checked = False
            curNode.Collapse()
            curNode = Nothing
        Next
    End Sub

    ''' <summary>
    ''' Lists all open workbooks in the application's Workbooks order, with nothing checked and
    ''' every workbook expanded.
    ''' </summary>
    Public Sub InitWsTree()
        On Error Resume Next
        TreeView1.Nodes.Clear()
        For Each wb As Workbook In GLB.xlApp.Workbooks
            Dim curNode As TreeNode = TreeView1.Nodes.Add(wb.Name)
            For Each ws As Worksheet In wb.Worksheets
                curNode.Nodes.Add(ws.Name).Checked = False
            Next
            curNode.Tag = wb.FullName
            curNode.Checked = False
            curNode.Expand()
            curNode = Nothing
        Next
    End Sub

    ''' <summary>
    ''' Groups the checked sheets by their resolved Workbook. A workbook appears as a key only when
    ''' at least one of its checked sheets resolves, so an empty selection gives an empty
    ''' dictionary.
    ''' </summary>
    Public Function GetSelectedWsDic() As Dictionary(Of Workbook, List(Of Worksheet))
        On Error Resume Next
        Dim dRtn As New Dictionary(Of Workbook, List(Of Worksheet))
        For Each wbNode As TreeNode In TreeView1.Nodes
            Dim wbFullName As String = wbNode.Tag
            ' The workbook is resolved again from the FullName stored in Tag; a workbook closed
            ' since the tree was built yields Nothing and its whole branch is skipped.
            Dim curWb As Workbook = Utils.WorkBookHelper.GetTargetWbFullName(wbFullName)
            If curWb Is Nothing Then Continue For
            Dim lstWs As New List(Of Worksheet)
            For Each wsNode As TreeNode In wbNode.Nodes
                If wsNode.Checked Then
                    ' Sheets are found by name, so a sheet renamed or deleted since the build is
                    ' left out.
                    Dim curWs As Worksheet = Utils.WorkSheetHelper.GetWs(curWb, wsNode.Text)
                    If Not curWs Is Nothing Then lstWs.Add(curWs)
                End If
            Next
            If lstWs.Count > 0 Then
                dRtn.Add(curWb, lstWs)
            End If
            ' Adds this workbook's count even when it is zero; for example, 2 and 0 checked sheets
            ' in two workbooks add 2.
            listCount += lstWs.Count
        Next
        Return dRtn
    End Function

    ''' <summary>
    ''' Same lookup as GetSelectedWsDic, but returns one flat list in tree order, workbook by
    ''' workbook, and leaves listCount alone.
    ''' </summary>
    Public Function GetSelectedWs() As List(Of Worksheet)
        On Error Resume Next
        Dim lstRtn As New List(Of Worksheet)
        For Each wbNode As TreeNode In TreeView1.Nodes
            Dim wbFullName As String = wbNode.Tag
            Dim curWb As Workbook = Utils.WorkBookHelper.GetTargetWbFullName(wbFullName)
            If curWb Is Nothing Then Continue For
            For Each wsNode As TreeNode In wbNode.Nodes
                If wsNode.Checked Then
                    Dim curWs As Worksheet = Utils.WorkSheetHelper.GetWs(curWb, wsNode.Text)
                    If Not curWs Is Nothing Then
                        lstRtn.Add(curWs)
                    End If
                End If
            Next
        Next
        Return lstRtn
    End Function

    ''' <summary>
    ''' Clearing each workbook node before checking it makes the second assignment a real change, so
    ''' AfterCheck cascades True to every sheet even if the node already showed checked.
    ''' </summary>
    Public Sub SetSelectedAll()
        For Each wbNode As TreeNode In TreeView1.Nodes
            wbNode.Checked = False
            wbNode.Checked = True
        Next
    End Sub

    ''' <summary>
    ''' Finds the workbook node by its displayed name and the sheet node by its text, taking the
    ''' first match in each case, and sets that sheet's mark, which then cascades through
    ''' AfterCheck.
    ''' </summary>
    Public Sub SetItemSelected(ByVal wbName As String, ByVal wsName As String, ByVal v As Boolean)
        Dim wbNode As TreeNode = GetTreeNode(Me.TreeView1, wbName)
        If wbNode IsNot Nothing Then
            Dim wsNode As TreeNode = GetTreeNodeByNodeText(wbNode, wsName)
            wsNode.Checked = v
        End If
    End Sub

    ''' <summary>
    ''' Only top-level nodes are searched; Nothing is returned when no text matches.
    ''' </summary>
    Private Function GetTreeNode(ByVal tv As TreeView, ByVal text As String) As TreeNode
        Dim rtn As TreeNode = Nothing
        For Each childNode As TreeNode In tv.Nodes
            If childNode.Text = text Then
                Return childNode
            End If
        Next
        Return rtn
    End Function

    ''' <summary>
    ''' Searches only the direct children of curNode and returns Nothing when none matches.
    ''' </summary>
    Private Function GetTreeNodeByNodeText(ByVal curNode As TreeNode, ByVal text As String) As TreeNode
        Dim rtn As TreeNode = Nothing
        For Each childNode As TreeNode In curNode.Nodes
            If childNode.Text = text Then
                Return childNode
            End If
        Next
        Return rtn
    End Function

    ''' <summary>
    ''' Copies each node's text into its Name, the key that TreeNodeCollection lookups by key use.
    ''' </summary>
    Public Sub CopyTreeNodeTextToName()
        For Each node1 As TreeNode In TreeView1.Nodes
            node1.Name = node1.Text
            For Each node2 As TreeNode In node1.Nodes
                node2.Name = node2.Text
            Next
        Next
    End Sub

    ''' <summary>
    ''' Merges checks from another SheetsSelect into this one. For each unchecked workbook node, the
    ''' workbook with the same Tag in the other tree lends the state of its same-named sheets to
    ''' this tree's unchecked sheets. Marks already set here are never cleared, so for those
    ''' workbooks the result is the union of both selections.
    ''' </summary>
    Public Sub CopyStateFrom(ByVal otherSheetsSelect As SheetsSelect)
        For Each wbNode As TreeNode In TreeView1.Nodes
            Dim hasSelected As Boolean = False
            If Not wbNode.Checked Then
                Dim wbFullName As String = wbNode.Tag
                For Each wbNodeOther As TreeNode In otherSheetsSelect.TreeView1.Nodes
                    If wbNodeOther.Tag <> wbNode.Tag Then Continue For
                    For Each wsNode As TreeNode In wbNode.Nodes
                        If Not wsNode.Checked Then
                            For Each wsNodeOther As TreeNode In wbNodeOther.Nodes
                                If wsNodeOther.Text <> wsNode.Text Then Continue For
                                wsNode.Checked = wsNodeOther.Checked
                                If wsNodeOther.Checked Then
                                    hasSelected = True
                                End If
                            Next
                        End If
                    Next
                Next
            End If
            ' A workbook is expanded only when at least one sheet was copied as checked; others
            ' keep their current expansion.
            If hasSelected Then
                wbNode.Expand()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Scrolls the tree so its first workbook node is in view; an empty tree is left untouched.
    ''' </summary>
    Public Sub EnsureVisbleFirstNode()
        On Error Resume Next
        If TreeView1.Nodes.Count > 0 Then
            TreeView1.Nodes.Item(0).EnsureVisible()
        End If
    End Sub

    Private Sub TreeView1_AfterCheck(sender As Object, e As TreeViewEventArgs) Handles TreeView1.AfterCheck
        '== 允许文件不触发事件，判断checkedEvents的值，若为false则不触发事件
        Dim bFireCheckedEvent As Boolean = False
        ' Only the outermost call sees checkedEvents True. It clears the flag so every nested
        ' AfterCheck fired by the assignments below skips the event, and the flag is restored at
        ' the end.
        If checkedEvents Then bFireCheckedEvent = True
        checkedEvents = False
        Try
            ' Parent-to-children cascade: a checked parent checks every child. An unchecked parent
            ' clears its children only when all of them were checked; otherwise the partial
            ' selection is kept. This lets a child clear its parent below without the parent then
            ' clearing the child's siblings.
            If e.Node.Nodes.Count > 0 Then
                Dim allChecked As Boolean = True
                For Each cNode As TreeNode In e.Node.Nodes
                    If Not cNode.Checked Then allChecked = False
                Next
                If e.Node.Checked OrElse allChecked Then
                    For Each cNode As TreeNode In e.Node.Nodes
                        If cNode.Checked = e.Node.Checked Then Continue For
                        cNode.Checked = e.Node.Checked
                    Next
                End If
            End If
            ' Child-to-parent update: the parent's mark follows whether all its children are
            ' checked. For example, with sheets A, B and C all checked, unchecking B unchecks the
            ' workbook, and the nested AfterCheck on the workbook finds not all children checked
            ' and leaves A and C checked.
            If Not e.Node.Parent Is Nothing Then
                If (TypeOf e.Node.Parent Is TreeNode) Then
                    Dim allChecked As Boolean = True
                    For Each cNode As TreeNode In e.Node.Parent.Nodes
                        If Not cNode.Checked Then allChecked = False
                    Next
                    If e.Node.Parent.Checked <> allChecked Then
                        ' A checked child never clears a checked parent here, for example when the
                        ' parent is checked but another sibling is still unchecked.
                        If e.Node.Checked = False OrElse (e.Node.Checked AndAlso e.Node.Parent.Checked = False) Then
                            e.Node.Parent.Checked = allChecked
                        End If
                    End If
                End If
            End If
            ' The counter shows workbooks with at least one checked sheet over total checked
            ' sheets; for example, 3 checked sheets all in one workbook shows 1/3.
            Dim selWbCount As Integer = 0
            Dim selWsCount As Integer = 0
            For Each wbNode As TreeNode In TreeView1.Nodes
                Dim hasWs As Boolean = False
                For Each wsNode As TreeNode In wbNode.Nodes
                    If wsNode.Checked Then
                        selWsCount += 1
                        hasWs = True
                    End If
                Next
                If hasWs Then selWbCount += 1
            Next
            ToolStripLabel1.Text = "当前选择" & selWbCount & "/" & selWsCount & ""
            ToolStripLabel1.ToolTipText = "共选择" & selWbCount & "个文档的" & selWsCount & "张工作表"
        Catch ex As Exception
        End Try
        ' The event is raised after all cascading, so listeners read the final state; nested calls
        ' skip this block and leave the flag False for the outer call to restore.
        If bFireCheckedEvent Then
            RaiseEvent SheetselectedChanged(Me, Nothing)
            checkedEvents = True
        End If

    End Sub

    ''' <summary>
    ''' Toggles expansion of all workbook nodes together, based on the first node's state: if it is
    ''' expanded all collapse, otherwise all expand.
    ''' </summary>
    Private Sub ToolStripButton3_Click(sender As Object, e As EventArgs) Handles ToolStripButton3.Click
        On Error Resume Next
        If TreeView1.Nodes.Count <= 0 Then Exit Sub
        If TreeView1.Nodes(0).IsExpanded Then
            For Each sn As TreeNode In TreeView1.Nodes
                sn.Collapse()
            Next
        Else
            For Each sn As TreeNode In TreeView1.Nodes
                sn.Expand()
            Next
        End If
    End Sub

    ''' <summary>
    ''' Counts checked workbook nodes. When every workbook is checked they are all unchecked; any
    ''' other mix, including none checked, ends with every workbook checked, and sheets follow by
    ''' the AfterCheck cascade rules.
    ''' </summary>
    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        On Error Resume Next
        If TreeView1.Nodes.Count <= 0 Then Exit Sub
        Dim unSelCount = 0, selCount = 0
        For Each sn As TreeNode In TreeView1.Nodes
            If sn.Checked Then
                selCount += 1
            Else
                unSelCount += 1
            End If
        Next
        If selCount = TreeView1.Nodes.Count Then
            For Each sn As TreeNode In TreeView1.Nodes
                sn.Checked = False
            Next
            ShowMsgBoxTimes("已反选全部工作表")
        Else
            If unSelCount = TreeView1.Nodes.Count Then
                For Each sn As TreeNode In TreeView1.Nodes
                    sn.Checked = True
                Next
                ShowMsgBoxTimes("已全选全部工作表")
            Else
                For Each sn As TreeNode In TreeView1.Nodes
                    sn.Checked = True
                Next
                ShowMsgBoxTimes("已全选全部工作表")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the chosen files in the shared Excel application and appends each newly listed
    ''' workbook with all sheets checked and its node collapsed.
    ''' </summary>
    Private Sub ToolStripButton4_Click(sender As Object, e As EventArgs) Handles ToolStripButton4.Click
        On Error Resume Next
        Dim odg As New OpenFileDialog
        odg.Title = "请选择要添加的Excel文档"
        odg.Filter = ("Excel文件(xls,xlsx,xlsb)|*.xls;*.xlsx;*.xlsb")
        odg.Multiselect = True
        If odg.ShowDialog() <> DialogResult.OK Then Exit Sub

        For Each f As String In odg.FileNames.ToList
            ' Skips files whose name begins with ~$, the prefix Office uses for lock files; the
            ' length test keeps Substring from throwing on one-character names.
            If System.IO.Path.GetFileName(f).Length >= 2 Then
                If System.IO.Path.GetFileName(f).Substring(0, 2) = "~$" Then
                    Continue For
                End If
            End If
            Dim wbAdd As Workbook = GLB.xlApp.Workbooks.Open(f)
            Dim listed As Boolean = False
            ' No node is added when one with the same FullName is already in the tree, so choosing
            ' a listed file again does not duplicate it.
            For Each n As TreeNode In TreeView1.Nodes
                If wbAdd IsNot Nothing AndAlso Convert.ToString(n.Tag) = wbAdd.FullName Then listed = True
            Next
            ' A Nothing result is reported to the user instead of being added.
            If wbAdd Is Nothing Then
                Utils.CommHelper.MSGTT("打开以下文件失败：" + f, MsgBoxStyle.Information, "")
            ElseIf Not listed Then
                Dim curNode As TreeNode = TreeView1.Nodes.Add(wbAdd.Name)
                For Each ws As Worksheet In wbAdd.Worksheets
                    curNode.Nodes.Add(ws.Name).Checked = True
                Next
                curNode.Tag = wbAdd.FullName
                curNode.Checked = True
                curNode.Collapse()
                curNode = Nothing
            End If
        Next
    End Sub

    ''' <summary>
    ''' Checks every sheet whose name equals the input exactly, in all resolvable workbooks. It only
    ''' adds checks, and the count shown is the number of matching sheets.
    ''' </summary>
    Private Sub ToolStripButtonFilterName_Click(sender As Object, e As EventArgs) Handles 筛选表名ToolStripMenuItem1.Click
        On Error Resume Next
        Dim inputVal As String = InputBox("请输入要筛选的表名", "表名筛选", "")
        ' Blank or whitespace-only input cancels before any change.
        If inputVal.Trim = "" Then Exit Sub
        Dim filterCount As Integer = 0
        For Each wbNode As TreeNode In TreeView1.Nodes
            Dim wbFullName As String = wbNode.Tag
            Dim curWb As Workbook = Utils.WorkBookHelper.GetTargetWbFullName(wbFullName)
            If curWb Is Nothing Then Continue For
            For Each ws As TreeNode In wbNode.Nodes
                If ws.Text = inputVal Then
                    ws.Checked = True
                    filterCount += 1
                End If
            Next
        Next
        ShowMsgBoxTimes("已筛选出" & filterCount & "张表")
    End Sub

    ''' <summary>
    ''' Like the exact-name filter, but matches any sheet name containing the input; IndexOf with a
    ''' string argument is case-sensitive and uses the current culture.
    ''' </summary>
    Private Sub ToolStripButtonFilterContains_Click(sender As Object, e As EventArgs) Handles 筛选表名包含ToolStripMenuItem.Click
        On Error Resume Next
        Dim inputVal As String = InputBox("请输入要筛选的表名包含的关键字", "表名包含筛选", "")
        If inputVal.Trim = "" Then Exit Sub
        Dim filterCount As Integer = 0
        For Each wbNode As TreeNode In TreeView1.Nodes
            Dim wbFullName As String = wbNode.Tag
            Dim curWb As Workbook = Utils.WorkBookHelper.GetTargetWbFullName(wbFullName)
            If curWb Is Nothing Then Continue For
            For Each ws As TreeNode In wbNode.Nodes
                If ws.Text.IndexOf(inputVal) >= 0 Then
                    ws.Checked = True
                    filterCount += 1
                End If
            Next
        Next
        ShowMsgBoxTimes("已筛选出" & filterCount & "张表")
    End Sub

    ''' <summary>
    ''' Checks sheets by their 1-based position within each workbook: "3" selects the third sheet of
    ''' every workbook and "2-4" the second to fourth.
    ''' </summary>
    Private Sub ToolStripButtonFilterIndex_Click(sender As Object, e As EventArgs) Handles 筛选表序号ToolStripMenuItem1.Click
        On Error Resume Next
        Dim inputVal As String = InputBox("请输入要筛选的表序号，如""1-5""筛选第1到第5张表", "表序号筛选", "")
        If inputVal.Trim = "" Then Exit Sub
        ' Input must be a number or contain a dash after its first character, so "-5" or text with
        ' no dash exits here.
        If Not IsNumeric(inputVal) Then
            If inputVal.IndexOf("-"c) <= 0 Then
                Exit Sub
            End If
        End If

        Dim startIdx As Integer = 0
        Dim endIdx As Integer = 0
        If inputVal.IndexOf("-"c) > 0 Then
            Dim idxNums As String() = inputVal.Split("-"c)
            ' Exactly one dash is accepted; "1-2-3" splits into three parts and exits.
            If Not idxNums.Length = 2 Then Exit Sub
            startIdx = Convert.ToInt32(idxNums(0))
            endIdx = Convert.ToInt32(idxNums(1))
        Else
            startIdx = Convert.ToInt32(inputVal)
            endIdx = Convert.ToInt32(inputVal)
        End If

        Dim filterCount As Integer = 0

        For Each wbNode As TreeNode In TreeView1.Nodes
            Dim wbFullName As String = wbNode.Tag
            Dim curWb As Workbook = Utils.WorkBookHelper.GetTargetWbFullName(wbFullName)
            If curWb Is Nothing Then Continue For
            ' Positions restart at 1 for each workbook and follow tree order; a range whose start
            ' is above its end, such as "5-2", matches nothing.
            Dim countIdx As Integer = 0
            For Each ws As TreeNode In wbNode.Nodes
                countIdx += 1
                If countIdx >= startIdx And countIdx <= endIdx Then
                    ws.Checked = True
                    filterCount += 1
                End If
            Next
        Next

        ShowMsgBoxTimes("已筛选出" & filterCount & "张表")
    End Sub

    ''' <summary>
    ''' Checks every sheet whose Visible state is anything other than xlSheetVisible, so both hidden
    ''' and very hidden sheets are selected.
    ''' </summary>
    Private Sub ToolStripButtonSelHideWs_Click(sender As Object, e As EventArgs) Handles 选中隐藏表ToolStripMenuItem.Click
        On Error Resume Next
        Dim filterCount As Integer = 0
        For Each wbNode As TreeNode In TreeView1.Nodes
            Dim wbFullName As String = wbNode.Tag
            Dim curWb As Workbook = Utils.WorkBookHelper.GetTargetWbFullName(wbFullName)
            If curWb Is Nothing Then Continue For
            For Each wsNode As TreeNode In wbNode.Nodes
                Dim curWs As Worksheet = Utils.WorkSheetHelper.GetWs(curWb, wsNode.Text)
                If curWs.Visible <> XlSheetVisibility.xlSheetVisible Then
                    wsNode.Checked = True
                    filterCount += 1
                End If
            Next
        Next
        ShowMsgBoxTimes("已筛选出" & filterCount & "张未隐藏的表")
    End Sub

    ''' <summary>
    ''' Uses the same hidden test as the previous handler but clears those sheets' marks, leaving
    ''' visible sheets as they were.
    ''' </summary>
    Private Sub ToolStripButtonSelNoHideWs_Click(sender As Object, e As EventArgs) Handles 隐藏表ToolStripMenuItem1.Click
        On Error Resume Next
        Dim filterCount As Integer = 0
        For Each wbNode As TreeNode In TreeView1.Nodes
            Dim wbFullName As String = wbNode.Tag
            Dim curWb As Workbook = Utils.WorkBookHelper.GetTargetWbFullName(wbFullName)
            If curWb Is Nothing Then Continue For
            For Each wsNode As TreeNode In wbNode.Nodes
                Dim curWs As Worksheet = Utils.WorkSheetHelper.GetWs(curWb, wsNode.Text)
                If curWs.Visible <> XlSheetVisibility.xlSheetVisible Then
                    wsNode.Checked = False
                    filterCount += 1
                End If
            Next
        Next
        ShowMsgBoxTimes("已筛选出" & filterCount & "张非隐藏的表")
    End Sub

    ''' <summary>
    ''' A sheet counts as blank when CountA over its UsedRange finds no non-empty cells; such sheets
    ''' are checked.
    ''' </summary>
    Private Sub ToolStripButtonSelAllBlankWs_Click(sender As Object, e As EventArgs) Handles 选中空白表ToolStripMenuItem.Click
        On Error Resume Next
        Dim filterCount As Integer = 0
        For Each wbNode As TreeNode In TreeView1.Nodes
            Dim wbFullName As String = wbNode.Tag
            Dim curWb As Workbook = Utils.WorkBookHelper.GetTargetWbFullName(wbFullName)
            If curWb Is Nothing Then Continue For
            For Each wsNode As TreeNode In wbNode.Nodes
                Dim curWs As Worksheet = Utils.WorkSheetHelper.GetWs(curWb, wsNode.Text)
                If GLB.xlApp.WorksheetFunction.CountA(curWs.UsedRange.Cells) = 0 Then
                    wsNode.Checked = True
                    filterCount += 1
                End If
            Next
        Next
        ShowMsgBoxTimes("已筛选出" & filterCount & "张空白表")
    End Sub

    ''' <summary>
    ''' Same blank test as the previous handler, but blank sheets are unchecked instead.
    ''' </summary>
    Private Sub ToolStripButtonSelAllNoBlankWs_Click(sender As Object, e As EventArgs) Handles 包含空白表ToolStripMenuItem.Click
        On Error Resume Next
        Dim filterCount As Integer = 0
        For Each wbNode As TreeNode In TreeView1.Nodes
            Dim wbFullName As String = wbNode.Tag
            Dim curWb As Workbook = Utils.WorkBookHelper.GetTargetWbFullName(wbFullName)
            If curWb Is Nothing Then Continue For
            For Each wsNode As TreeNode In wbNode.Nodes
                Dim curWs As Worksheet = Utils.WorkSheetHelper.GetWs(curWb, wsNode.Text)
                If GLB.xlApp.WorksheetFunction.CountA(curWs.UsedRange.Cells) = 0 Then
                    wsNode.Checked = False
                    filterCount += 1
                End If
            Next
        Next
        ShowMsgBoxTimes("已筛选出" & filterCount & "张非空白表")
    End Sub

    ''' <summary>
    ''' Same clear-then-check sequence as SetSelectedAll, so every sheet ends checked.
    ''' </summary>
    Private Sub ToolStripMenuItem5_Click(sender As Object, e As EventArgs) Handles 全选ToolStripMenuItem.Click
        On Error Resume Next
        For Each wbNode As TreeNode In TreeView1.Nodes
            wbNode.Checked = False
            wbNode.Checked = True
        Next
    End Sub

    ''' <summary>
    ''' Checking first makes all sheets checked, so the following uncheck meets the
    ''' all-children-checked rule in AfterCheck and clears every sheet. With 2 of 3 sheets checked,
    ''' a plain uncheck would leave those two checked.
    ''' </summary>
    Private Sub ToolStripMenuItem6_Click(sender As Object, e As EventArgs) Handles 全不选ToolStripMenuItem.Click
        On Error Resume Next
        For Each wbNode As TreeNode In TreeView1.Nodes
            wbNode.Checked = True
            wbNode.Checked = False
        Next
    End Sub

    ''' <summary>
    ''' Shows msg in lblMsg at the tree's bottom-left corner, 2 pixels in, and starts TimerState so
    ''' the label hides after 2400 ms.
    ''' </summary>
    Private Sub ShowMsgBoxTimes(ByVal msg As String)
        On Error Resume Next
        lblMsg.Location = New System.Drawing.Point(TreeView1.Location.X + 2, TreeView1.Location.Y + TreeView1.Height - lblMsg.Height - 2)
        lblMsg.Text = msg
        lblMsg.Visible = True
        TimerState.Interval = 2400
        TimerState.Start()
    End Sub

    ''' <summary>
    ''' Stopping the timer here makes it one-shot, so the label hides once per ShowMsgBoxTimes call.
    ''' </summary>
    Private Sub TimerState_Tick(sender As Object, e As EventArgs) Handles TimerState.Tick
        On Error Resume Next
        TimerState.Stop()
        lblMsg.Visible = False
    End Sub

    ''' <summary>
    ''' Refresh rebuilds the tree from the workbooks open now, with only the active sheet checked;
    ''' any previous selection is dropped.
    ''' </summary>
    Private Sub ToolStripButtonRef_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click, 刷新ToolStripMenuItem.Click
        InitWs(GLB.xlApp.ActiveSheet)
    End Sub
End Class
