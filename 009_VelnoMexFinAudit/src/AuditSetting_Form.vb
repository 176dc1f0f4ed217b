' Provides a three-tab settings form: one tab for the paste hotkey and its enable flag, one for
' three Excel number-format strings, and one for the about and registration information. Load
' selects the first tab, shows membership text, fills the format boxes and shows the stored key
' combination. Hotkey changes made through the shared hotkey manager come back through its
' HotkeyEdited event. The form subscribes to that event on load and unsubscribes on close. Saving
' writes the key and flag first, then refreshes the manager and restarts its watch so the new key
' takes effect.
Imports VelnoMex.Component
Imports VelnoMex.Utils
Imports VelnoMex.Constant

Public Class AuditSetting_Form

    ''' <summary>
    ''' Filled only by NumFmt_Init; the other handlers read and write the three text boxes directly.
    ''' </summary>
    Dim m_list As List(Of String) = Nothing

    Private Sub Setting_Form_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        On Error Resume Next

        ' Moves the tab control 7 pixels left and 34 up, so a control at (10,40) ends at (3,6);
        ' tabs are then switched through the label buttons and ShowTab.
        TabControl1.Location = New Point(TabControl1.Location.X - 7, TabControl1.Location.Y - 34)


        Button_Regular_Click(Nothing, EventArgs.Empty)

        RefreshRegPanel()
        Label1.Text = "当前版本：5.0.0.0"


        NumFmt_Init()
        PasteNumFmt.ReadKC(PasteNumFmt.pasteKc)
        TB_FastPasteKc.Text = KeyCombine.ToText(PasteNumFmt.pasteKc)
        ck_pasteV.Checked = PasteNumFmt.isEnablePaste


        ' The event belongs to the shared manager type, so the handler must be removed in
        ' FormClosed or the manager keeps a reference to the closed form.
        AddHandler HotKeyManagr.HotkeyEdited, AddressOf HotKeyEdited


    End Sub
    Private Sub Setting_Form_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        RemoveHandler HotKeyManagr.HotkeyEdited, AddressOf HotKeyEdited
    End Sub

    ''' <summary>
    ''' Ignores events for other functions and empty combinations; otherwise updates the in-memory
    ''' key, persists it and refreshes the text box.
    ''' </summary>
    Private Sub HotKeyEdited(name As String, tag As String, kc As KeyCombine)
        If name <> PasteNumFmt.FunName Then Return
        If kc Is Nothing Then Return
        PasteNumFmt.pasteKc = kc
        PasteNumFmt.SaveKC(kc)
        TB_FastPasteKc.Text = VelnoMex.Component.KeyCombine.ToText(kc)
    End Sub

    Sub RefreshRegPanel()
        On Error Resume Next
        If VIP.IsVIP Then
            lbl_RegInfo.Text = "星河软件会员。感谢您的支持！   会员可终身免费使用所有工具。"
        Else
            lbl_RegInfo.Text = ""
        End If
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Dim url As String = "http://www.velnomex.com/"
        System.Diagnostics.Process.Start(url)
    End Sub

    '禁止粘贴文字
    Private Sub TextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TB_FastPasteKc.KeyPress
        ' Stops typed characters from entering the box, so its text is set only by KeyDown.
        e.Handled = True
    End Sub

    Private Sub TextBox1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TB_FastPasteKc.KeyDown
        ' Combines modifier state with the key code; Ctrl+Shift+V gives isControl and isShift True
        ' and nkey 86. An invalid combination leaves the previous text in place.
        Dim kc As New KeyCombine
        kc.isControl = e.Control
        kc.isShift = e.Shift
        kc.isAlt = e.Alt
        kc.nkey = e.KeyValue

        If kc.IsValid Then
            TB_FastPasteKc.Text = VelnoMex.Component.KeyCombine.ToText(kc)
        End If

    End Sub

    Private Sub btn_saveRegluar_Click(sender As System.Object, e As System.EventArgs) Handles btn_saveRegluar.Click
        Dim kc As New KeyCombine
        ' The new instance is replaced by the parsed result of the text box.
        kc = VelnoMex.Component.KeyCombine.FromText(TB_FastPasteKc.Text)
        ' Invalid text skips every save step, yet the saved message below is still shown.
        If (KeyCombine.IsValidKc(kc)) Then
            PasteNumFmt.SaveKC(kc)

            ' The enable flag is written only when the check box differs from the stored value.
            If ck_pasteV.Checked <> PasteNumFmt.isEnablePaste Then
                PasteNumFmt.isEnablePaste = ck_pasteV.Checked
                PasteNumFmt.SaveSetting(PasteNumFmt.isEnablePaste)
            End If

            PasteNumFmt.UpdateHotKeyManagr()

            HotKeyManagr.RestartWatch()
        End If

        CommHelper.MSGTT("已保存", MsgBoxStyle.OkOnly, "星河软件")

    End Sub


    Sub ShowTab(ByVal idx As Integer)
        On Error Resume Next
        ' Selects the page, clears every button highlight, then highlights the button at the same
        ' index: 0 for general, 1 for number format, 2 for about.
        If idx >= 0 And idx <= 3 Then
            TabControl1.SelectedIndex = idx

            Dim bs As LabelButton() = {Button_Regular, Button_numFmt, Button_About}
            For Each b As LabelButton In bs
                b.SetSelected(False)
            Next
            bs(idx).SetSelected(True)

        End If
    End Sub


    Private Sub Button_Regular_Click(sender As System.Object, e As System.EventArgs) Handles Button_Regular.Click
        ShowTab(0)
    End Sub

    Private Sub Button_fmt_Click(sender As Object, e As EventArgs) Handles Button_numFmt.Click
        ShowTab(1)
    End Sub


    Private Sub Button_About_Click(sender As System.Object, e As System.EventArgs) Handles Button_About.Click
        ShowTab(2)
    End Sub

    Private Sub Button_junzhenReg_Click(sender As System.Object, e As System.EventArgs)
        ShowTab(3)
    End Sub



    ''' <summary>
    ''' Entry points that let other code open the form on a given tab.
    ''' </summary>
    Sub ShowRegular() ' 外部调用
        Button_Regular_Click(Nothing, EventArgs.Empty)
    End Sub

    Sub ShowJuanZehn()  '外部调用
        Button_junzhenReg_Click(Nothing, EventArgs.Empty)
    End Sub

    Sub ShowAbout()  '外部调用
        Button_About_Click(Nothing, EventArgs.Empty)
    End Sub

    Private Sub LinkLabel2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Dim url As String = "http://www.velnomex.com/home/auditorder.aspx"
        System.Diagnostics.Process.Start(url)
    End Sub

    Private Sub LinkLabel3_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Dim url As String = "http://www.partner-site.example/"
        System.Diagnostics.Process.Start(url)
    End Sub

    Private Sub LinkLabel4_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Dim url As String = "http://www.velnomex.com/WebService/app.aspx?action=taobaoAudTool"
        System.Diagnostics.Process.Start(url)
    End Sub



    '*******************
    ' 数字格式
    '*******************


    Private Sub NumFmt_Init()

        On Error Resume Next


        ' The boxes are filled only when exactly three formats are read; any other count leaves
        ' the designer text.
        m_list = NumFormat.ReadNumFmt

        If m_list.Count <> 3 Then Return

        TextBoxfmt1.Text = m_list.Item(0)
        TextBoxfmt2.Text = m_list.Item(1)
        TextBoxfmt3.Text = m_list.Item(2)


    End Sub

    Private Sub Buttonfmt1_Click(sender As Object, e As EventArgs) Handles Buttonfmt1.Click
        On Error Resume Next
        ' Minimizes the form so Excel's range picker is visible. Type 8 makes InputBox return a
        ' Range, with the active cell's A1 address as the default. On cancel, no Range is
        ' returned, so rng stays Nothing and the method returns. Only the top-left cell's
        ' NumberFormat is taken.
        Me.FindForm.WindowState = FormWindowState.Minimized

        Dim rng As Microsoft.Office.Interop.Excel.Range = GLB.xlApp.InputBox(Prompt:="选择单元格(只需1个单元格)", Title:="采集单元格格式", _
                                              Default:=GLB.xlApp.ActiveCell.Address(ReferenceStyle:=Microsoft.Office.Interop.Excel.XlReferenceStyle.xlA1), Type:=8)
        Me.FindForm.WindowState = FormWindowState.Normal

        If rng Is Nothing Then Return
        TextBoxfmt1.Text = rng.Cells(1, 1).NumberFormat

    End Sub

    ''' <summary>
    ''' Same flow as Buttonfmt1_Click, filling the second format box.
    ''' </summary>
    Private Sub Buttonfmt2_Click(sender As Object, e As EventArgs) Handles Buttonfmt2.Click
        On Error Resume Next
        Me.FindForm.WindowState = FormWindowState.Minimized

        Dim rng As Microsoft.Office.Interop.Excel.Range = GLB.xlApp.InputBox(Prompt:="选择单元格(只需1个单元格)", Title:="采集单元格格式", _
                                           Default:=GLB.xlApp.ActiveCell.Address(ReferenceStyle:=Microsoft.Office.Interop.Excel.XlReferenceStyle.xlA1), Type:=8)
        Me.FindForm.WindowState = FormWindowState.Normal

        If rng Is Nothing Then Return
        TextBoxfmt2.Text = rng.Cells(1, 1).NumberFormat

    End Sub

    ''' <summary>
    ''' Same flow as Buttonfmt1_Click, filling the third format box.
    ''' </summary>
    Private Sub Buttonfmt3_Click(sender As Object, e As EventArgs) Handles Buttonfmt3.Click
        On Error Resume Next
        Me.FindForm.WindowState = FormWindowState.Minimized

        Dim rng As Microsoft.Office.Interop.Excel.Range = GLB.xlApp.InputBox(Prompt:="选择单元格(只需1个单元格)", Title:="采集单元格格式", _
                                           Default:=GLB.xlApp.ActiveCell.Address(ReferenceStyle:=Microsoft.Office.Interop.Excel.XlReferenceStyle.xlA1), Type:=8)
        Me.FindForm.WindowState = FormWindowState.Normal

        If rng Is Nothing Then Return
        TextBoxfmt3.Text = rng.Cells(1, 1).NumberFormat

    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        On Error Resume Next
        ' List order matches the order NumFmt_Init reads back: box 1, 2, 3.
        Dim lst As New List(Of String)
        lst.Add(TextBoxfmt1.Text)
        lst.Add(TextBoxfmt2.Text)
        lst.Add(TextBoxfmt3.Text)

        NumFormat.WriteNumFmt(lst)
        VelnoMex.Utils.CommHelper.MSGTT("已保存", MsgBoxStyle.OkOnly, "星河软件")


        ' Runs after WriteNumFmt, so it sees the newly written list.
        NumFormat.NumFmt_Init_Force()

    End Sub

    Private Sub btn_reg_Click(sender As Object, e As EventArgs) Handles btn_reg.Click
        VelnoMex.Component.VIP.ShowRegDlg("btnId", True)
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        ' Opens the shared hotkey dialog with the current key text. On confirm it re-reads the
        ' stored combination; HotKeyEdited may also update the box.
        Dim s As String = VelnoMex.Component.KeyCombine.ToText(PasteNumFmt.pasteKc)
        If VelnoMex.Component.HotKeyManagr.ShowEditHotkeyDialog(PasteNumFmt.FunName, s) Then
            PasteNumFmt.ReadKC(PasteNumFmt.pasteKc)
            TB_FastPasteKc.Text = VelnoMex.Component.KeyCombine.ToText(PasteNumFmt.pasteKc)

        End If
    End Sub
End Class
