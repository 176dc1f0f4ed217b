' Provides a hotkey that pastes copied or cut cells into the Excel selection as values and number
' formats only. Init loads the on/off setting and the key combination from app settings.
' UpdateHotKeyManagr then registers or removes the hotkey under FunName and subscribes to edits of
' it. The shared fields isEnablePaste and pasteKc hold that state. HotKeyEdited saves a new
' binding, and HotKeyMsgHandler runs ExcutePasteValue when the key is pressed.
Imports System.Drawing.Imaging
Imports System.Windows.Forms
Imports VelnoMex.Component
Imports VelnoMex.Constant
Imports VelnoMex.Utils
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel

Public Class PasteNumFmt

    Public Shared FunName As String = "粘贴值与格式"
    Public Shared isEnablePaste As Boolean = False
    Public Shared pasteKc As New KeyCombine
    Public Shared Sub Init()

        ' Both reads must come before UpdateHotKeyManagr, which registers using their results.
        ReadSetting(isEnablePaste)
        ReadKC(pasteKc)
        UpdateHotKeyManagr()

    End Sub

    Public Shared Sub UpdateHotKeyManagr()


        If isEnablePaste Then
            ' Removing by name first stops repeated calls from registering the hotkey twice, and
            ' the handler is removed before being added so it is attached once.
            HotKeyManagr.RemoveHotKeyByName(FunName)
            HotKeyManagr.AddHotKey(pasteKc, FunName, "", AddressOf HotKeyMsgHandler, False)
            RemoveHandler HotKeyManagr.HotkeyEdited, AddressOf HotKeyEdited
            AddHandler HotKeyManagr.HotkeyEdited, AddressOf HotKeyEdited
        Else
            ' Disabling drops both the hotkey and the edit subscription.
            HotKeyManagr.RemoveHotKeyByName(FunName)
            RemoveHandler HotKeyManagr.HotkeyEdited, AddressOf HotKeyEdited
        End If

    End Sub


    Private Shared Sub HotKeyMsgHandler(name As String, tag As String)
        ExcutePasteValue()
    End Sub

    Private Shared Sub HotKeyEdited(name As String, tag As String, kc As KeyCombine)

        If name <> FunName Then Exit Sub
        ' A Nothing combination is ignored and the current key stays.
        If kc Is Nothing Then

        Else
            pasteKc = kc
            SaveKC(kc)
        End If

    End Sub

    Public Shared Function ExcutePasteValue() As Boolean


        ' With On Error Resume Next a failing step is passed over, and execution carries on to the
        ' final Return True.
        On Error Resume Next

        ' Nothing is pasted in window state -4140 or when Excel's main window is not the active
        ' window, so the key does nothing while another window has focus.
        If GLB.xlApp.WindowState = -4140 Then Return False
        If WinAPI.GetActiveWindow() <> GLB.xlApp.Hwnd Then Return False


        If GLB.xlApp.ActiveSheet Is Nothing Then
            CommHelper.MSGTT("未发现有效窗口，无法粘贴", MsgBoxStyle.OkOnly, "数据助手")
            Return False

        End If


        ' Pasting happens only in copy or cut mode; otherwise nothing is pasted, yet True is still
        ' returned.
        If (GLB.xlApp.CutCopyMode = XlCutCopyMode.xlCopy Or GLB.xlApp.CutCopyMode = XlCutCopyMode.xlCut) Then

            Dim rng As Range = GLB.xlApp.Selection
            If rng Is Nothing Then Return False

            rng.PasteSpecial(Paste:=XlPasteType.xlPasteValuesAndNumberFormats, Operation:=XlPasteSpecialOperation.xlPasteSpecialOperationNone)
        Else

        End If

        Return True

    End Function


    Public Shared Function ReadKC(ByRef kc As KeyCombine) As Boolean

        Try
            Dim str As String = AppSettingHelper.GetValue("Audit", "Paste", "KC", "")
            ' A Nothing argument returns False before any default is applied.
            If kc Is Nothing Then Return False
            ' The default of Ctrl+D is written before the setting is read. An
            ' empty or unparsable setting therefore leaves that default in place and returns
            ' False.
            kc.isControl = True
            kc.isShift = False
            kc.isAlt = False
            kc.nkey = Keys.D
            If (str = "") Then Return False
            ' FromText replaces the caller's object, which is why kc is ByRef.
            kc = KeyCombine.FromText(str)
        Catch ex As Exception
            Return False
        End Try

        Return True


    End Function

    Public Shared Function SaveKC(ByRef kc As KeyCombine) As Boolean

        On Error Resume Next
        ' Errors from writing are ignored, and True is returned regardless.
        AppSettingHelper.SetValue("Audit", "Paste", "KC", KeyCombine.ToText(kc))
        Return True

    End Function

    Public Shared Function ReadSetting(ByRef enable As Boolean) As Boolean


        On Error Resume Next
        Dim s As String
        s = AppSettingHelper.GetValue("Audit", "Paste", "Enable", "0")
        enable = False
        ' Only "1" after trimming enables; the missing-setting default "0" leaves the feature off.
        If s.Trim = "1" Then enable = True
        Return True


    End Function

    Public Shared Function SaveSetting(enable As Boolean) As Boolean


        On Error Resume Next
        ' Writes "1" or "0", the values ReadSetting compares against.
        Dim s As String = "0"
        If enable Then s = "1"
        AppSettingHelper.SetValue("Audit", "Paste", "Enable", s)
        Return True

    End Function

End Class
