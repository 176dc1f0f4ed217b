''' <summary>
''' Runs a step-by-step wizard whose pages are moved in from another TabControl by InitPages and
''' shown one at a time in tabPages. STP_CUR holds the current step; StepInto, StepNext and StepPrev
''' change it, clamp it to the page count and call StepUpdate to select the page and refresh the
''' labels and buttons. The Next button only raises events, so the host must call StepNext to
''' advance and then EnableNext(True), because StepNext leaves Next disabled.
''' </summary>
Public Class MyWizard
    ''' <summary>
    ''' 1-based step number; StepUpdate selects tab index STP_CUR - 1.
    ''' </summary>
    Private STP_CUR As Integer = 1
    Public Delegate Sub PageCanceledEventHandler(sender As System.Object, e As System.EventArgs)
    Public Event PageNext(sender As System.Object, e As System.EventArgs)
    Public Event PagePrev(sender As System.Object, e As System.EventArgs)
    Public Event PageCancel As PageCanceledEventHandler
    Public Event Page1_Next(sender As System.Object, e As System.EventArgs)
    Public Event Page2_Next(sender As System.Object, e As System.EventArgs)
    Public Event Page3_Next(sender As System.Object, e As System.EventArgs)
    Public Event Page4_Next(sender As System.Object, e As System.EventArgs)
    Public Event Page5_Next(sender As System.Object, e As System.EventArgs)
    Public Event Page6_Next(sender As System.Object, e As System.EventArgs)
    Public Event Page7_Next(sender As System.Object, e As System.EventArgs)
    Public Event Page8_Next(sender As System.Object, e As System.EventArgs)
    Public Sub New()

        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。

    End Sub
    Private Sub MyWizard_Load(sender As Object, e As System.EventArgs) Handles Me.Load

    End Sub

    Public Sub EnableNext(Optional b As Boolean = False)
        btnNext.Enabled = b
    End Sub

    Public Sub EnablePrev(Optional b As Boolean = False)
        btnPrev.Enabled = b
    End Sub
    ''' <summary>
    ''' Moves every page of t into this control, then empties and hides t, so t no longer holds the
    ''' pages.
    ''' </summary>
    Public Sub InitPages(t As TabControl)

        Me.tabPages.TabPages.Clear()

        For Each p As TabPage In t.TabPages
            Me.tabPages.TabPages.Add(p)
        Next
        t.TabPages.Clear()
        t.Visible = False
        Me.tabPages.Visible = True
        ' Same size and offset as P_Main_Resize; keep both in step.
        Me.tabPages.Width = Me.P_Main.Width + 8
        Me.tabPages.Height = Me.P_Main.Height
        Me.tabPages.Location = New Point(-2, Me.Panel1.Height - 30)


    End Sub


    Private Sub P_Main_Resize(sender As Object, e As System.EventArgs) Handles P_Main.Resize
        Me.tabPages.Width = Me.P_Main.Width + 8
        Me.tabPages.Height = Me.P_Main.Height
        Me.tabPages.Location = New Point(-2, Me.Panel1.Height - 30)
    End Sub

    ''' <summary>
    ''' With 5 pages, StepInto(9) lands on 5 and StepInto(0) on 1; with no pages the second clamp
    ''' leaves 0.
    ''' </summary>
    Public Sub StepInto(Optional idx As Integer = 1)
        STP_CUR = idx
        If STP_CUR <= 0 Then STP_CUR = 1
        If STP_CUR > Me.tabPages.TabPages.Count Then STP_CUR = Me.tabPages.TabPages.Count
        StepUpdate()
    End Sub

    Public Sub StepPrev(Optional stp As Integer = -1)
        ' stp is added, so the default -1 steps back and a positive value moves forward; from step
        ' 1, 1 + -1 = 0 is clamped to 1.
        STP_CUR = STP_CUR + stp
        If STP_CUR <= 0 Then STP_CUR = 1
        If STP_CUR > Me.tabPages.TabPages.Count Then STP_CUR = Me.tabPages.TabPages.Count
        StepUpdate()
    End Sub

    Public Sub StepNext(Optional stp As Integer = 1)
        STP_CUR = STP_CUR + stp
        If STP_CUR <= 0 Then STP_CUR = 1
        If STP_CUR > Me.tabPages.TabPages.Count Then STP_CUR = Me.tabPages.TabPages.Count
        StepUpdate()
        ' StepUpdate has just enabled Next; this turns it off until the host re-enables it.
        EnableNext()

    End Sub

    Private Sub StepUpdate()
        On Error Resume Next
        Dim cur As Integer = 0
        ' With zero pages STP_CUR is 0, so the index is -1 and the else branch below shows only
        ' the step number.
        Me.tabPages.SelectedIndex = STP_CUR - 1
        '更新标题
        If STP_CUR >= 1 And STP_CUR <= Me.tabPages.TabPages.Count Then
            Me.lblTitle.Text = "第" + STP_CUR.ToString + "步：" + Me.tabPages.TabPages(STP_CUR - 1).Text
            Me.lblCur.Text = "共" + Me.tabPages.TabPages.Count.ToString + "步"
        Else
            Me.lblTitle.Text = "第" + STP_CUR.ToString + "步"
            Me.lblCur.Text = "共" + Me.tabPages.TabPages.Count.ToString + "步"
        End If
        '更新导航按钮
        If STP_CUR = 1 AndAlso STP_CUR <> Me.tabPages.TabPages.Count Then
            Me.btnPrev.Enabled = False
            Me.btnNext.Enabled = True
            Me.btnNext.Text = "下一步"
            Me.btnCancel.Text = "取消"
        ElseIf STP_CUR = Me.tabPages.TabPages.Count Then
            Me.btnPrev.Enabled = STP_CUR <> 1
            Me.btnNext.Enabled = True
            ' Only the captions change on the last step; the buttons still raise the same events.
            Me.btnNext.Text = "完成"
            Me.btnCancel.Text = "关闭"


        Else
            Me.btnPrev.Enabled = True
            Me.btnNext.Enabled = True
            Me.btnNext.Text = "下一步"
            Me.btnCancel.Text = "取消"


        End If


    End Sub
    Private Sub btnCancel_Click(sender As Object, e As System.EventArgs) Handles btnCancel.Click
        RaiseEvent PageCancel(sender, New System.EventArgs)
    End Sub
    Private Sub btnNext_Click(sender As Object, e As System.EventArgs) Handles btnNext.Click
        RaiseEvent PageNext(sender, New System.EventArgs)
        ' Only steps 1 to 8 have their own event; later steps raise just PageNext.
        Select Case STP_CUR
            Case 1
                RaiseEvent Page1_Next(sender, New System.EventArgs)
            Case 2
                RaiseEvent Page2_Next(sender, New System.EventArgs)
            Case 3
                RaiseEvent Page3_Next(sender, New System.EventArgs)
            Case 4
                RaiseEvent Page4_Next(sender, New System.EventArgs)
            Case 5
                RaiseEvent Page5_Next(sender, New System.EventArgs)
            Case 6
                RaiseEvent Page6_Next(sender, New System.EventArgs)
            Case 7
                RaiseEvent Page7_Next(sender, New System.EventArgs)
            Case 8
                RaiseEvent Page8_Next(sender, New System.EventArgs)
        End Select


    End Sub

    Private Sub btnPrev_Click(sender As Object, e As System.EventArgs) Handles btnPrev.Click
        RaiseEvent PagePrev(sender, New System.EventArgs)
        ' Prev steps back by itself and re-enables Next, unlike the Next button.
        StepPrev(-1)
        EnableNext(True)
    End Sub
End Class
