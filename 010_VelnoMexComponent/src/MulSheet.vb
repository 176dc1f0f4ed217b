' A WinForms user control for choosing Excel workbooks and worksheets, built on the Excel
' Application held in GLB.xlApp. Two radio groups set the workbook mode and the sheet mode. Each
' mode change rebuilds the matching list box from the open workbooks or the active sheet, then
' raises WbChanged or WsChanged. Context-menu items edit the lists by hand. Callers read the modes
' and list contents back, and open listed paths through GetTargetWb.
Imports VelnoMex.Constant
Imports VelnoMex.Utils
Imports Microsoft.Office.Interop

Public Class MulSheet
    ''' <summary>
    ''' Raised with a Nothing sender after any change to the workbook radios or the workbook list;
    ''' listeners should re-read the lists through GetWbList and GetWsList.
    ''' </summary>
    Public Event WbChanged(ByVal sender As Object, ByVal e As EventArgs)
    Public Event WsChanged(ByVal sender As Object, ByVal e As EventArgs)

    ''' <summary>
    ''' Fills both lists from whichever radios are checked at load time; On Error Resume Next lets
    ''' the control still load when Excel has no active workbook or sheet.
    ''' </summary>
    Private Sub MulSheet_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        On Error Resume Next
        UpdateLayout()
        CommHelper.PR("MulSheet Init Start")
        ControlHelper.ListBoxHelper.EnableDragFile(lboxWb)
        RefreshWbList()
        RefreshWsList()
    End Sub

    ''' <summary>
    ''' Shown as the GroupBox caption; the default text is kept until Title is assigned.
    ''' </summary>
    Private _title As String = "全部"
    Public Property Title As String
        Get
            Return _title
        End Get
        Set(value As String)
            _title = value
            Me.GroupBox1.Text = _title
            Me.Invalidate()
        End Set
    End Property
    Private _horizonLayout As Boolean = False
    Public Property HorizonLayout As Boolean
        Get
            Return _horizonLayout
        End Get
        Set(value As Boolean)
            _horizonLayout = value
            UpdateLayout()
            Me.Invalidate()
        End Set
    End Property
    ''' <summary>
    ''' MyBase.OnResize raises Resize, so MulSheet_Resize recomputes the layout before the repaint
    ''' is requested here.
    ''' </summary>
    Protected Overrides Sub OnResize(ByVal e As System.EventArgs)
        MyBase.OnResize(e)
        Me.Invalidate()
        CommHelper.PR("MulSheet SizeChanged")
    End Sub
    Private Sub MulSheet_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Resize
        On Error Resume Next
        UpdateLayout()
        CommHelper.PR("MulSheet SizeChanged")
    End Sub
    ''' <summary>
    ''' Sizes the group box to the control, then splits its inner height between the workbook panel
    ''' (ptop) and the sheet panel (pbottom), with line1 drawn between them. For example, a 300x300
    ''' control gives GroupBox 298 high, aboxH 274, aH 135 and bH 139, so lboxWb is 97 high and
    ''' lboxWs 101. ptip is centred roughly over lboxWs (aX 51, aY about 25 at width 300). Negative
    ''' offsets on a small control are clamped to 1.
    ''' </summary>
    Private Sub UpdateLayout()
        On Error Resume Next

        GroupBox1.Width = Me.Width - 2
        GroupBox1.Height = Me.Height - 2

        If _horizonLayout = False Then
            Dim aboxH As Integer = Me.GroupBox1.Height - 24
            Dim aH As Integer = CInt(aboxH / 2 - 2)
            Dim bH As Integer = CInt(aboxH / 2 + 2)

            ptop.Height = aH
            ptop.Width = GroupBox1.Width - 20
            lboxWb.Height = aH - 38
            lboxWb.Width = GroupBox1.Width - 20 - 16

            line1.Visible = True
            line1.Left = ptop.Left + 4
            line1.Top = ptop.Bottom + 2
            line1.Width = ptop.Width - 8

            pbottom.Left = ptop.Left
            pbottom.Top = ptop.Bottom + 4
            pbottom.Height = bH
            pbottom.Width = GroupBox1.Width - 20
            lboxWs.Height = bH - 38
            lboxWs.Width = GroupBox1.Width - 20 - 16

            Dim aX As Integer = CInt(lboxWs.Width / 2 - 80)
            Dim aY As Integer = CInt(lboxWs.Height / 2 - 25)
            If aX > 0 Then

            Else
                aX = 1
            End If
            If aY > 0 Then

            Else
                aY = 1
            End If
            ptip.Location = New Point(lboxWs.Left + aX, lboxWs.Top + aY)
        Else

        End If

    End Sub

    ''' <summary>
    ''' Returns each workbook list item as a string; items are full paths, or file names added
    ''' through the menu or drag support, in display order.
    ''' </summary>
    Public Function GetWbList() As List(Of String)
        Dim aRet As New List(Of String)
        For Each aRt As Object In lboxWb.Items
            aRet.Add(CStr(aRt))
        Next
        Return aRet
    End Function
    Public Function GetWsList() As List(Of String)
        Dim aRet As New List(Of String)
        For Each aRt As Object In lboxWs.Items
            aRet.Add(CStr(aRt))
        Next
        Return aRet
    End Function
    Public Function GetWbSelectType() As WbSelectType
        If Me.rdWb.Checked = True Then
            Return WbSelectType.TargetWb
        ElseIf Me.rdCurWb.Checked = True Then
            Return WbSelectType.CurWb
        Else
            Return WbSelectType.AllWb
        End If
    End Function
    ''' <summary>
    ''' Reports the sheet radio choice using WbSelectType values: TargetWb for rdWs, CurWb for
    ''' rdCurWs and AllWb otherwise.
    ''' </summary>
    Public Function GetWsSelectType() As WbSelectType
        If Me.rdWs.Checked = True Then
            Return WbSelectType.TargetWb
        ElseIf Me.rdCurWs.Checked = True Then
            Return WbSelectType.CurWb
        Else
            Return WbSelectType.AllWb
        End If
    End Function
    ''' <summary>
    ''' Setting Checked fires the matching CheckedChanged handler, so Init also refreshes the lists
    ''' and raises the change events. A value outside the three cases leaves that group unchanged.
    ''' </summary>
    Public Sub Init(wbt As WbSelectType, wst As WsSelectType)
        If wbt = WbSelectType.AllWb Then
            Me.rdAllWb.Checked = True
        ElseIf wbt = WbSelectType.CurWb Then
            Me.rdCurWb.Checked = True
        ElseIf wbt = WbSelectType.TargetWb Then
            Me.rdWb.Checked = True
        End If

        If wst = WsSelectType.AllWs Then
            Me.rdAllWs.Checked = True
        ElseIf wst = WsSelectType.CurWs Then
            Me.rdCurWs.Checked = True
        ElseIf wst = WsSelectType.TargetWs Then
            Me.rdWs.Checked = True
        End If
    End Sub
    ''' <summary>
    ''' Matches fullName exactly against FullName of each open workbook first. An already open
    ''' workbook comes back with isNeedClose False, so the caller should leave it open. Otherwise an
    ''' existing file is opened with isNeedClose True, and the caller is expected to close it. A
    ''' missing file returns Nothing and leaves isNeedClose at the caller's value.
    ''' </summary>
    Public Function GetTargetWb(fullName As String, ByRef isNeedClose As Boolean) As Excel.Workbook
        On Error Resume Next

        For Each wb As Excel.Workbook In GLB.xlApp.Workbooks
            If wb.FullName = fullName Then
                isNeedClose = False
                Return wb
            End If
        Next

        If IO.File.Exists(fullName) = True Then
            Dim aWb As Excel.Workbook = GLB.xlApp.Workbooks.Open(fullName)
            isNeedClose = True

            Return aWb
        Else
            Return Nothing
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' In target mode the list is left alone, so hand-added paths survive a mode switch. Under On
    ''' Error Resume Next, a missing active workbook skips the failing Add after Clear and leaves
    ''' the list empty.
    ''' </summary>
    Private Sub RefreshWbList()
        On Error Resume Next

        Dim wb As Excel.Workbook = GLB.xlApp.ActiveWorkbook
        Dim ws As Excel.Worksheet = GLB.xlApp.ActiveSheet

        If rdCurWb.Checked = True Then
            lboxWb.Items.Clear()
            lboxWb.Items.Add(wb.FullName)
        ElseIf rdAllWb.Checked = True Then
            lboxWb.Items.Clear()
            For Each awb As Excel.Workbook In GLB.xlApp.Workbooks
                lboxWb.Items.Add(awb.FullName)
            Next
        ElseIf rdWb.Checked = True Then
            'no change
        End If
    End Sub
    ''' <summary>
    ''' All-sheets mode disables and greys the list and shows the ptip hint instead of listing
    ''' names. The other two modes re-enable it and hide the hint.
    ''' </summary>
    Private Sub RefreshWsList()
        On Error Resume Next

        Dim wb As Excel.Workbook = GLB.xlApp.ActiveWorkbook
        Dim ws As Excel.Worksheet = GLB.xlApp.ActiveSheet

        If rdCurWs.Checked = True Then
            lboxWs.Enabled = True
            lboxWs.BackColor = SystemColors.Window

            ptip.Visible = False

            lboxWs.Items.Clear()
            lboxWs.Items.Add(ws.Name)
        ElseIf rdAllWs.Checked = True Then
            lboxWs.Enabled = False
            lboxWs.BackColor = SystemColors.Control

            ptip.Visible = True

            lboxWs.Items.Clear()
        ElseIf rdWs.Checked = True Then
            lboxWs.Enabled = True
            lboxWs.BackColor = SystemColors.Window

            ptip.Visible = False

            '无需修改
        End If
    End Sub

    ''' <summary>
    ''' Switching radios fires CheckedChanged on both the old and the new button, so one click
    ''' refreshes twice and raises WbChanged twice. The sheet list is rebuilt as well, under the
    ''' current sheet mode.
    ''' </summary>
    Private Sub rdCurWb_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rdCurWb.CheckedChanged
        RefreshWbList()
        RefreshWsList()
        RaiseEvent WbChanged(Nothing, New EventArgs)
    End Sub
    Private Sub rdAllWb_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rdAllWb.CheckedChanged
        RefreshWbList()
        RefreshWsList()
        RaiseEvent WbChanged(Nothing, New EventArgs)
    End Sub
    Private Sub rdWb_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rdWb.CheckedChanged
        RefreshWbList()
        RefreshWsList()
        RaiseEvent WbChanged(Nothing, New EventArgs)
    End Sub

    ''' <summary>
    ''' Sheet-mode changes rebuild only the sheet list and leave the workbook list untouched.
    ''' </summary>
    Private Sub rdCurWs_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rdCurWs.CheckedChanged
        RefreshWsList()
        RaiseEvent WsChanged(Nothing, New EventArgs)
    End Sub
    Private Sub rdAllWs_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rdAllWs.CheckedChanged
        RefreshWsList()
        RaiseEvent WsChanged(Nothing, New EventArgs)
    End Sub
    Private Sub rdWs_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rdWs.CheckedChanged
        RefreshWsList()
        RaiseEvent WsChanged(Nothing, New EventArgs)
    End Sub

    ''' <summary>
    ''' Appends the chosen files without checking for duplicates. The first filter covers Excel and
    ''' CSV extensions; the second allows any file.
    ''' </summary>
    Private Sub 添加文件ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles 添加文件ToolStripMenuItem.Click
        On Error Resume Next
        Dim ofd As New OpenFileDialog
        ofd.Title = "选择Excel文件"
        ofd.Filter = "All File(*.xls;*.xla;*.xlam;*.xlsx;*.xlsm;*.csv)|*.xls;*.xla;*.xlam;*.xlsx;*.xlsm;*.csv|All File(*.*)|*.*"
        ofd.Multiselect = True
        If ofd.ShowDialog() <> DialogResult.OK Then Exit Sub
        For Each aFName As String In ofd.FileNames
            lboxWb.Items.Add(aFName)
        Next
        RaiseEvent WbChanged(Nothing, New EventArgs)
    End Sub

    ''' <summary>
    ''' Replaces the workbook list with the active workbook's full path; the workbook radio choice
    ''' is not changed.
    ''' </summary>
    Private Sub ToolStripMenuItem6_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripMenuItem6.Click
        On Error Resume Next
        lboxWb.Items.Clear()
        lboxWb.Items.Add(GLB.xlApp.ActiveWorkbook.FullName)
        RaiseEvent WbChanged(Nothing, New EventArgs)
    End Sub
    Private Sub ToolStripMenuItem5_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripMenuItem5.Click
        On Error Resume Next
        lboxWb.Items.Clear()
        For Each awb As Excel.Workbook In GLB.xlApp.Workbooks
            lboxWb.Items.Add(awb.FullName)
        Next
        RaiseEvent WbChanged(Nothing, New EventArgs)
    End Sub

    Private Sub 删除选中ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles 删除选中ToolStripMenuItem.Click
        ControlHelper.ListBoxHelper.RemoveSelect(lboxWb)

        RaiseEvent WbChanged(Nothing, New EventArgs)
    End Sub
    Private Sub 删除全部ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles 删除全部ToolStripMenuItem.Click
        ControlHelper.ListBoxHelper.RemoveAll(lboxWb)

        RaiseEvent WbChanged(Nothing, New EventArgs)
    End Sub

    ''' <summary>
    ''' Full-width commas are turned into ASCII commas, so "Sheet1，Sheet2,Sheet3" adds three names.
    ''' Parts are not trimmed, and an empty part such as the one in "a,,b" is added as an empty
    ''' name. A cancelled prompt returns "" and changes nothing.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripMenuItem1.Click
        Dim aInput As String = InputBox("请使用“,”分隔", "添加自定义表名", "")

        If aInput <> "" Then
            aInput = aInput.Replace("，", ",")
            Dim aNames() As String = aInput.Split(","c)
            For Each aV As String In aNames
                lboxWs.Items.Add(aV)
            Next

            RaiseEvent WsChanged(Nothing, New EventArgs)
        End If
    End Sub
    ''' <summary>
    ''' Replaces the sheet list with just the active sheet's name.
    ''' </summary>
    Private Sub ToolStripMenuItem4_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripMenuItem4.Click
        If GLB.xlApp.ActiveSheet Is Nothing Then Exit Sub
        lboxWs.Items.Clear()
        lboxWs.Items.Add(GLB.xlApp.ActiveSheet.Name)
        RaiseEvent WsChanged(Nothing, New EventArgs)
    End Sub
    ''' <summary>
    ''' Lists only the Worksheets collection of the active workbook, so chart sheets are not added.
    ''' </summary>
    Private Sub 获取全部表名ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles 获取全部表名ToolStripMenuItem.Click
        If GLB.xlApp.ActiveWorkbook Is Nothing Then Exit Sub
        lboxWs.Items.Clear()
        For Each aws As Excel.Worksheet In GLB.xlApp.ActiveWorkbook.Worksheets
            lboxWs.Items.Add(aws.Name)
        Next
        RaiseEvent WsChanged(Nothing, New EventArgs)
    End Sub
    Private Sub ToolStripMenuItem2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripMenuItem2.Click
        ControlHelper.ListBoxHelper.RemoveSelect(lboxWs)
        RaiseEvent WsChanged(Nothing, New EventArgs)
    End Sub
    Private Sub ToolStripMenuItem3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripMenuItem3.Click
        ControlHelper.ListBoxHelper.RemoveAll(lboxWs)
        RaiseEvent WsChanged(Nothing, New EventArgs)
    End Sub
    ''' <summary>
    ''' RemoveOther acts on lboxWs. As with the other sheet-list edits, WsChanged is raised after
    ''' the list changes.
    ''' </summary>
    Private Sub 删除其他ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles 删除其他ToolStripMenuItem.Click
        ControlHelper.ListBoxHelper.RemoveOther(lboxWs)
        RaiseEvent WsChanged(Nothing, New EventArgs)
    End Sub


End Class
