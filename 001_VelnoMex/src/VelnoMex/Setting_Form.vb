' Settings dialog for the add-in. On load it copies the current state into the controls: the
' workbook backup switch, the fast-paste hotkey and paste-values option, the registration status,
' the version text and three number-format strings. The left-side Button_Stat buttons all go
' through ShowTab, which switches TabControl1 and highlights the matching button, and the public
' Show methods let callers open a chosen panel. The hotkey is held in m_fastPaste and is only
' registered and saved when the general save button is clicked. Format strings can be typed or
' picked from a worksheet cell, and are saved as a three-item list.
Imports Microsoft.Office.Interop
Namespace VelnoMex
Public Class Setting_Form
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' 面板实例化
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Setting_Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Any failing step below is skipped and loading carries on, so one broken component does
        ' not stop the dialog from opening.
        On Error Resume Next
        '居中
        Me.TabControl1.Location = New Point(Me.TabControl1.Location.X - 7, Me.TabControl1.Location.Y - 34)

        ' Mirrors the in-memory flag into the checkbox; btn_saveRegluar_Click writes the checkbox
        ' back.
        If WorkbookBackup.BackupManager.Enabled = True Then
            ck_enableUndo.Checked = True
        Else
            ck_enableUndo.Checked = False
        End If

        '默认面板
        Button_Regular_Click(Nothing, EventArgs.Empty)


        ' m_fastPaste is passed to LoadHotkey before it is shown, so the textbox displays whatever
        ' m_fastPaste holds after that call.
        ColorPalette.ComponentInitializer.LoadHotkey(m_fastPaste)
        Me.TB_FastPasteKc.Text = ColorPalette.ComponentInitializer.HotkeyToText(m_fastPaste)


        Me.ck_pasteV.Checked = ColorPalette.ComponentInitializer.PasteValuesOnly

        RefreshRegPanel()
        Me.Label1.Text = Utility.getVersionInfo
        initFmt()
    End Sub

    Sub RefreshRegPanel()
        On Error Resume Next
        ' When registered, a fixed message is shown; otherwise the detail text comes from
        ' SoftRegHelper.
        If SoftRegAPIVI.VipRegHelper.g_isReg Then
            lbl_RegInfo.Text = "系统已被授权注册."
        Else
            lbl_RegInfo.Text = SoftRegAPIVI.SoftRegHelper.GetSoftRegDetailInfo
        End If

    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Process.Start("http://www.tools-site.example")
    End Sub

    ''' <summary>
    ''' The candidate hotkey: KeyDown overwrites it, and save compares it with CurrentHotkey.
    ''' </summary>
    Private m_fastPaste As ColorPalette.ComponentInitializer.HotkeyInfo

    ''' <summary>
    '''  快速粘贴设置
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TB_FastPasteKc_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TB_FastPasteKc.KeyPress
        ' Swallows typed characters, so the textbox only ever shows text set by KeyDown.
        e.Handled = True
    End Sub

    Private Sub TB_FastPasteKc_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TB_FastPasteKc.KeyDown
        ' The fields are copied before validation, so an invalid combination still replaces
        ' m_fastPaste even though the displayed text stays unchanged.
        m_fastPaste.Control = e.Control
        m_fastPaste.Shift = e.Shift
        m_fastPaste.Alt = e.Alt
        m_fastPaste.KeyValue = e.KeyValue

        If ColorPalette.ComponentInitializer.IsValidHotkey(m_fastPaste) = False Then Exit Sub
        Me.TB_FastPasteKc.Text = ColorPalette.ComponentInitializer.HotkeyToText(m_fastPaste)
    End Sub

    Private Sub btn_saveRegluar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_saveRegluar.Click

        ' Each branch sets the live flag and persists it, so the choice holds now and after a
        ' restart.
        If Me.ck_enableUndo.Checked = True Then
            WorkbookBackup.BackupManager.Enabled = True
            WorkbookBackup.BackupManager.WriteEnabledSetting(True)
        ElseIf Me.ck_enableUndo.Checked = False Then
            WorkbookBackup.BackupManager.Enabled = False
            WorkbookBackup.BackupManager.WriteEnabledSetting(False)
        End If

        ' Records whether anything changed, so the settings are saved and applied once, and only
        ' when needed.
        Dim b_isHotSet As Boolean = False
        If ColorPalette.ComponentInitializer.IsValidHotkey(m_fastPaste) Then
            ' If all four fields match the registered hotkey, nothing is re-registered.
            If ColorPalette.ComponentInitializer.CurrentHotkey.Control = m_fastPaste.Control And ColorPalette.ComponentInitializer.CurrentHotkey.Shift = m_fastPaste.Shift And ColorPalette.ComponentInitializer.CurrentHotkey.Alt = m_fastPaste.Alt And ColorPalette.ComponentInitializer.CurrentHotkey.KeyValue = m_fastPaste.KeyValue Then
            Else
                ColorPalette.ComponentInitializer.RegisterHotkey(m_fastPaste)
                b_isHotSet = True
            End If

            ' The paste-values change is only checked when the hotkey is valid, and the existing
            ' highlight color is passed through unchanged.
            If Me.ck_pasteV.Checked <> ColorPalette.ComponentInitializer.PasteValuesOnly Then
                ColorPalette.ComponentInitializer.SetHighlightOptions(Me.ck_pasteV.Checked, ColorPalette.ComponentInitializer.HighlightColor)
                b_isHotSet = True
            End If

            ' Settings are saved before ApplySettings runs.
            If b_isHotSet Then
                ColorPalette.ComponentInitializer.SaveSettings()
                ColorPalette.ComponentInitializer.ApplySettings()
                If Me.ck_pasteV.Checked Then
                End If
            End If
        End If
        ' The confirmation is shown whether or not anything changed.
        MsgBox("参数已保存.", 0 + 0 + 0, gc_InfoCaption)


    End Sub
    ''' <summary>
    ''' 当前tab索引
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ShowTab(ByVal idx As Integer)
        On Error Resume Next
        ' Array positions match tab order: 0 general, 1 number formats, 2 about, 3 registration.
        If idx >= 0 And idx <= 4 Then
            TabControl1.SelectedIndex = idx
            Dim buttons() As Button_Stat = {Button_Regular, Button_numFmt, Button_About, Button_ixnenoReg}
            ' Clears every button first, so exactly one ends up highlighted.
            For Each button As Button_Stat In buttons
                button.SetSelected(False)
            Next
            buttons(idx).SetSelected(True)

        End If
    End Sub

    Private Sub Button_Regular_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Regular.Click
        ShowTab(0)
    End Sub

    Private Sub Button_numFmt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_numFmt.Click
        ShowTab(1)
    End Sub

    Private Sub Button_About_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_About.Click
        ShowTab(2)
    End Sub

    Private Sub Button_ixnenoReg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_ixnenoReg.Click
        ShowTab(3)
    End Sub
    ''' <summary>
    ''' 定制显示常用面板
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ShowRegular()
        ' Reuses the click handler with no sender, so opening a panel from code behaves the same
        ' as a click.
        Button_Regular_Click(Nothing, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' 定制显示注册面板
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ShowMelnoRen()
        Button_ixnenoReg_Click(Nothing, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' 显示关于面板
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ShowAbout()
        Button_About_Click(Nothing, EventArgs.Empty)
    End Sub


    ''' <summary>
    ''' 跳转到官方网站
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>

    Private Sub LinkLabel2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        Process.Start("http://www.tools-site.example/post/product.html")
    End Sub

    ''' <summary>
    ''' 跳转到作者网站
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub LinkLabel3_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel3.LinkClicked
        Process.Start("http://www.tools-site.example")
    End Sub

    ''' <summary>
    ''' 跳转到QQ群
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub LinkLabel4_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel4.LinkClicked
        ' Opens the group join link in the default browser.
        Process.Start("http://shang.qq.com/wpa/qunwpa?idkey=GROUP_IDKEY_PLACEHOLDER")
    End Sub

    ''' <summary>
    ''' Format strings as loaded; initFmt expects exactly three of them.
    ''' </summary>
    Private m_fmt3 As List(Of String) = Nothing

    Private Sub initFmt()
        On Error Resume Next
        m_fmt3 = ExcelNumberFormats.NumberFormatter.LoadSettings
        ' Any other count leaves the textboxes with their designer text.
        If m_fmt3.Count <> 3 Then Exit Sub
        Me.TextBoxfmt1.Text = m_fmt3(0)
        Me.TextBoxfmt2.Text = m_fmt3(1)
        Me.TextBoxfmt3.Text = m_fmt3(2)

    End Sub

    Private Sub Buttonfmt1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Buttonfmt1.Click
        On Error Resume Next

        ' Minimizes the dialog so the user can select a cell in Excel; it is restored after the
        ' InputBox closes.
        Dim targetForm As Form = Me.FindForm()
        targetForm.WindowState = FormWindowState.Minimized

        ' Type:=8 makes the InputBox return a Range and suggests the active cell. On cancel Excel
        ' returns False instead; the failed assignment is skipped under On Error Resume Next,
        ' leaving rng Nothing.
        Dim rng As Excel.Range = AddInGlobals.AddInState._excelApp.InputBox(gc_inputBoxMessage, gc_inputBoxTitle, AddInGlobals.AddInState._excelApp.ActiveCell.Address, Type:=8)

        targetForm.WindowState = FormWindowState.Normal

        If rng Is Nothing Then Exit Sub
        ' Only the top-left cell is used, so selecting B2:D5 takes the value in B2.
        Me.TextBoxfmt1.Text = rng.Cells(1, 1).Value
    End Sub

    ''' <summary>
    ''' Same flow as Buttonfmt1_Click, filling the second format box.
    ''' </summary>
    Private Sub Buttonfmt2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Buttonfmt2.Click
        On Error Resume Next

        Dim targetForm As Form = Me.FindForm()
        targetForm.WindowState = FormWindowState.Minimized

        Dim rng As Excel.Range = AddInGlobals.AddInState._excelApp.InputBox(gc_inputBoxMessage, gc_inputBoxTitle, AddInGlobals.AddInState._excelApp.ActiveCell.Address, Type:=8)

        targetForm.WindowState = FormWindowState.Normal


        If rng Is Nothing Then Exit Sub
        Me.TextBoxfmt2.Text = rng.Cells(1, 1).Value
    End Sub

    ''' <summary>
    ''' Same flow as Buttonfmt1_Click, filling the third format box.
    ''' </summary>
    Private Sub Buttonfmt3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Buttonfmt3.Click
        On Error Resume Next
        Dim targetForm As Form = Me.FindForm()
        targetForm.WindowState = FormWindowState.Minimized

        Dim rng As Excel.Range = AddInGlobals.AddInState._excelApp.InputBox(gc_inputBoxMessage, gc_inputBoxTitle, AddInGlobals.AddInState._excelApp.ActiveCell.Address, Type:=8)

        targetForm.WindowState = FormWindowState.Normal

        If rng Is Nothing Then Exit Sub
        Me.TextBoxfmt3.Text = rng.Cells(1, 1).Value
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        On Error Resume Next
        ' List order must match initFmt, which maps indices 0, 1 and 2 to the three textboxes.
        Dim v_fmt As New List(Of String)

        v_fmt.Add(Me.TextBoxfmt1.Text)
        v_fmt.Add(Me.TextBoxfmt2.Text)
        v_fmt.Add(Me.TextBoxfmt3.Text)

        ExcelNumberFormats.NumberFormatter.SaveSettings(v_fmt)
        MsgBox("参数已保存.", 0 + 0 + 0, gc_InfoCaption)
        ' Reloads after saving so the formatter picks up the new strings.
        ExcelNumberFormats.NumberFormatter.ReloadSettings()
    End Sub

    Private Sub btn_reg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_reg.Click
        ' Opens the registration dialog from the registration panel.
        SoftRegHelper.ShowRegDlg()
    End Sub
End Class
End Namespace
