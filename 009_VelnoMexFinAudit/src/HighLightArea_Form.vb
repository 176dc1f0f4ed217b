' Settings dialog for the shared HighLightArea fields. It loads the stored values on open, lets
' the user pick a colour and capture a key combination, and on save persists them and re-registers
' the hotkey.
Imports VelnoMex.Component
Imports VelnoMex.Utils

Public Class HighLightArea_Form

    ''' <summary>
    ''' The form rereads the settings so it shows stored values rather than unsaved shared ones.
    ''' This subscription is removed again in FormClosed.
    ''' </summary>
    Private Sub HL_Form_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        HighLightArea.ReadKC(HighLightArea.hlKc)
        HighLightArea.ReadSetting(HighLightArea.isEnableKc, HighLightArea.hlColor)
        Me.ck_pasteV.Checked = HighLightArea.isEnableKc
        Me.TB_FastPasteKc.Text = KeyCombine.ToText(HighLightArea.hlKc)
        Me.Text1.BackColor = CommHelper.Long2Color(HighLightArea.hlColor)
        AddHandler Component.HotKeyManagr.HotkeyEdited, AddressOf HotKeyEdited
    End Sub
    Private Sub HL_Form_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        RemoveHandler Component.HotKeyManagr.HotkeyEdited, AddressOf HotKeyEdited
    End Sub
    Private Sub HotKeyEdited(name As String, tag As String, kc As Component.KeyCombine)
        If name <> HighLightArea.FunName Then Exit Sub
        If kc Is Nothing Then Exit Sub
        HighLightArea.hlKc = kc
        HighLightArea.SaveKC(HighLightArea.hlKc)
        Me.TB_FastPasteKc.Text = KeyCombine.ToText(kc)
    End Sub

    ''' <summary>
    ''' Suppressing KeyPress keeps typed characters out of the box, so only KeyDown sets its text.
    ''' </summary>
    Private Sub TextBox1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TB_FastPasteKc.KeyPress
        e.Handled = True
    End Sub
    Private Sub TextBox1_KeyDown(sender As Object, e As KeyEventArgs) Handles TB_FastPasteKc.KeyDown
        Dim kc As New KeyCombine
        kc.isControl = e.Control
        kc.isShift = e.Shift
        kc.isAlt = e.Alt
        kc.nkey = e.KeyValue
        ' A combination that IsValid rejects leaves the previous text in place.
        If Not kc.IsValid Then Exit Sub

        TB_FastPasteKc.Text = KeyCombine.ToText(kc)
    End Sub

    ''' <summary>
    ''' The colour and the enabled flag are always saved, but the key only when the box text parses
    ''' to a valid combination. The hotkey is then re-registered and watching restarted so the
    ''' changes apply immediately.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        HighLightArea.hlColor = CommHelper.Color2Long(Me.Text1.BackColor)
        HighLightArea.isEnableKc = Me.ck_pasteV.Checked
        HighLightArea.SaveSetting(HighLightArea.isEnableKc, HighLightArea.hlColor)

        Dim kc As New KeyCombine
        kc = KeyCombine.FromText(Me.TB_FastPasteKc.Text)
        If KeyCombine.IsValidKc(kc) Then
            HighLightArea.hlKc = kc
            HighLightArea.SaveKC(HighLightArea.hlKc)
        End If
        HighLightArea.UpdateHotKeyManagr()
        HotKeyManagr.RestartWatch()
        CommHelper.MSGTT("已保存", MsgBoxStyle.OkOnly, "表格工具箱")
    End Sub

    ''' <summary>
    ''' Only the preview changes here; the colour is stored when Button1 is clicked.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Dim d As New ColorDialog
        If d.ShowDialog = DialogResult.OK Then
            Me.Text1.BackColor = d.Color
        End If
    End Sub


    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Dim kckey As String = KeyCombine.ToText(HighLightArea.hlKc)
        ' After a confirmed edit, the key is reread from settings to show what is stored.
        If HotKeyManagr.ShowEditHotkeyDialog(HighLightArea.FunName, kckey) Then
            HighLightArea.ReadKC(HighLightArea.hlKc)
            Me.TB_FastPasteKc.Text = KeyCombine.ToText(HighLightArea.hlKc)
        End If
    End Sub
End Class
