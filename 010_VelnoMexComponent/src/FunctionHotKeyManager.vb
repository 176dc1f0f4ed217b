' Two managers of keyboard shortcuts. FunctionHotKeyManager keeps user-assigned shortcuts in a
' shared list stored as comma-separated lines in Config\FunctionHotKey.txt. Each save reloads the
' file, changes the list and writes the whole list back. A shortcut is run by clicking its control
' once the spreadsheet window is active. SystemHotKeyManager builds a fixed set of built-in
' shortcuts from coded defaults plus per-function settings in AppSettingHelper, and each shortcut
' routes to a plugin DLL through PluginInvoker. Both lists start empty, so Init has to run before
' handlers look anything up.
Imports System.Collections.Generic
Imports System.IO
Imports System.Text
Imports System.Windows.Forms
Imports VelnoMex.Constant
Imports VelnoMex.Utils
Imports Microsoft.Office.Interop

Public Class FunctionHotKeyManager
    ''' <summary>
    ''' Holds one entry per saved line of the config file. Entries are matched by funName, and the
    ''' first match wins.
    ''' </summary>
    Public Shared HotkeyList As New List(Of FunctionHotKey)

    Public Shared Sub Init()
        ReadHotKeyConfig()
    End Sub

    Public Shared Sub SaveEditHotKey(name As String, tag As String, kc As KeyCombine)
        On Error Resume Next
        ReadHotKeyConfig()


        For Each hkey As FunctionHotKey In HotkeyList
            If hkey.funName = name Then
                ' When kc is Nothing the existing key combination is kept, but its text is still
                ' rebuilt from it.
                If Not kc Is Nothing Then
                    hkey.kc = kc.Clone()
                End If
                hkey.keyText = KeyCombine.ToText(hkey.kc)
            End If
        Next

        WriteHotKeyConfig()
    End Sub

    Public Shared Sub SaveDeleteHotKey(name As String, tag As String)
        On Error Resume Next
        ReadHotKeyConfig()

        ' Walks backwards so RemoveAt does not shift entries that are still to be checked, and
        ' every entry with that name is removed.
        For i As Integer = HotkeyList.Count() - 1 To 0 Step -1
            If HotkeyList(i).funName = name Then
                HotkeyList.RemoveAt(i)
            End If
        Next

        WriteHotKeyConfig()
    End Sub

    Public Shared Sub SaveNewHotKey(name As String, kc As KeyCombine)
        On Error Resume Next
        ReadHotKeyConfig()

        Dim funhk As New FunctionHotKey


        ' The new entry copies the button id and action from the first FunctionsManager item with
        ' the same name. If no item matches, nothing is added, and the file is only rewritten.
        For Each fi As FunItem In FunctionsManager.FunLst
            If fi.funName = name Then

                funhk.funName = fi.funName
                funhk.buttonId = fi.buttonID

                If Not kc Is Nothing Then
                    funhk.kc = kc.Clone()
                End If
                funhk.keyText = KeyCombine.ToText(kc)
                funhk.onAction = fi.action

                HotkeyList.Add(funhk)
                Exit For
            End If
        Next

        WriteHotKeyConfig()
    End Sub

    Public Shared Sub HotKeyMsgHandler(name As String, tag As String)
        On Error Resume Next
        ' The active-window check runs first, so a shortcut pressed while another window has focus
        ' shows a message and does nothing.
        If IsExcelAppActive() = False Then
            CommHelper.MSGTT("未发现有效窗口，无法执行对应功能", MsgBoxStyle.OkOnly, "calvevo")
            Return
        End If

        ' Uses the in-memory list without rereading the file, so it relies on Init or on an
        ' earlier save having loaded it.
        For Each hkey As FunctionHotKey In HotkeyList
            If hkey.funName = name Then
                ExcuteHotKey(hkey.buttonId, hkey.onAction)
                Return
            End If
        Next
    End Sub

    Private Shared Sub ExcuteHotKey(controlID As String, onAction As String)

        ' The Finally block makes sure the control is clicked even if the Ctrl-state check or key
        ' event throws. When Ctrl is held, a ControlKey event is sent through KeyBoardHelper
        ' before the click.
        Try
            Dim ctrlisDown As Boolean = KeyBoardHelper.IsCtrlON()
            If ctrlisDown = True Then
                KeyBoardHelper.VK_PressKey(Keys.ControlKey, True)
            End If
        Finally
            GLB.UserUI.ClikControl(controlID, onAction)
        End Try
    End Sub

    Private Shared Function IsExcelAppActive() As Boolean

        ' Returns False in three cases: the window-state value matches the checked constant,
        ' another window is active, or there is no active sheet.
        If CInt(GLB.xlApp.WindowState) = -4140 Then Return False

        If WinAPI.GetActiveWindow() <> GLB.xlApp.Hwnd Then Return False

        If GLB.xlApp.ActiveSheet Is Nothing Then Return False

        Return True
    End Function

    Private Shared Function ReadHotKeyConfig() As Boolean
        Dim str As String = ""
        Dim fileName As String = Path.Combine(GLB.AppPath, "Config\FunctionHotKey.txt")
        Dim vals() As String
        ' A missing file returns before the list is cleared, so whatever was already loaded stays.
        ' An empty file clears the list and returns False.
        If Not File.Exists(fileName) Then
            Return False
        End If
        Using sr As StreamReader = New StreamReader(fileName, System.Text.Encoding.UTF8)
            str = sr.ReadToEnd()
        End Using
        HotkeyList.Clear()
        If str = "" Then Return False

        vals = str.Split(System.Environment.NewLine)

        For Each txtLine As String In vals
            ' Pieces can still carry the CR or LF of a CRLF pair. Stripping them and skipping blanks
            ' drops empty lines such as the one after the last CRLF.
            Dim v As String = txtLine.Replace(ControlChars.Lf, "").Replace(ControlChars.Cr, "")
            If String.IsNullOrEmpty(v) Then
                Continue For
            End If
            Dim hkey As FunctionHotKey = PharseHotKey(v)

            HotkeyList.Add(hkey)
        Next

        Return True
    End Function

    ''' <summary>
    ''' Each line needs at least four comma-separated fields, in the order buttonId, onAction,
    ''' keyText, funName. Fewer fields throw an index error. The stored text is parsed again into a
    ''' KeyCombine.
    ''' </summary>
    Private Shared Function PharseHotKey(txtLine As String) As FunctionHotKey
        Dim res As New FunctionHotKey()
        Dim spliter() As String = txtLine.Split(",")
        res.buttonId = spliter(0)
        res.onAction = spliter(1)
        res.keyText = spliter(2)
        res.funName = spliter(3)
        res.kc = KeyCombine.FromText(res.keyText)
        Return res
    End Function


    ''' <summary>
    ''' Button id and action are taken again from FunctionsManager.FunLst by name, and the key text
    ''' is rebuilt from kc. Entries whose name is no longer in FunLst are dropped from the file.
    ''' Every line ends with CRLF, which is what the reader splits on.
    ''' </summary>
    Private Shared Function WriteHotKeyConfig() As Boolean
        Dim fileName As String = Path.Combine(GLB.AppPath, "Config\FunctionHotKey.txt")
        Dim fileStr As String = ""
        For Each hkey As FunctionHotKey In HotkeyList
            Dim action As String = hkey.funName
            Dim kcText As String = KeyCombine.ToText(hkey.kc)
            For Each fi As FunItem In FunctionsManager.FunLst
                If fi.funName = action Then
                    fileStr = fileStr & fi.buttonID & "," & fi.action & "," & kcText & "," & action & vbCrLf
                    Exit For
                End If
            Next
        Next
        ' Overwrites the file as UTF-8 rather than appending.
        Using sw As StreamWriter = New StreamWriter(fileName, False, System.Text.Encoding.UTF8)
            sw?.Write(fileStr)
        End Using
        Return True
    End Function
