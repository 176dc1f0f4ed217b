Imports Microsoft.Office.Interop.Excel
Imports VelnoMex.Constant
Imports VelnoMex.Component

''' <summary>
''' The plug-in 010's system hotkeys hand their two paste keys to (SystemHotKeyManager: 快速复制粘贴 F6,
''' 只粘贴数值 F7): what was copied is pasted at the selection, whole or as values only.
''' </summary>
Public Class Main
    Implements IPlugin

    Public Sub Startup() Implements IPlugin.Startup
    End Sub

    Public Sub Shutdown() Implements IPlugin.Shutdown
    End Sub

    Public Sub HotKey_Action(funName As String, tag As String) Implements IPlugin.HotKey_Action
        Dim rng As Range = GLB.xlApp.Selection
        If funName = SystemHotKeyManager.FunName_FastCopy Then
            rng.PasteSpecial(XlPasteType.xlPasteAll)
        ElseIf funName = SystemHotKeyManager.FunName_OnlyPasteValue Then
            rng.PasteSpecial(XlPasteType.xlPasteValues)
        End If
    End Sub

    Public Sub RightBar_Action(funName As String) Implements IPlugin.RightBar_Action
    End Sub
End Class
