Imports Microsoft.Office.Interop.Excel
Imports VelnoMex.Component

Namespace ColorPalette
    ''' <summary>
    ''' Highlight colours, the fast-paste hotkey and its "values only" option. The settings live in
    ''' the user's VB settings (registry) and are read at startup.
    ''' </summary>
    Module ComponentInitializer
        Public Structure HotkeyInfo
            Public Control As Boolean
            Public Shift As Boolean
            Public Alt As Boolean
            Public KeyValue As Integer
        End Structure

        Private Const SettingsApp As String = "VelnoMex"
        Private Const SettingsSection As String = "FastPaste"
        Private Const HotkeyName As String = "FastPaste"

        ''' <summary>Fill colour of the highlight toggle (OLE colour; yellow by default).</summary>
        Public HighlightColor As Long = ColorTranslator.ToOle(Color.Yellow)
        ''' <summary>Fill of cells that conflict (red).</summary>
        Public Color_Conflict As Long = ColorTranslator.ToOle(Color.Red)
        ''' <summary>Fill of cells that differ between two sheets (orange).</summary>
        Public m_DiffColor As Long = ColorTranslator.ToOle(Color.Orange)
        Public PasteValuesOnly As Boolean = True
        Public CurrentHotkey As HotkeyInfo

        Public Sub Initialize()
            HighlightColor = CLng(GetSetting(SettingsApp, SettingsSection, "HighlightColor", CStr(HighlightColor)))
            PasteValuesOnly = CBool(GetSetting(SettingsApp, SettingsSection, "PasteValuesOnly", CStr(PasteValuesOnly)))
            LoadHotkey(CurrentHotkey)
            ApplySettings()
        End Sub

        Public Sub LoadHotkey(ByRef hotkey As HotkeyInfo)
            hotkey.Control = CBool(GetSetting(SettingsApp, SettingsSection, "Control", "True"))
            hotkey.Shift = CBool(GetSetting(SettingsApp, SettingsSection, "Shift", "True"))
            hotkey.Alt = CBool(GetSetting(SettingsApp, SettingsSection, "Alt", "False"))
            hotkey.KeyValue = CInt(GetSetting(SettingsApp, SettingsSection, "KeyValue", CStr(Keys.V)))
        End Sub

        Public Function HotkeyToText(ByVal hotkey As HotkeyInfo) As String
            Dim text As String = ""
            If hotkey.Control Then text &= "Ctrl+"
            If hotkey.Shift Then text &= "Shift+"
            If hotkey.Alt Then text &= "Alt+"
            Return text & CType(hotkey.KeyValue, Keys).ToString()
        End Function

        ''' <summary>A hotkey needs Ctrl or Alt and a key that is not itself a modifier.</summary>
        Public Function IsValidHotkey(ByVal hotkey As HotkeyInfo) As Boolean
            If Not (hotkey.Control Or hotkey.Alt) Then Return False
            Select Case CType(hotkey.KeyValue, Keys)
                Case Keys.ControlKey, Keys.ShiftKey, Keys.Menu, Keys.None
                    Return False
            End Select
            Return True
        End Function

        Public Sub RegisterHotkey(ByVal hotkey As HotkeyInfo)
            CurrentHotkey = hotkey
        End Sub

        Public Sub SetHighlightOptions(ByVal valuesOnly As Boolean, ByVal color As Long)
            PasteValuesOnly = valuesOnly
            HighlightColor = color
        End Sub

        Public Sub SaveSettings()
            SaveSetting(SettingsApp, SettingsSection, "HighlightColor", CStr(HighlightColor))
            SaveSetting(SettingsApp, SettingsSection, "PasteValuesOnly", CStr(PasteValuesOnly))
            SaveSetting(SettingsApp, SettingsSection, "Control", CStr(CurrentHotkey.Control))
            SaveSetting(SettingsApp, SettingsSection, "Shift", CStr(CurrentHotkey.Shift))
            SaveSetting(SettingsApp, SettingsSection, "Alt", CStr(CurrentHotkey.Alt))
            SaveSetting(SettingsApp, SettingsSection, "KeyValue", CStr(CurrentHotkey.KeyValue))
        End Sub

        ''' <summary>Registers the current hotkey for fast paste with the suite's hotkey watcher.</summary>
        Public Sub ApplySettings()
            On Error Resume Next
            Dim kc As New KeyCombine
            kc.isControl = CurrentHotkey.Control
            kc.isShift = CurrentHotkey.Shift
            kc.isAlt = CurrentHotkey.Alt
            kc.nkey = CurrentHotkey.KeyValue
            HotKeyManagr.RemoveHotKeyByName(HotkeyName)
            HotKeyManagr.AddHotKey(kc, HotkeyName, "", AddressOf FastPaste, False)
            HotKeyManagr.RestartWatch()
        End Sub

        ''' <summary>Pastes the clipboard at the selection, as values only when that option is on.</summary>
        Private Sub FastPaste(ByVal name As String, ByVal tag As String)
            On Error Resume Next
            Dim rng As Range = AddInGlobals.AddInState._excelApp.Selection
            If PasteValuesOnly Then
                rng.PasteSpecial(XlPasteType.xlPasteValues)
            Else
                rng.PasteSpecial(XlPasteType.xlPasteAll)
            End If
        End Sub
    End Module
End Namespace
