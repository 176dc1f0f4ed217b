Imports System.Windows.Forms
Imports Xunit
Imports VelnoMex.Constant
Imports Excel = Microsoft.Office.Interop.Excel

Public Class CorePluginTests

    <Fact>
    Public Sub F7PastesOnlyTheValueThroughTheCorePlugin()
        Dim ws = NewSheet()
        ws.Range("A1").Value = 0.25
        ws.Range("A1").NumberFormat = "0.00%"
        ' The add-in's start: hotkeys read, 只粘贴数值 switched on, the hotkey window shown (under Mono its
        ' RegisterHotKey fails; the window and its handler stand).
        HotKeyManager.Init()
        HotKeyManager.SetEnable(SystemHotKeyManager.FunName_OnlyPasteValue, True)
        Try
            HotKeyManager.StartWatch()
        Catch ex As ObjectDisposedException
        End Try
        Try
            ws.Range("A1").Copy()
            ws.Range("E5").Select()
            ' The key's message goes through 010's handler and PluginInvoker to the core plug-in.
            Dim dlg As Form = GetType(HotKeyManager).GetField("hotKeyDispatchDlg", Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic).GetValue(Nothing)
            Dim m = Message.Create(IntPtr.Zero, &H312, New IntPtr(HotKeyManager.GetHotKey(SystemHotKeyManager.FunName_OnlyPasteValue).id), IntPtr.Zero)
            dlg.GetType().GetMethod("WndProc", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(dlg, {m})
        Finally
            HotKeyManager.SetEnable(SystemHotKeyManager.FunName_OnlyPasteValue, False)
            HotKeyManager.StopWatch()
        End Try
        Assert.True(PluginInvoker.IsLoaded("VelnoMex.CorePlugin.dll", "VelnoMex.CorePlugin.Main"))
        Assert.Equal(0.25, CDbl(ws.Range("E5").Value))
        Assert.NotEqual("0.00%", CStr(ws.Range("E5").NumberFormat))
    End Sub
End Class
