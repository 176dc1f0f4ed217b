' A drop-down settings button: clicking the inner helpSpan1 raises this control's own Click, while
' helpMenu offers fixed items plus one item per string in HelpMenuItem. The Item…Visible flags and
' HelpMenuItem are read once in Load, so they must be set before the control loads. Outside design
' mode, Load also reads the auto-save and report state from UserFormSettingMag and ReportManage.
' Clicks on caller-supplied items surface through ItemClick, with the clicked menu item as sender.
Imports System.ComponentModel

Public Class HelpButtonB

    Private _ButtonText As String = "设置"

    Public Property ButtonText As String
        Set(value As String)
            _ButtonText = value
            ' The setter also updates the span, so a change made after Load shows at once; Load
            ' copies the field again.
            helpSpan1.Text = _ButtonText
        End Set
        Get
            Return _ButtonText
        End Get
    End Property

    ''' <summary>
    ''' There is no backing field: the value is stored on helpSpan1 itself.
    ''' </summary>
    Public Property ItemHeightFactor As Double
        Set(value As Double)
            helpSpan1.ItemHeightFactor = value
        End Set
        Get
            Return helpSpan1.ItemHeightFactor
        End Get
    End Property

    Public Sub New()

        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
        Me.SetStyle(ControlStyles.ResizeRedraw, True)
        ' UserPaint with double buffering and ResizeRedraw gives a full, flicker-free repaint on
        ' every resize.
        Me.SetStyle(ControlStyles.UserPaint, True)
        ' This is wired by hand rather than with Handles; it routes span clicks to
        ' helpSpan1_Click.
        AddHandler helpSpan1.Click, AddressOf helpSpan1_Click
    End Sub

    ''' <summary>
    ''' 帮助子菜单
    ''' </summary>
    Public Property ItemHelpVisible As Boolean = True

    ''' <summary>
    ''' 评分子菜单
    ''' </summary>
    Public Property ItemScoreVisible As Boolean = False

    ''' <summary>
    ''' 使用公式子菜单
    ''' </summary>
    Public Property ItemUseFormulaVisible As Boolean = False

    ''' <summary>
    ''' 应用到所有工作表子菜单
    ''' </summary>
    Public Property ItemApplyWorkSheetsVisible As Boolean = False

    ''' <summary>
    ''' 保存用户设置子菜单
    ''' </summary>
    Public Property ItemSaveUserInfoVisible As Boolean = False

    ''' <summary>
    ''' 关闭全部窗体
    ''' </summary>
    Public Property ItemCloseAllFormVisible As Boolean = False

    ''' <summary>
    ''' 加载控件
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub HelpButtonB_Load(sender As Object, e As EventArgs) Handles Me.Load
        '可见性
        helpSpan1.Text = _ButtonText
        HelpTsMenuItem.Visible = ItemHelpVisible
        ScoreTsMenuItem.Visible = ItemScoreVisible
        UseFormulaTsMenuItem.Visible = ItemUseFormulaVisible
        ApplyWsTsMenuItem.Visible = ItemApplyWorkSheetsVisible
        ' In the designer, the items below keep their design-time visibility, the runtime managers
        ' are not queried, and no custom items are added.
        If (Me.DesignMode) Then
            Return
        End If
        ' The save item appears only when auto-save is enabled and ItemSaveUserInfoVisible is
        ' true; if either is false it stays hidden.
        SaveSettingTsMenuItem.Visible = If(UserFormSettingMag.IsAutoSaveUserFormSetting, ItemSaveUserInfoVisible, False)
        CloseAllFormTsMenuItem.Visible = ItemCloseAllFormVisible
        IsReportTsMenuItem.Checked = CBool(ReportManage.IsShowReport)

        '自定义菜单
        For Each str As String In HelpMenuItem
            Dim menuItem As New ToolStripMenuItem()
            menuItem.Text = str
            helpMenu.Items.Add(menuItem)
            AddHandler menuItem.Click, AddressOf MenuItemClick
        Next
    End Sub

    ''' <summary>
    ''' 自定义菜单项事件
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub MenuItemClick(ByVal sender As Object, ByVal e As EventArgs)
        ' The sender is the clicked ToolStripMenuItem, so handlers can tell items apart by its
        ' Text.
        RaiseEvent ItemClick(sender, e)
    End Sub

    ''' <summary>
    ''' These attributes let the designer edit the list as a string collection and serialize it into
    ''' the form's code.
    ''' </summary>
    <Category("UserControl")>
    <Browsable(True)>
    <Description("设置下拉菜单项")>
    <Localizable(True)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
    <Editor("System.Windows.Forms.Design.ListControlStringCollectionEditor, System.Design, Version=2.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a", GetType(System.Drawing.Design.UITypeEditor))>
    Public Property HelpMenuItem As List(Of String) = New List(Of String)

    Public Event ItemClick(sender As Object, e As EventArgs)

    ''' <summary>
    ''' 帮助
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub HelpTsMenuItem_Click(sender As Object, e As EventArgs) Handles HelpTsMenuItem.Click
        ' The help link opens only when the parent form shows its help button, and it is keyed by
        ' the form's Name.
        If (Me.ParentForm.HelpButton) Then
            Tip.GoToHelpLink(Me.ParentForm.Name)
        End If
    End Sub

    ''' <summary>
    ''' 保存用户设置
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub SaveSettingTsMenuItem_Click(sender As Object, e As EventArgs) Handles SaveSettingTsMenuItem.Click
        UserFormSettingMag.SaveCtrlInfo(Me.ParentForm)
    End Sub

    ''' <summary>
    ''' 使用公式
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub UseFormulaTsMenuItem_Click(sender As Object, e As EventArgs) Handles UseFormulaTsMenuItem.Click

    End Sub

    ''' <summary>
    ''' 应用到所有工作表
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub ApplyWsTsMenuItem_Click(sender As Object, e As EventArgs) Handles ApplyWsTsMenuItem.Click

    End Sub

    ''' <summary>
    ''' 打分
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub ScoreTsMenuItem_Click(sender As Object, e As EventArgs) Handles ScoreTsMenuItem.Click

    End Sub

    ''' <summary>
    ''' 关闭全部窗体
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub CloseAllFormTsMenuItem_Click(sender As Object, e As EventArgs) Handles CloseAllFormTsMenuItem.Click
        CloseAllWindows()
    End Sub

    Public Sub CloseAllWindows()
        If (Not Me.DesignMode) Then
            ' The loop runs backwards because closing a form removes it from OpenForms. With three
            ' forms, closing index 2 first leaves indexes 1 and 0 valid.
            For index As Integer = Application.OpenForms.Count - 1 To 0 Step -1
                Dim f As Form = Application.OpenForms.Item(index)
                ' Only forms whose direct base type is MyForm are closed; subclasses further down
                ' the chain are left open.
                If (Not f.Equals(Me.ParentForm) AndAlso f.GetType().BaseType Is GetType(MyForm)) Then
                    f.Close()
                End If
            Next
            ' The parent form is closed last, after the others.
            Me.ParentForm.Close()
        End If
    End Sub

    ''' <summary>
    ''' 设置
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub helpSpan1_Click(sender As Object, e As EventArgs)
        ' The span's click is re-raised as this control's Click, so subscribers to the button
        ' receive it.
        OnClick(e)
    End Sub

    Private Sub helpMenu_Opening(sender As Object, e As CancelEventArgs) Handles helpMenu.Opening
    End Sub

    ''' <summary>
    ''' 上报
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub IsReportTsMenuItem_Click(sender As Object, e As EventArgs) Handles IsReportTsMenuItem.Click
        ' The checked state is toggled here, then the new value is persisted.
        IsReportTsMenuItem.Checked = Not IsReportTsMenuItem.Checked
        ReportManage.WriteIsReport(IsReportTsMenuItem.Checked)
    End Sub
End Class