End Class

Public Class SystemHotKey
    Public funName As String
    Public kc As KeyCombine
    Public keyText As String
    Public isEnable As Boolean
    ''' <summary>
    ''' Called with the function name and a tag, matching the plugin action subs below.
    ''' </summary>
    Public msgHandler As HotKeyMsgHandler
End Class


Public Class SystemHotKeyManager
    Public Shared HotkeyList As New List(Of SystemHotKey)

    Public Shared ReadOnly FunName_OnlyPasteValue As String = "只粘贴数值"
    Public Shared ReadOnly FunName_FastCopy As String = "快速复制粘贴"

    Public Shared ReadOnly FunName_HighLightArea As String = "高亮选区"

    Public Shared ReadOnly FunName_PasteNumFmt As String = "粘贴值与格式"

    Public Shared ReadOnly FunName_PicPasteToCell As String = "粘贴图片"

    ''' <summary>
    ''' Each tuple gives a function name, the default key text used when no setting is stored, and
    ''' the plugin handler for that function.
    ''' </summary>
    Private Shared ReadOnly funArray() As (String, String, HotKeyMsgHandler) =
        {
        (FunName_FastCopy, "F6", AddressOf CorePlugin_HotKey_Action),
        (FunName_OnlyPasteValue, "F7", AddressOf CorePlugin_HotKey_Action),
        (FunName_HighLightArea, "CTRL+Q", AddressOf FinAudit_HotKey_Action),
        (FunName_PasteNumFmt, "CTRL+D", AddressOf FinAudit_HotKey_Action),
        (FunName_PicPasteToCell, "F8", AddressOf PictureTool_HotKey_Action)
    }

    Public Shared Sub Init()
        Dim hkey As SystemHotKey

        HotkeyList.Clear()

        ' Entries are added in the order of funArray, and each stored setting is read once per
        ' entry.
        For Each item In funArray
            hkey = New SystemHotKey()
            hkey.funName = item.Item1
            hkey.msgHandler = item.Item3

            Dim hk As SystemHotKey = ReadHotKeyConfig(hkey.funName)
            hkey.isEnable = hk.isEnable
            hkey.kc = hk.kc
            hkey.keyText = hk.keyText
            hk = Nothing
            ' Only the key falls back to the default. The enable flag comes from storage, so a
            ' function with no saved setting starts disabled.
            If hkey.keyText = "" Then
                hkey.keyText = item.Item2
                hkey.kc = KeyCombine.FromText(hkey.keyText)
            End If

            ' Fast copy is forced off after reading, whatever setting is stored.
            If hkey.funName = FunName_FastCopy Then
                hkey.isEnable = False
            End If

            HotkeyList.Add(hkey)
        Next

    End Sub

    ''' <summary>
    ''' Unlike the file-backed manager, this does not reload first. It updates the entry in memory
    ''' and saves just that entry. A Nothing kc keeps the current keys, but isEnable is still
    ''' applied.
    ''' </summary>
    Public Shared Sub SaveEditHotKey(name As String, tag As String, isEnable As Boolean, kc As KeyCombine)
        On Error Resume Next

        For Each hkey As SystemHotKey In HotkeyList
            If hkey.funName = name Then
                If Not kc Is Nothing Then
                    hkey.kc = kc.Clone()
                End If
                hkey.keyText = KeyCombine.ToText(hkey.kc)
                hkey.isEnable = isEnable
                WriteHotKeyConfig(hkey)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Changes only the flag, then writes back both the key text and the flag.
    ''' </summary>
    Public Shared Sub SaveSetHotKeyEnable(name As String, isEnable As Boolean)

        On Error Resume Next

        For Each hkey As SystemHotKey In HotkeyList
            If hkey.funName = name Then
                hkey.isEnable = isEnable
                WriteHotKeyConfig(hkey)
            End If
        Next


    End Sub


    ''' <summary>
    ''' Each handler passes the DLL file and type name of its plugin, plus the incoming funName and
    ''' tag, to PluginInvoker.
    ''' </summary>
    Private Shared Sub CorePlugin_HotKey_Action(funName As String, tag As String)
        PluginInvoker.HotKey_Action("VelnoMex.CorePlugin.dll", "VelnoMex.CorePlugin.Main", funName, tag)
    End Sub

    Private Shared Sub FinAudit_HotKey_Action(funName As String, tag As String)
        PluginInvoker.HotKey_Action("VelnoMex.FinAudit.dll", "VelnoMex.FinAudit.Main", funName, tag)
    End Sub

    Private Shared Sub PictureTool_HotKey_Action(funName As String, tag As String)
        PluginInvoker.HotKey_Action("VelnoMex.PictureTool.dll", "VelnoMex.PictureTool.Main", funName, tag)
    End Sub

    Private Shared Sub AITool_HotKey_Action(funName As String, tag As String)
        PluginInvoker.HotKey_Action("VelnoMex.AITool.dll", "VelnoMex.AITool.Main", funName, tag)
    End Sub


    ''' <summary>
    ''' Settings live under section VelnoMex, in a key named SystemHotKey- plus the function name,
    ''' with values KeyText and IsEnable. Enable text that Convert.ToBoolean rejects is skipped by
    ''' the error resume, so the flag stays False.
    ''' </summary>
    Private Shared Function ReadHotKeyConfig(funName As String) As SystemHotKey
        On Error Resume Next
        Dim keyText As String = AppSettingHelper.GetValue("VelnoMex", "SystemHotKey-" & funName, "KeyText", "")
        Dim IsEnable As String = AppSettingHelper.GetValue("VelnoMex", "SystemHotKey-" & funName, "IsEnable", "")
        Dim hkey As New SystemHotKey()
        hkey.keyText = keyText
        hkey.funName = funName
        hkey.kc = KeyCombine.FromText(hkey.keyText)
        If IsEnable = "" Then
            hkey.isEnable = False
        Else
            hkey.isEnable = Convert.ToBoolean(IsEnable)
        End If
        Return hkey
    End Function

    Private Shared Function WriteHotKeyConfig(hkey As SystemHotKey) As Boolean

        Dim funName As String = hkey.funName
        Dim kcText As String = KeyCombine.ToText(hkey.kc)

        AppSettingHelper.SetValue("VelnoMex", "SystemHotKey-" & funName, "KeyText", kcText)
        ' Boolean.ToString writes True or False, which Convert.ToBoolean reads back in
        ' ReadHotKeyConfig.
        AppSettingHelper.SetValue("VelnoMex", "SystemHotKey-" & funName, "IsEnable", hkey.isEnable.ToString)

        Return True
    End Function

End Class
