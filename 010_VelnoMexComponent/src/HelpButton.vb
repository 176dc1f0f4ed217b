' Provides a help button with a drop-down menu for a form. Button text and menu-item visibility
' are kept in fields, and the Load handler copies them onto the menu items, so visibility changes
' take effect only when Load runs. Load also adds one menu item for each string in HelpMenuItem
' and routes its click to the ItemClick event. The fixed items act on the parent form: they open
' its help link, save its control settings, toggle the report flag or close windows.
Imports System.ComponentModel

Public Class HelpButton

#Region "    变量"

    ''' <summary>
    ''' Default caption. The ButtonText setter pushes it to btnHelp at once, and Load applies it
    ''' again.
    ''' </summary>
    Private btnText As String = "帮助"

    Private helpItem As Boolean = True
    Private scoreItem As Boolean = True
    Private userFormulaItem As Boolean = True
    Private useWorkSheetsItem As Boolean = True
    ''' <summary>
    ''' Hidden by default. Even when set to True, Load shows the item only if
    ''' UserFormSettingMag.IsAutoSaveUserFormSetting is also True.
    ''' </summary>
    Private saveUserInfoItem As Boolean = False
    Private closeFormItem As Boolean = True
#End Region '    变量

#Region "    属性"

    ''' <summary>
    ''' Unlike the Item*Visible properties, the setter updates the inner button immediately rather
    ''' than waiting for Load.
    ''' </summary>
    Public Property ButtonText() As String
        Get
            Return Me.btnText
        End Get
        Set(ByVal value As String)
            Me.btnText = value
            Me.btnHelp.Text = Me.btnText
        End Set
    End Property
    ''' <summary>
    ''' Kept only on btnHelp, with no local field, so reads and writes go straight to the inner
    ''' button.
    ''' </summary>
    Public Property ItemHeightFactor() As Double
        Get
            Return Me.btnHelp.ItemHeightFactor
        End Get
        Set(ByVal value As Double)
            Me.btnHelp.ItemHeightFactor = value
        End Set
    End Property
    Public Property ShowMenu() As Boolean
        Get
            Return Me.btnHelp.ShowMenu
        End Get
        Set(ByVal value As Boolean)
            Me.btnHelp.ShowMenu = value
        End Set
    End Property
    Public Property ItemHelpVisible() As Boolean
        Get
            Return Me.helpItem
        End Get
        Set(ByVal value As Boolean)
            Me.helpItem = value
        End Set
    End Property
    Public Property ItemScoreVisible() As Boolean
        Get
            Return Me.scoreItem
        End Get
        Set(ByVal value As Boolean)
            Me.scoreItem = value
        End Set
    End Property
    Public Property ItemUseFormulaVisible() As Boolean
        Get
            Return Me.userFormulaItem
        End Get
        Set(ByVal value As Boolean)
            Me.userFormulaItem = value
        End Set
    End Property
    Public Property ItemApplyWorkSheetsVisible() As Boolean
        Get
            Return Me.useWorkSheetsItem
        End Get
        Set(ByVal value As Boolean)
            Me.useWorkSheetsItem = value
        End Set
    End Property
    Public Property ItemSaveUserInfoVisible() As Boolean
        Get
            Return Me.saveUserInfoItem
        End Get
        Set(ByVal value As Boolean)
            Me.saveUserInfoItem = value
        End Set
    End Property
    Public Property ItemCloseAllFormVisible() As Boolean
        Get
            Return Me.closeFormItem
        End Get
        Set(ByVal value As Boolean)
            Me.closeFormItem = value
        End Set
    End Property
    ''' <summary>
    ''' These attributes let the string list be edited in the property grid with the string
    ''' collection editor and be serialized into designer code. Each entry becomes a menu item at
    ''' Load.
    ''' </summary>
    <System.ComponentModel.Editor("System.Windows.Forms.Design.ListControlStringCollectionEditor, System.Design, Version=2.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a",
GetType(System.Drawing.Design.UITypeEditor))>
    <System.ComponentModel.Localizable(True)>
    <System.ComponentModel.DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.Description("设置下拉菜单项")>
    <System.ComponentModel.Category("UserControl")>
    Public Property HelpMenuItem As New List(Of String)

#End Region '    属性

    ''' <summary>
    ''' Raised only for items built from HelpMenuItem. The sender is the clicked ToolStripMenuItem,
    ''' so a handler can tell items apart by its Text.
    ''' </summary>
    Public Event ItemClick(sender As Object, e As EventArgs)

    Sub New()

        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' Lets the control use a transparent back color, paint double-buffered and repaint
        ' whenever it is resized.
        Me.SetStyle(System.Windows.Forms.ControlStyles.SupportsTransparentBackColor, True)
        Me.SetStyle(System.Windows.Forms.ControlStyles.OptimizedDoubleBuffer, True)
        Me.SetStyle(System.Windows.Forms.ControlStyles.ResizeRedraw, True)
        Me.SetStyle(System.Windows.Forms.ControlStyles.UserPaint, True)

    End Sub

    Private Sub HelpButton_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.btnHelp.Text = Me.btnText
        Me.HelpTsMenuItem.Visible = Me.helpItem
        Me.ScoreTsMenuItem.Visible = Me.scoreItem
        Me.UseFormulaTsMenuItem.Visible = Me.userFormulaItem
        Me.ApplyWsTsMenuItem.Visible = Me.useWorkSheetsItem
        ' For example, with saveUserInfoItem True but auto-save off, the item is still hidden.
        Me.SaveSettingTsMenuItem.Visible = If(UserFormSettingMag.IsAutoSaveUserFormSetting, Me.saveUserInfoItem, False)
        Me.CloseAllFormTsMenuItem.Visible = Me.closeFormItem
        ' The check mark starts from the stored report setting, and IsReportTsMenuItem_Click keeps
        ' the two in sync.
        Me.IsReportTsMenuItem.Checked = ReportManage.IsShowReport

        ' New items are appended after the items defined in the designer.
        For Each s In Me.HelpMenuItem
            Dim t As New ToolStripMenuItem
            t.Text = s
            Me.helpMenu.Items.Add(t)
            AddHandler t.Click, AddressOf Me.HelpMenuClick
        Next
    End Sub

    Private Sub HelpMenuClick(sender As Object, e As EventArgs)
        RaiseEvent ItemClick(sender, e)
    End Sub

    Private Sub HelpTsMenuItem_Click(sender As Object, e As EventArgs) Handles HelpTsMenuItem.Click
        ' Does nothing unless the parent form's HelpButton property is True. The form's Name
        ' selects the help link.
        If Me.ParentForm.HelpButton Then Tip.GoToHelpLink(Me.ParentForm.Name)
    End Sub

    Private Sub SaveSettingTsMenuItem_Click(sender As Object, e As EventArgs) Handles SaveSettingTsMenuItem.Click

        UserFormSettingMag.SaveCtrlInfo(Me.ParentForm)
    End Sub

    Private Sub UseFormulaTsMenuItem_Click(sender As Object, e As EventArgs) Handles UseFormulaTsMenuItem.Click
    End Sub

    Private Sub ApplyWsTsMenuItem_Click(sender As Object, e As EventArgs) Handles ApplyWsTsMenuItem.Click
    End Sub

    Private Sub ScoreTsMenuItem_Click(sender As Object, e As EventArgs) Handles ScoreTsMenuItem.Click
    End Sub

    Private Sub CloseAllFormTsMenuItem_Click(sender As Object, e As EventArgs) Handles CloseAllFormTsMenuItem.Click
        Me.CloseAllWindows()
    End Sub

    Public Sub CloseAllWindows()
        If Not Me.DesignMode Then
            '按照打开顺序倒序关闭
            For i As Integer = Application.OpenForms.Count - 1 To 0 Step -1
                Dim f = Application.OpenForms.Item(i)
                ' Only forms whose direct base type is MyForm are closed. Any form with the same
                ' Name as the parent, including other instances, is kept open.
                If f.Name <> Me.ParentForm.Name AndAlso f.GetType.BaseType Is GetType(MyForm) Then
                    f.Close()
                End If
            Next
            ' The parent form closes last, after all other matching forms.
            Me.ParentForm.Close()
        End If
    End Sub

    Private Sub BtnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        ' Re-raises the inner button's click as this control's own Click event, so the host form
        ' can handle it.
        Me.OnClick(e)
    End Sub

    Private Sub BtnHelp_MenuOpening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles helpMenu.Opening
    End Sub

    Private Sub IsReportTsMenuItem_Click(sender As Object, e As EventArgs) Handles IsReportTsMenuItem.Click
        ' The new checked state is flipped here and then written through
        ' ReportManage.WriteIsReport, so the next Load reads it back.
        Me.IsReportTsMenuItem.Checked = Not Me.IsReportTsMenuItem.Checked
        ReportManage.WriteIsReport(Me.IsReportTsMenuItem.Checked)
    End Sub
End Class
