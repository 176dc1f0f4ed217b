' A user control that lists every workbook open in the shared Excel application (GLB.xlApp) as a
' root node of a checkbox tree, with one child per worksheet, so the user can pick sheets across
' workbooks. The Init methods rebuild the tree with different starting selections, storing the
' workbook's full path in each root's Tag and the sheet name as each child's text. The Get methods
' later turn those back into live Workbook and Worksheet objects. The AfterCheck handler keeps
' parent and child checkboxes consistent and raises SheetselectedChanged once per outer change, so
' code that sets Checked in bulk relies on that cascade. Context-menu handlers open more files,
' add or remove checks by name, position, visibility or emptiness, and report counts through a
' label that a timer hides.
Imports Microsoft.Office.Interop
Imports VelnoMex.Native
Imports System.IO
Imports VelnoMex.Utils
Imports VelnoMex.Constant

Public Class SheetsSelect_Control

    ''' <summary>
    ''' Running total of sheets found by GetSelectedWsDic, shared by all instances and only ever
    ''' added to in this class, so it keeps growing across calls unless a caller resets it.
    ''' </summary>
    Public Shared listCount As Integer = 0
    Public Sub New()
        MyBase.New
        InitializeComponent
    End Sub

    Private Sub SheetsSelect_Load(sender As Object, e As EventArgs) Handles Me.Load
        On Error Resume Next
    End Sub

    ''' <summary>
    ''' Rebuilds the tree so that exactly the sheets in lstWs are checked, testing membership with
    ''' List.Contains on the Worksheet references. A Nothing list falls back to InitWs on the active
    ''' sheet.
    ''' </summary>
    Public Sub InitWsList(lstWs As List(Of Excel.Worksheet))
        On Error Resume Next
        If lstWs Is Nothing Then
            InitWs(GLB.xlApp.ActiveSheet)
            Exit Sub
        End If
        TreeView1.Nodes.Clear()
        Dim wb As Excel.Workbook
        Dim allSelected As Boolean
        Dim anySelected As Boolean
        For Each wb In GLB.xlApp.Workbooks
            ' Reset for each workbook: the root ends up checked only when every one of its sheets
            ' is in lstWs, and expanded when at least one is.
            allSelected = True
            anySelected = False
            Dim newnode As TreeNode
            newnode = TreeView1.Nodes.Add(wb.Name)

            Dim ws As Excel.Worksheet
            For Each ws In wb.Worksheets
                If lstWs.Contains(ws) Then
                    anySelected = True
                Else
                    allSelected = False
                End If
                newnode.Nodes.Add(ws.Name).Checked = lstWs.Contains(ws)

            Next
            newnode.Tag = wb.FullName
            ' Set after the children exist; when True, AfterCheck pushes True onto children that
            ' are already checked, so their states do not change.
            newnode.Checked = allSelected

            ' The active workbook is matched by Name rather than FullName, and it stays expanded
            ' even when none of its sheets is selected.
            If anySelected Or wb.Name = GLB.xlApp.ActiveWorkbook.Name Then
                newnode.Expand()
            Else
                newnode.Collapse()
            End If
            newnode = Nothing
        Next
    End Sub

    ''' <summary>
    ''' Starting selection for whole-workbook work: every sheet of curWb is checked and its root is
    ''' expanded first, then every other open workbook is appended unchecked and collapsed.
    ''' </summary>
    Public Sub InitWbs(curWb As Excel.Workbook)
        On Error Resume Next
        TreeView1.Nodes.Clear()
        Dim CurBookNode As TreeNode
        CurBookNode = TreeView1.Nodes.Add(curWb.Name)
        CurBookNode.Tag = curWb.FullName
        CurBookNode.Checked = True

        Dim nXLsht As Excel.Worksheet
        For Each nXLsht In curWb.Worksheets
            CurBookNode.Nodes.Add(nXLsht.Name).Checked = True
        Next
        CurBookNode.Expand()
        CurBookNode = Nothing
        Dim Book As Excel.Workbook
        For Each Book In GLB.xlApp.Workbooks
            ' Comparing FullName keeps curWb from being listed twice, while two books with the
            ' same Name in different folders both still appear.
            If Book.FullName = curWb.FullName Then Continue For
            Dim BookNode As TreeNode
            BookNode = TreeView1.Nodes.Add(Book.Name)
            Dim bookSht As Excel.Worksheet
            For Each bookSht In Book.Worksheets
                BookNode.Nodes.Add(bookSht.Name).Checked = False
            Next
            BookNode.Tag = Book.FullName
            BookNode.Checked = False
            BookNode.Collapse()
            BookNode = Nothing
        Next
    End Sub

    ''' <summary>
    ''' Works like InitWbs, but only the sheet whose name equals curWs.Name is checked and the root
    ''' starts unchecked; the workbook comes from curWs.Parent.
    ''' </summary>
    Public Sub InitWs(curWs As Excel.Worksheet)
        On Error Resume Next
        Dim curWb As Excel.Workbook = curWs.Parent
        TreeView1.Nodes.Clear()
        Dim CurBookNode As TreeNode
        CurBookNode = TreeView1.Nodes.Add(curWb.Name)
        CurBookNode.Tag = curWb.FullName
        CurBookNode.Checked = False

        Dim nXLsht As Excel.Worksheet
        For Each nXLsht In curWb.Worksheets
            CurBookNode.Nodes.Add(nXLsht.Name).Checked = (nXLsht.Name = curWs.Name)
        Next
        CurBookNode.Expand()
        CurBookNode = Nothing
        Dim Book As Excel.Workbook
        For Each Book In GLB.xlApp.Workbooks
            If Book.FullName = curWb.FullName Then Continue For
            Dim BookNode As TreeNode
            BookNode = TreeView1.Nodes.Add(Book.Name)
            Dim bookSht As Excel.Worksheet
            For Each bookSht In Book.Worksheets
                BookNode.Nodes.Add(bookSht.Name).Checked = False
            Next
            BookNode.Tag = Book.FullName
            BookNode.Checked = False
            BookNode.Collapse()
            BookNode = Nothing
        Next

    End Sub

    ''' <summary>
    ''' Neutral tree: every workbook and sheet is unchecked and every root is expanded.
    ''' </summary>
    Public Sub InitWsTree()
        On Error Resume Next
        TreeView1.Nodes.Clear()
        Dim wb As Excel.Workbook
        For Each wb In GLB.xlApp.Workbooks
            Dim t As TreeNode
            t = TreeView1.Nodes.Add(wb.Name)
            Dim ws As Excel.Worksheet
            For Each ws In wb.Worksheets
                t.Nodes.Add(ws.Name).Checked = False
            Next
            t.Tag = wb.FullName
            t.Checked = False
            t.Expand()
            t = Nothing
        Next
    End Sub

    ''' <summary>
    ''' Groups checked sheets by workbook. Each root's Tag path is resolved through
    ''' WorkBookHelper.GetTargetWbFullName, and each checked child through its text. Roots that
    ''' resolve to Nothing, or that have no resolvable checked sheet, are left out of the
    ''' dictionary.
    ''' </summary>
    Public Function GetSelectedWsDic() As Dictionary(Of Excel.Workbook, List(Of Excel.Worksheet))
        On Error Resume Next
        Dim wsdic As New Dictionary(Of Excel.Workbook, List(Of Excel.Worksheet))

        Dim t As TreeNode
        For Each t In TreeView1.Nodes
            Dim bookName As String = t.Tag
            Dim wb As Excel.Workbook = WorkBookHelper.GetTargetWbFullName(bookName)
            If wb Is Nothing Then Continue For
            Dim lstWs As New List(Of Excel.Worksheet)
            Dim nt As TreeNode
            For Each nt In t.Nodes
                If nt.Checked Then
                    Dim ws As Excel.Worksheet = WorkSheetHelper.GetWs(wb, nt.Text)
                    If ws IsNot Nothing Then lstWs.Add(ws)
                End If
            Next
            If lstWs.Count > 0 Then wsdic.Add(wb, lstWs)
            ' Adds to the shared counter on every call; for example, two calls that each find 3
            ' sheets leave listCount at 6 unless it is reset between them.
            listCount += lstWs.Count
        Next
        Return wsdic
    End Function

    ''' <summary>
    ''' Resolves workbooks and sheets the same way as GetSelectedWsDic, but returns one flat list in
    ''' tree order: roots top to bottom, sheets in the order the Init methods added them.
    ''' </summary>
    Public Function GetSelectedWs() As List(Of Excel.Worksheet)
        On Error Resume Next
        Dim lstWs As New List(Of Excel.Worksheet)

        Dim t As TreeNode
        For Each t In TreeView1.Nodes
            Dim bookName As String = t.Tag
            Dim wb = WorkBookHelper.GetTargetWbFullName(bookName)
            If wb Is Nothing Then Continue For
            Dim nt As TreeNode
            For Each nt In t.Nodes
                If nt.Checked Then
                    Dim ws As Excel.Worksheet = WorkSheetHelper.GetWs(wb, nt.Text)
                    If ws IsNot Nothing Then lstWs.Add(ws)
                End If
            Next
        Next
        Return lstWs
    End Function

    Public Sub SetSelectedAll()
        Dim t As TreeNode
        For Each t In TreeView1.Nodes

            ' Setting False before True makes the final assignment a real change of state, so
            ' AfterCheck cascades True onto every child even when the root already showed checked.
            t.Checked = False : t.Checked = True

        Next
    End Sub

    ''' <summary>
    ''' Matches the root by the workbook's displayed Name and the child by sheet name, taking the
    ''' first match of each; unknown names are ignored silently.
    ''' </summary>
    Public Sub SetItemSelected(wbName As String, wsName As String, v As Boolean)
        Dim t As TreeNode = FindNodeS(TreeView1, wbName)
        If t Is Nothing Then Exit Sub
        t = FindNodeS(t, wsName)
        If t Is Nothing Then Exit Sub
        t.Checked = v
    End Sub

    ''' <summary>
    ''' Linear search of the top-level nodes by Text; returns Nothing when no node matches.
    ''' </summary>
    Private Function FindNodeS(tv As TreeView, nName As String) As TreeNode
        Dim fn As TreeNode = Nothing
        For Each nd As TreeNode In tv.Nodes
            If nd.Text = nName Then
                Return nd
            End If
        Next
        Return fn
    End Function
    ''' <summary>
    ''' Overload that searches the children of one node instead of the tree's roots.
    ''' </summary>
    Private Function FindNodeS(tv As TreeNode, nName As String) As TreeNode
        Dim fn As TreeNode = Nothing
        For Each nd As TreeNode In tv.Nodes
            If nd.Text = nName Then
                Return nd
            End If
        Next
        Return fn
    End Function

    ''' <summary>
    ''' Copies each node's display text into Name, the key that keyed TreeNodeCollection lookups
    ''' such as Find use, for both roots and sheets.
    ''' </summary>
    Public Sub CopyTreeNodeTextToName()
        Dim t As TreeNode
        Dim n As TreeNode
        For Each t In TreeView1.Nodes
            t.Name = t.Text
            For Each n In t.Nodes
                n.Name = n.Text
            Next
        Next
    End Sub

    ''' <summary>
    ''' Merges checks from another instance without clearing anything. Roots that are already
    ''' checked are skipped, roots pair by Tag (full path), and sheets pair by text. Only children
    ''' that are still unchecked take the other node's state, so this can add checks but never
    ''' remove them.
    ''' </summary>
    Public Sub CopyStateFrom(otherSheetsSelect As SheetsSelect_Control)
        Dim t As TreeNode
        Dim n As TreeNode
        Dim on_ As TreeNode
        Dim exp As Boolean
        Dim npName As String
        For Each t In TreeView1.Nodes
            exp = False
            If t.Checked Then Continue For
            npName = t.Tag
            For Each otn As TreeNode In otherSheetsSelect.TreeView1.Nodes
                If otn.Tag <> t.Tag Then
                    Continue For
                End If
                For Each n In t.Nodes
                    If n.Checked Then Continue For
                    For Each on_ In otn.Nodes
                        If on_.Text <> n.Text Then
                            Continue For
                        End If
                        n.Checked = on_.Checked
                        If on_.Checked Then exp = True
                    Next
                Next
            Next
            ' Expands a root only when the copy checked at least one of its sheets.
            If exp Then t.Expand()
        Next
    End Sub

    Public Sub EnsureVisbleFirstNode()
        On Error Resume Next
        If Me.TreeView1.Nodes.Count > 0 Then
            Me.TreeView1.Nodes(0).EnsureVisible()
        End If
    End Sub

    ''' <summary>
    ''' Raised after a check change that did not come from inside this control's own cascade; e is
    ''' passed as Nothing.
    ''' </summary>
    Public Event SheetselectedChanged(ByVal sender As Object, ByVal e As EventArgs)

    ''' <summary>
    ''' True while no AfterCheck is running. The first call claims it, so the nested AfterCheck
    ''' events caused by this handler setting Checked on parents or children see False and neither
    ''' raise the event nor restore the flag.
    ''' </summary>
    Private inIsHand As Boolean = True
    Private Sub TreeView1_AfterCheck(sender As Object, e As TreeViewEventArgs) Handles TreeView1.AfterCheck
        Dim hand As Boolean = False
        If inIsHand Then
            hand = True
        End If
        inIsHand = False
        Try
            ' Parent node: if it is now checked, all its children are checked; if it was unchecked
            ' while every child was checked, all children are unchecked. Unchecking a parent whose
            ' children are mixed leaves them alone, so children [on, off, on] stay that way when
            ' the root goes off.
            If e.Node.Nodes.Count > 0 Then
                '当前是父节点
                Dim tff As Boolean = True
                For Each t As TreeNode In e.Node.Nodes
                    If t.Checked = False Then tff = False
                Next
                If e.Node.Checked Or tff Then
                    For Each t As TreeNode In e.Node.Nodes
                        If t.Checked <> e.Node.Checked Then
                            t.Checked = e.Node.Checked
                        End If
                    Next
                End If
            End If
            ' Child node: tff records whether every sibling is now checked. Unchecking a child
            ' clears a checked parent, and checking the last unchecked child sets the parent. When
            ' the parent is cleared, its own AfterCheck sees a child that is off, so the other
            ' children keep their checks.
            If e.Node.Parent IsNot Nothing AndAlso TypeOf e.Node.Parent Is TreeNode Then
                '当前为子节点
                Dim tff As Boolean = True
                For Each t As TreeNode In e.Node.Parent.Nodes
                    If t.Checked = False Then tff = False
                Next
                If e.Node.Parent.Checked <> tff Then
                    ' A checked parent is left alone when a child is checked but some sibling is
                    ' still off.
                    If Not e.Node.Checked OrElse (e.Node.Checked AndAlso Not e.Node.Parent.Checked) Then
                        e.Node.Parent.Checked = tff
                    End If
                End If
            End If

            '查找有几个选中的
            Dim SheetCount As Integer = 0
            Dim wbCount As Integer = 0
            For Each nb As TreeNode In TreeView1.Nodes
                Dim wbc As Boolean = False
                For Each ns As TreeNode In nb.Nodes
                    If ns.Checked Then
                        SheetCount += 1 : wbc = True
                    End If
                Next
                If wbc Then wbCount += 1
            Next

        Catch ex As Exception

        End Try
        ' Only the outermost call raises the event and restores the flag, so one click produces
        ' one SheetselectedChanged however many nodes the cascade touched.
        If hand Then
            RaiseEvent SheetselectedChanged(Me, Nothing)
            inIsHand = True
        End If
    End Sub

    Private Sub 全选ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 全选ToolStripMenuItem.Click
        On Error Resume Next
        Dim tNode As TreeNode
        For Each tNode In TreeView1.Nodes
            ' Same False-then-True toggle as SetSelectedAll; each root assignment here starts with
            ' the flag free, so each one raises SheetselectedChanged.
            tNode.Checked = False : tNode.Checked = True
        Next
    End Sub

    Private Sub 全不选ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 全不选ToolStripMenuItem.Click
        On Error Resume Next
        Dim tNode As TreeNode
        For Each tNode In TreeView1.Nodes
            ' Setting True first checks every child, so the later False meets a fully checked set
            ' and the parent rule unchecks all of them.
            tNode.Checked = True : tNode.Checked = False
        Next
    End Sub

    Private Sub 刷新ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 刷新ToolStripMenuItem.Click
        ' Rebuilds the tree around the active sheet, which discards every current check.
        Me.InitWs(GLB.xlApp.ActiveSheet)
    End Sub

    Private Sub 全部展开ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 全部展开ToolStripMenuItem.Click
        On Error Resume Next
        If TreeView1.Nodes.Count <= 0 Then Exit Sub
        Dim t As TreeNode
        For Each t In TreeView1.Nodes
            t.Expand()
        Next
    End Sub

    Private Sub 全部收缩ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 全部收缩ToolStripMenuItem.Click
        On Error Resume Next
        If TreeView1.Nodes.Count <= 0 Then Exit Sub
        Dim t As TreeNode
        For Each t In TreeView1.Nodes
            t.Collapse()
        Next
    End Sub

#Region "extend"
    ''' <summary>
    ''' Each opened file not yet listed is appended as a new root with all sheets checked and collapsed.
    ''' </summary>
    Private Sub 打开文件ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles 打开文件ToolStripMenuItem1.Click
        On Error Resume Next
        Dim dldg As New OpenFileDialog
        dldg.Title = "选择要打开的文件"
        dldg.Filter = Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(15714)
        dldg.Multiselect = True
        If dldg.ShowDialog <> DialogResult.OK Then Exit Sub
        Dim l As List(Of String) = dldg.FileNames.ToList
        Dim fn As String
        For Each fn In l
            ' Skips file names that start with ~$, the prefix Office uses for its owner lock
            ' files; the length test keeps Substring from throwing on one-character names.
            If Path.GetFileName(fn).Length >= 2 Then
                If Path.GetFileName(fn).Substring(0, 2) = "~$" Then
                    Continue For
                End If
            End If
            Dim wb As Excel.Workbook = GLB.xlApp.Workbooks.Open(fn)
            If wb Is Nothing Then
                CommHelper.MSGTT("打开文件失败" & vbCrLf & fn, MsgBoxStyle.Information, Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(10908))
                Continue For
            End If
            ' A workbook that is already shown, found by comparing its full path with each root's
            ' Tag, is not added a second time.
            Dim listed As Boolean = False
            For Each n As TreeNode In TreeView1.Nodes
                If Convert.ToString(n.Tag) = wb.FullName Then listed = True
            Next
            If listed Then Continue For
            Dim baseNode As TreeNode
            baseNode = TreeView1.Nodes.Add(wb.Name)

            Dim ws As Excel.Worksheet
            For Each ws In wb.Worksheets
                baseNode.Nodes.Add(ws.Name).Checked = True
            Next
            baseNode.Tag = wb.FullName
            baseNode.Checked = True
            baseNode.Collapse()
            baseNode = Nothing
        Next
    End Sub

    ''' <summary>
    ''' Checks every sheet whose name equals the input exactly (case-sensitive) in each workbook
    ''' that still resolves. It never unchecks, and the count includes sheets that were already
    ''' checked.
    ''' </summary>
    Private Sub 筛选表名ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 筛选表名ToolStripMenuItem.Click
        On Error Resume Next
        Dim lyName As String = InputBox("请输入查找表名", "搜索", "")
        If lyName.Trim = "" Then Exit Sub
        Dim ymm As Integer = 0
        Dim t As TreeNode
        For Each t In TreeView1.Nodes
            Dim bookName As String = t.Tag
            Dim wb As Excel.Workbook = WorkBookHelper.GetTargetWbFullName(bookName)
            If wb Is Nothing Then Continue For
            Dim nt As TreeNode
            For Each nt In t.Nodes
                If nt.Text = lyName Then
                    nt.Checked = True
                    ymm += 1
                End If
            Next
        Next
        Me.ShowMessage("已选择" & CStr(ymm) & "个表")
    End Sub

    Private Sub 筛选表名包含ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles 筛选表名包含ToolStripMenuItem1.Click
        On Error Resume Next
        Dim lyName As String = InputBox("输入需要包含的表名关键字，不支持模糊搜索", "搜索", "")
        If lyName.Trim = "" Then Exit Sub
        Dim ymm As Integer = 0
        Dim t As TreeNode
        For Each t In TreeView1.Nodes
            Dim bookName As String = t.Tag
            Dim wb As Excel.Workbook = WorkBookHelper.GetTargetWbFullName(bookName)
            If wb Is Nothing Then Continue For
            Dim nt As TreeNode
            For Each nt In t.Nodes
                ' IndexOf is a case-sensitive substring test, so "Q1" matches "Sales Q1" but not
                ' "q1".
                If nt.Text.IndexOf(lyName) >= 0 Then
                    nt.Checked = True
                    ymm += 1
                End If
            Next
        Next
        Me.ShowMessage("已选择" & CStr(ymm) & "个表")
    End Sub

    ''' <summary>
    ''' Accepts either a single number n, meaning positions n through n, or a range "a-b". Positions
    ''' count from 1 within each workbook, in tree order.
    ''' </summary>
    Private Sub 筛选表序号ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 筛选表序号ToolStripMenuItem.Click
        On Error Resume Next
        Dim lyName As String = InputBox("输入序号" & vbCrLf & "例子" & vbCrLf & "2 表示从第二个表到第二个表" & vbCrLf & "2-5 表示从第二个表到第五个表", "筛选表序号", "")
        If lyName.Trim = "" Then Exit Sub
        '当前版本只支持简单筛选
        If Not IsNumeric(lyName) Then
            ' Non-numeric input needs a dash after its first character; otherwise the handler does
            ' nothing.
            If lyName.IndexOf("-") <= 0 Then Exit Sub
        End If
        Dim lyStart As Integer = 0
        Dim lyEnd As Integer = 0
        ' Example: "2-5" gives lyStart 2 and lyEnd 5, so a workbook with 4 sheets gets sheets 2, 3
        ' and 4 checked and adds 3 to the count; "5-2" matches nothing.
        If lyName.IndexOf("-") > 0 Then
            Dim js() As String = lyName.Split("-"c)
            If js.Length <> 2 Then Exit Sub
            lyStart = Convert.ToInt32(js(0))
            lyEnd = Convert.ToInt32(js(1))
        Else
            ' Input such as "-3" is numeric with its dash at index 0, so it arrives here as -3
            ' through -3 and selects no sheet.
            lyStart = Convert.ToInt32(lyName)
            lyEnd = Convert.ToInt32(lyName)
        End If
        Dim ymm As Integer = 0
        Dim t As TreeNode
        For Each t In TreeView1.Nodes
            Dim bookName As String = t.Tag
            Dim wb As Excel.Workbook = WorkBookHelper.GetTargetWbFullName(bookName)
            If wb Is Nothing Then Continue For
            Dim wbxh As Integer = 0
            Dim nt As TreeNode
            For Each nt In t.Nodes
                wbxh += 1
                If wbxh >= lyStart And wbxh <= lyEnd Then
                    nt.Checked = True
                    ymm += 1
                End If
            Next
        Next
        Me.ShowMessage("已选择" & CStr(ymm) & "个表")
    End Sub

    Private Sub 选中隐藏表ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles 选中隐藏表ToolStripMenuItem1.Click
        On Error Resume Next
        Dim ymm As Integer = 0
        Dim t As TreeNode
        For Each t In TreeView1.Nodes
            Dim bookName As String = t.Tag
            Dim wb As Excel.Workbook = WorkBookHelper.GetTargetWbFullName(bookName)
            If wb Is Nothing Then Continue For
            Dim nt As TreeNode
            For Each nt In t.Nodes
                Dim ws As Excel.Worksheet = WorkSheetHelper.GetWs(wb, nt.Text)
                ' Any state other than visible counts, so both hidden and very hidden sheets are
                ' selected.
                If ws.Visible <> Excel.XlSheetVisibility.xlSheetVisible Then
                    nt.Checked = True
                    ymm += 1
                End If
            Next
        Next
        Me.ShowMessage("已选择" & CStr(ymm) & "个隐藏表")
    End Sub

    ''' <summary>
    ''' Uses the same visibility test as the handler above but unchecks; the count includes sheets
    ''' that were already unchecked.
    ''' </summary>
    Private Sub 不选中隐藏表ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 不选中隐藏表ToolStripMenuItem.Click
        On Error Resume Next
        Dim ymm As Integer = 0
        Dim t As TreeNode
        For Each t In TreeView1.Nodes
            Dim bookName As String = t.Tag
            Dim wb As Excel.Workbook = WorkBookHelper.GetTargetWbFullName(bookName)
            If wb Is Nothing Then Continue For
            Dim nt As TreeNode
            For Each nt In t.Nodes
                Dim ws As Excel.Worksheet = WorkSheetHelper.GetWs(wb, nt.Text)
                If ws.Visible <> Excel.XlSheetVisibility.xlSheetVisible Then
                    nt.Checked = False
                    ymm += 1
                End If
            Next
        Next
        Me.ShowMessage(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(16010) & CStr(ymm) & "个隐藏表")
    End Sub

    Private Sub 选中空白表ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles 选中空白表ToolStripMenuItem1.Click
        On Error Resume Next
        Dim ymm As Integer = 0
        Dim t As TreeNode
        For Each t In TreeView1.Nodes
            Dim bookName As String = t.Tag
            Dim wb As Excel.Workbook = WorkBookHelper.GetTargetWbFullName(bookName)
            If wb Is Nothing Then Continue For
            Dim nt As TreeNode
            For Each nt In t.Nodes
                Dim ws As Excel.Worksheet = WorkSheetHelper.GetWs(wb, nt.Text)
                ' A sheet counts as blank when CountA finds no non-empty cell in its UsedRange.
                If GLB.xlApp.WorksheetFunction.CountA(ws.UsedRange.Cells) = 0 Then
                    nt.Checked = True
                    ymm += 1
                End If
            Next
        Next
        Me.ShowMessage("已选择" & CStr(ymm) & "个空白表")
    End Sub

    ''' <summary>
    ''' Uses the same blank test as the handler above but unchecks; the count includes sheets that
    ''' were already unchecked.
    ''' </summary>
    Private Sub 不选中空白表ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 不选中空白表ToolStripMenuItem.Click
        On Error Resume Next
        Dim ymm As Integer = 0
        Dim t As TreeNode
        For Each t In TreeView1.Nodes
            Dim bookName As String = t.Tag
            Dim wb As Excel.Workbook = WorkBookHelper.GetTargetWbFullName(bookName)
            If wb Is Nothing Then Continue For
            Dim nt As TreeNode
            For Each nt In t.Nodes
                Dim ws As Excel.Worksheet = WorkSheetHelper.GetWs(wb, nt.Text)
                If GLB.xlApp.WorksheetFunction.CountA(ws.UsedRange.Cells) = 0 Then
                    nt.Checked = False
                    ymm += 1
                End If
            Next
        Next
        Me.ShowMessage(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(16010) & CStr(ymm) & "个空白表")
    End Sub

#End Region

    Private Sub ShowMessage(a As String)
        On Error Resume Next
        ' Places the label inside the tree's bottom-left corner with a 2-pixel margin, using the
        ' tree's position and height at the time of the call.
        Me.lblMsg.Location = New Drawing.Point(Me.TreeView1.Location.X + 2, Me.TreeView1.Location.Y + Me.TreeView1.Height - Me.lblMsg.Height - 2)
        Me.lblMsg.Text = a
        Me.lblMsg.Visible = True
        ' A new message restarts the 2.4-second timer; the Tick handler stops the timer on its
        ' first tick, so each message is hidden once.
        Me.TimerState.Interval = 2400
        Me.TimerState.Start()
    End Sub

    Private Sub TimerState_Tick(sender As Object, e As EventArgs) Handles TimerState.Tick
        On Error Resume Next
        Me.TimerState.Stop()
        Me.lblMsg.Visible = False
    End Sub
End Class
