''' <summary>
''' Runs a step-by-step wizard: callers register panels and titles, and one 1-based position decides
''' which panel is shown inside P_Main and how the Prev, Next and Cancel buttons look. StepInto,
''' StepPrev and StepNext change the position, clamp it to the panel count and call MoveToPanel to
''' redraw. Button clicks raise events. Next raises a general event plus one numbered for the
''' current page, but never moves the position itself; that happens only when StepNext or StepInto
''' is called. Panels must be added before StepInto for the position to land on a real page.
''' </summary>
Public Class AuditWizard
    ''' <summary>
    ''' Pages in display order; list index i holds step i+1.
    ''' </summary>
    Private mPanels As New List(Of System.Windows.Forms.Panel)
    Private mTitles As New List(Of String)
    ''' <summary>
    ''' 1-based current step. It is 0 only when no panels exist, because the upper clamp runs after
    ''' the lower one.
    ''' </summary>
    Private mPosition As Integer = 1
    Public Sub New()
        MyBase.New()
        Me.InitializeComponent()
        ' This runs before any AddPanel, so the count is 0: the position is kept at 1 by the lower
        ' clamp, then cut to 0 by the upper. No panel matches, and MoveToPanel takes the last-page
        ' branch (0 = Count), setting the confirm and abandon labels. StepInto must be called
        ' again after adding panels.
        Me.StepInto(1)
    End Sub
    '设置下一个按钮可用性
    Public Sub EnableNext(Optional ByVal b As Boolean = False)
        Me.btnNext.Enabled = b
    End Sub
    '设置上一个按钮可用性
    Public Sub EnablePrev(Optional ByVal b As Boolean = False)
        Me.btnPrev.Enabled = b
    End Sub
    '增加页面
    Public Sub AddPanel(ByVal p1 As System.Windows.Forms.Panel, Optional ByVal p2 As System.Windows.Forms.Panel = Nothing, Optional ByVal p3 As System.Windows.Forms.Panel = Nothing, Optional ByVal p4 As System.Windows.Forms.Panel = Nothing, Optional ByVal p5 As System.Windows.Forms.Panel = Nothing, Optional ByVal p6 As System.Windows.Forms.Panel = Nothing, Optional ByVal p7 As System.Windows.Forms.Panel = Nothing, Optional ByVal p8 As System.Windows.Forms.Panel = Nothing)
        ' Nothing arguments are skipped, so later panels move up: AddPanel(a, Nothing, c) makes c
        ' step 2. Repeated calls append to the list.
        If p1 IsNot Nothing Then Me.mPanels.Add(p1)
        If p2 IsNot Nothing Then Me.mPanels.Add(p2)
        If p3 IsNot Nothing Then Me.mPanels.Add(p3)
        If p4 IsNot Nothing Then Me.mPanels.Add(p4)
        If p5 IsNot Nothing Then Me.mPanels.Add(p5)
        If p6 IsNot Nothing Then Me.mPanels.Add(p6)
        If p7 IsNot Nothing Then Me.mPanels.Add(p7)
        If p8 IsNot Nothing Then Me.mPanels.Add(p8)
        ' Adds every panel in the list to P_Main, including those from earlier calls, not just
        ' this call's.
        For i As Integer = 0 To Me.mPanels.Count - 1
            Me.P_Main.Controls.Add(Me.mPanels(i))
        Next
    End Sub
    '增加页面标题
    Public Sub AddTitle(Optional ByVal p1 As String = Nothing, Optional ByVal p2 As String = Nothing, Optional ByVal p3 As String = Nothing, Optional ByVal p4 As String = Nothing, Optional ByVal p5 As String = Nothing, Optional ByVal p6 As String = Nothing, Optional ByVal p7 As String = Nothing, Optional ByVal p8 As String = Nothing)
        ' Titles pair with panels by list position only, so a skipped Nothing moves each later
        ' title to the previous step.
        If p1 IsNot Nothing Then Me.mTitles.Add(p1)
        If p2 IsNot Nothing Then Me.mTitles.Add(p2)
        If p3 IsNot Nothing Then Me.mTitles.Add(p3)
        If p4 IsNot Nothing Then Me.mTitles.Add(p4)
        If p5 IsNot Nothing Then Me.mTitles.Add(p5)
        If p6 IsNot Nothing Then Me.mTitles.Add(p6)
        If p7 IsNot Nothing Then Me.mTitles.Add(p7)
        If p8 IsNot Nothing Then Me.mTitles.Add(p8)
    End Sub
    '前进到指定步骤页面
    Public Sub StepInto(Optional ByVal idx As Integer = 1)
        Me.mPosition = idx
        If Me.mPosition <= 0 Then Me.mPosition = 1
        ' The lower bound is checked before the upper, so StepInto(0) gives 1, and StepInto(9)
        ' with 3 panels gives 3.
        If Me.mPosition > Me.mPanels.Count Then Me.mPosition = Me.mPanels.Count
        Me.MoveToPanel()
    End Sub
    '前进到上一步
    Public Sub StepPrev(Optional ByVal stp As Integer = -1)
        ' A positive stp moves forward instead. From step 2 with stp -5, the sum -3 clamps to 1.
        Me.mPosition = Me.mPosition + stp
        If Me.mPosition <= 0 Then Me.mPosition = 1
        If Me.mPosition > Me.mPanels.Count Then Me.mPosition = Me.mPanels.Count
        Me.MoveToPanel()
    End Sub
    Public Sub StepNext(Optional ByVal stp As Integer = 1)
        Me.mPosition = Me.mPosition + stp
        If Me.mPosition <= 0 Then Me.mPosition = 1
        If Me.mPosition > Me.mPanels.Count Then Me.mPosition = Me.mPanels.Count
        Me.MoveToPanel()
        ' Called with the default False, this disables Next right after MoveToPanel enabled it.
        ' The new page must call EnableNext(True) before the user can go on.
        Me.EnableNext()
    End Sub
    Private Sub MoveToPanel()
        ' Any failing statement is skipped and execution carries on, so one bad panel or label
        ' does not stop the button update below.
        On Error Resume Next
        Dim i As Integer = 0
        Dim p As System.Windows.Forms.Panel
        For i = 0 To Me.mPanels.Count - 1
            p = Me.mPanels.Item(i)
            If i + 1 = Me.mPosition Then
                p.Visible = True
                p.BringToFront()
                p.Location = New System.Drawing.Point(5, 65)
                ' When there are fewer titles than panels, later steps fall back to a label built
                ' from 步骤 and the step number.
                If Me.mPosition >= 1 And Me.mPosition <= Me.mTitles.Count Then
                    Me.lblTitle.Text = Me.mTitles.Item(Me.mPosition - 1)
                    Me.lblCur.Text = ":" & Me.mPanels.Count.ToString() & ""
                Else
                    Me.lblTitle.Text = "步骤" & Me.mPosition.ToString() & ""
                    Me.lblCur.Text = ":" & Me.mPanels.Count.ToString() & ""
                End If
            Else
                p.Visible = False
            End If
        Next
        ' With a single panel, the position is both 1 and Count. This branch wins, so Next keeps
        ' its next-step label.
        If Me.mPosition = 1 Then
            Me.btnPrev.Enabled = False
            Me.btnNext.Enabled = True
            Me.btnNext.Text = "下一步(&N)"
            Me.btnCancel.Text = "取消(&C)"
        ElseIf Me.mPosition = Me.mPanels.Count Then
            Me.btnPrev.Enabled = True
            Me.btnNext.Enabled = True
            Me.btnNext.Text = "确认(&O)"
            Me.btnCancel.Text = "放弃(&A)"
        Else
            Me.btnPrev.Enabled = True
            Me.btnNext.Enabled = True
            Me.btnNext.Text = "下一步(&N)"
            Me.btnCancel.Text = "取消(&C)"
        End If
    End Sub
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        RaiseEvent PageCancel(sender, New System.EventArgs())
    End Sub

    Private Sub btnNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNext.Click
        RaiseEvent PageNext(sender, New System.EventArgs())
        ' Dispatch uses the position as it is now. Positions above 8 raise only PageNext.
        Select Case Me.mPosition
            Case 1
                RaiseEvent Page1_Next(sender, New System.EventArgs())
            Case 2
                RaiseEvent Page2_Next(sender, New System.EventArgs())
            Case 3
                RaiseEvent Page3_Next(sender, New System.EventArgs())
            Case 4
                RaiseEvent Page4_Next(sender, New System.EventArgs())
            Case 5
                RaiseEvent Page5_Next(sender, New System.EventArgs())
            Case 6
                RaiseEvent Page6_Next(sender, New System.EventArgs())
            Case 7
                RaiseEvent Page7_Next(sender, New System.EventArgs())
            Case 8
                RaiseEvent Page8_Next(sender, New System.EventArgs())
        End Select
    End Sub

    Private Sub btnPrev_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrev.Click
        RaiseEvent PagePrev(sender, New System.EventArgs())
        ' PagePrev handlers run before the position drops, so they still see the page being left.
        ' Next is then forced on, overriding the disabled state StepNext leaves.
        Me.StepPrev()
        Me.EnableNext(True)
    End Sub
#Region "增加事件"
    ''' <summary>
    ''' Each event gets its own delegate type, though all share the same sender and EventArgs
    ''' signature.
    ''' </summary>
    Public Delegate Sub PageNextEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub PagePrevEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub PageCanceledEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub Page1_NextEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub Page2_NextEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub Page3_NextEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub Page4_NextEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub Page5_NextEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub Page6_NextEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub Page7_NextEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub Page8_NextEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event PageNext As PageNextEventHandler
    Public Event PagePrev As PagePrevEventHandler
    Public Event PageCancel As PageCanceledEventHandler
    Public Event Page1_Next As Page1_NextEventHandler
    Public Event Page2_Next As Page2_NextEventHandler
    Public Event Page3_Next As Page3_NextEventHandler
    Public Event Page4_Next As Page4_NextEventHandler
    Public Event Page5_Next As Page5_NextEventHandler
    Public Event Page6_Next As Page6_NextEventHandler
    Public Event Page7_Next As Page7_NextEventHandler
    Public Event Page8_Next As Page8_NextEventHandler
#End Region
End Class
