Imports System.Windows.Forms
Imports Xunit
Imports VelnoMex.FinAudit
Imports VelnoMex.Component

''' <summary>
''' Checks that editing the highlight hotkey through the hotkey list dialog leaves the paste-format
''' hotkey alone, both its stored value and the open settings centre's text box. The dialog is
''' modal, so an Application.Idle handler fills it in and presses OK while ShowEditHotkeyDialog
''' waits. The Finally block closes the settings form and saves Ctrl+Q again. It then reads that
''' back and disables the hotkey, so later tests start from the same state.
''' </summary>
Public Class HotKeyEditTests

    <Fact>
    Public Sub EditingTheHighlightHotKeyLeavesThePasteHotKeyOfAnOpenSettingsCentre()
        NewSheet()
        Plugin().Btn_Action("btn_AuditHelp_act", New Ctl("btn_Audit_SettingCenter"))
        Dim f = Application.OpenForms.OfType(Of AuditSetting_Form)().Single()
        ' The highlight hotkey switched on (after the plug-in's start, which reads the saved switch).
        HighLightArea.isEnableKc = True
        HighLightArea.hlKc = KeyCombine.FromText("Ctrl+Q")
        ' UpdateHotKeyManagr applies the switch and Ctrl+Q, so the edit starts from a registered
        ' key.
        HighLightArea.UpdateHotKeyManagr()
        Dim paste = KeyCombine.ToText(PasteNumFmt.pasteKc)
        ' The hotkey list (as HighLightArea_Form's edit button opens it): the highlight's key becomes Ctrl+W, OK.
        Dim edit As EventHandler = Sub(s, e)
                                       For Each d In Application.OpenForms.OfType(Of Form)().Where(Function(x) x.GetType().Name = "HotKeyInput").ToList()
                                           For Each it As ListViewItem In Ctl(Of ListView)(d, "LvFun").Items
                                               If it.Text = HighLightArea.FunName Then it.SubItems(1).Text = "Ctrl+W"
                                           Next
                                           Click(d, "ButtonOK")
                                       Next
                                   End Sub
        AddHandler Application.Idle, edit
        Try
            ' The call returns True only after the Idle handler has set Ctrl+W and pressed OK in
            ' the dialog.
            Assert.True(HotKeyManagr.ShowEditHotkeyDialog(HighLightArea.FunName, "Ctrl+Q"))
            Assert.Equal("Ctrl+W", KeyCombine.ToText(HighLightArea.hlKc), ignoreCase:=True)
            Assert.Equal(paste, KeyCombine.ToText(PasteNumFmt.pasteKc))
            Assert.Equal(paste, Ctl(Of TextBox)(f, "TB_FastPasteKc").Text)
        Finally
            RemoveHandler Application.Idle, edit
            f.Close()
            HighLightArea.SaveKC(KeyCombine.FromText("Ctrl+Q"))
            HighLightArea.ReadKC(HighLightArea.hlKc)
            HighLightArea.isEnableKc = False
            HighLightArea.UpdateHotKeyManagr()
        End Try
    End Sub
End Class
