' Settings dialog for the highlight feature, editing a hotkey, a paste-values-only flag and the
' highlight color, all held by ColorPalette.ComponentInitializer. Load copies the stored values
' into the controls and into hotKey_data. Key presses in the hotkey box rewrite hotKey_data, and
' the color button changes Text1's background, which serves as the chosen color. Button1 compares
' each edit with the stored value, pushes only the changed parts, then saves and applies once.
' Button2 closes without storing anything.
Imports Microsoft.Office.Interop.Excel

Namespace VelnoMex
Public Class HL_Form

    ''' <summary>
    ''' Pending hotkey being edited: loaded on Load, overwritten by every KeyDown and read by
    ''' Button1.
    ''' </summary>
    Dim hotKey_data As ColorPalette.ComponentInitializer.HotkeyInfo

    Private Sub HL_Form_Load(sender As Object, e As EventArgs) Handles Me.Load
        ColorPalette.ComponentInitializer.LoadHotkey(hotKey_data)
        TB_FastPasteKc.Text = ColorPalette.ComponentInitializer.HotkeyToText(hotKey_data)
        ck_pasteV.Checked = ColorPalette.ComponentInitializer.PasteValuesOnly
        Text1.BackColor = Dialogs.MessageDialogs.OleToColor(ColorPalette.ComponentInitializer.HighlightColor)
    End Sub

    Private Sub TB_FastPasteKc_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TB_FastPasteKc.KeyPress
        ' Swallows typed characters so the box shows only the formatted hotkey text.
        e.Handled = True
    End Sub

    Private Sub TB_FastPasteKc_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles TB_FastPasteKc.KeyDown
        ' Fields are stored even when the combination is invalid and only the displayed text waits
        ' for a valid one, so Button1 may later see an invalid value and do nothing at all.
        hotKey_data.Control = e.Control
        hotKey_data.Shift = e.Shift
        hotKey_data.Alt = e.Alt
        hotKey_data.KeyValue = e.KeyValue
        If Not ColorPalette.ComponentInitializer.IsValidHotkey(hotKey_data) Then

        Else
            TB_FastPasteKc.Text = ColorPalette.ComponentInitializer.HotkeyToText(hotKey_data)
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As System.EventArgs) Handles Button1.Click
        Dim iSetOK As Boolean = False

        If ColorPalette.ComponentInitializer.IsValidHotkey(hotKey_data) Then


            ' The hotkey is registered again only when at least one of its four parts differs from
            ' the current one.
            If Not (ColorPalette.ComponentInitializer.CurrentHotkey.Shift = hotKey_data.Shift And _
            ColorPalette.ComponentInitializer.CurrentHotkey.Control = hotKey_data.Control And
            ColorPalette.ComponentInitializer.CurrentHotkey.Alt = hotKey_data.Alt And
            ColorPalette.ComponentInitializer.CurrentHotkey.KeyValue = hotKey_data.KeyValue) Then
                '设置热键
                ColorPalette.ComponentInitializer.RegisterHotkey(hotKey_data)

                iSetOK = True
            End If


            ' Converted to the OLE color value so it can be compared with the stored
            ' HighlightColor.
            Dim content_color As Long = Dialogs.MessageDialogs.ColorToOle(Text1.BackColor)
            If ck_pasteV.Checked <> ColorPalette.ComponentInitializer.PasteValuesOnly Or content_color <> ColorPalette.ComponentInitializer.HighlightColor Then
                '设置高亮颜色
                ColorPalette.ComponentInitializer.SetHighlightOptions(ck_pasteV.Checked, content_color)

                iSetOK = True
            End If

            If iSetOK Then

                ColorPalette.ComponentInitializer.SaveSettings()
                ColorPalette.ComponentInitializer.ApplySettings()

            End If



            ' Shown whenever the hotkey is valid, even if nothing changed.
            Dialogs.MessageDialogs.ShowMessage("设置成功！", MsgBoxStyle.OkOnly, Resources.StringTable.GetString(186))
        End If
    End Sub

    Private Sub Button3_Click(sender As Object, e As System.EventArgs) Handles Button3.Click
        On Error GoTo L0
        If ColorDialog1.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            Text1.BackColor = ColorDialog1.Color
        End If
        Exit Sub
L0:
        ' Error 32755 leaves silently, while any other error reports its description.
        If Err.Number = 32755 Then
            Exit Sub
        End If
        Dialogs.MessageDialogs.ShowMsg("处理颜色失败:" & Err.Description)
    End Sub

    Private Sub Text1_Click(sender As Object, e As System.EventArgs)

    End Sub

    Private Sub Button2_Click(sender As Object, e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub


End Class
End Namespace
