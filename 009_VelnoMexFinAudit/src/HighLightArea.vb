' Toggles a fill colour on the current Excel or WPS selection. It can be started from a ribbon
' button or from a registered hotkey. The hotkey, its enabled flag and the colour are stored in
' app settings under Audit/HLA. Init loads these into the shared fields and then registers or
' unregisters the hotkey. The settings form writes the same shared fields and calls
' UpdateHotKeyManagr again.
Imports System.Drawing
Imports VelnoMex.Component.RangeHelper
Imports VelnoMex.Utils.CommHelper
Imports VelnoMex.Component
Imports VelnoMex.Utils
Imports VelnoMex.Constant
Imports Office = Microsoft.Office.Core
Imports Excel = Microsoft.Office.Interop.Excel
Public Class HighLightArea
    Public Const FunName As String = "高亮选区"
    Public Shared isEnableKc As Boolean = False
    Public Shared hlKc As New KeyCombine
    ''' <summary>
    ''' The starting colour matches the stored default &amp;H80FFFF, because RGB returns 255 +
    ''' 255*256 + 128*65536.
    ''' </summary>
    Public Shared hlColor As Long = RGB(255, 255, 128)

    Public Shared Sub Init()
        ReadSetting(isEnableKc, hlColor)
        ReadKC(hlKc)
        UpdateHotKeyManagr()
    End Sub
    ''' <summary>
    ''' Removing by name before adding keeps one registration for FunName. RemoveHandler before
    ''' AddHandler stops repeated calls from subscribing HotKeyEdited twice.
    ''' </summary>
    Public Shared Sub UpdateHotKeyManagr()
        If isEnableKc Then
            HotKeyManagr.RemoveHotKeyByName(FunName)
            HotKeyManagr.AddHotKey(hlKc, FunName, "", AddressOf HotKeyMsgHandler, False)
            RemoveHandler HotKeyManagr.HotkeyEdited, AddressOf HotKeyEdited
            AddHandler HotKeyManagr.HotkeyEdited, AddressOf HotKeyEdited
        Else
            HotKeyManagr.RemoveHotKeyByName(FunName)
            RemoveHandler HotKeyManagr.HotkeyEdited, AddressOf HotKeyEdited
        End If
    End Sub
    Private Shared Sub HotKeyMsgHandler(name As String, tag As String)
        Excute_HLA()
    End Sub
    ''' <summary>
    ''' Edits for other functions are ignored, and an accepted combination is saved at once.
    ''' </summary>
    Private Shared Sub HotKeyEdited(name As String, tag As String, kc As KeyCombine)
        If name <> HighLightArea.FunName Then Exit Sub
        If kc Is Nothing Then Exit Sub
        hlKc = kc
        SaveKC(kc)
    End Sub
    Public Shared Sub btn_HLA(control As Office.IRibbonControl)
        Excute_HLA()
    End Sub
    Public Shared Sub btn_HLA_Setting()
        Dim f As New HighLightArea_Form
        f.ShowDialog()
    End Sub
    ''' <summary>
    ''' A selection whose common fill already equals hlColor is cleared. Otherwise every cell
    ''' carrying hlColor is cleared, and the whole selection is filled only if no cell had it, so a
    ''' partly highlighted range needs two presses to become fully highlighted.
    ''' </summary>
    Public Shared Function Excute_HLA() As Boolean
        On Error Resume Next
        If (GLB.xlApp.WindowState = Excel.XlWindowState.xlMinimized) Then
            Return False
        End If
        ' The hotkey can arrive while another program is in front, so the toggle acts only when
        ' the spreadsheet window is active; under WPS that window is looked up by class OpusApp
        ' and the book name followed by " - WPS Office".
        If GLB.IsWPS Then
            Dim bookName As String = GLB.xlApp.ActiveWorkbook.Name
            Dim w = bookName & " - WPS Office"
            If WinAPI.GetActiveWindow <> WinAPI.FindWindow("OpusApp", w) Then
                Return False
            End If
        Else
            If WinAPI.GetActiveWindow <> GLB.xlApp.Hwnd Then
                Return False
            End If
        End If
        If GLB.xlApp.ActiveSheet Is Nothing Then
            CommHelper.MSGTT("未发现有效窗口，无法粘贴", MsgBoxStyle.OkOnly, "表格工具箱")
            Return False
        End If
        Dim rng As Excel.Range
        rng = GLB.xlApp.Selection
        ' Selections that IsTooManyCells reports as over 65530 cells are refused before any cell
        ' is visited.
        If rng Is Nothing OrElse IsTooManyCells(rng, 65530) Then
            CommHelper.MSGTT("请选择有效区域", MsgBoxStyle.OkOnly, "表格工具箱")
            Return False
        End If
        ' The format snapshot is taken before any colour changes, and Backup_DoOK runs after them,
        ' tagged with FunName.
        Backup.Backup_RngFmt(rng)
        If rng.Interior.Color = HighLightArea.hlColor Then
            With rng.Interior
                .Pattern = Excel.Constants.xlNone
                .TintAndShade = 0
                .PatternTintAndShade = 0
            End With
        Else
            Dim num As Long = 0
            Dim cell As Excel.Range
            For Each cell In rng
                If cell.Interior.Color = HighLightArea.hlColor Then
                    num = num + 1
                    With cell.Interior
                        .Pattern = Excel.Constants.xlNone
                        .TintAndShade = 0
                        .PatternTintAndShade = 0
                    End With
                End If
            Next
            If num = 0 Then
                With rng.Interior
                    .PatternColorIndex = Excel.Constants.xlAutomatic
                    .Color = HighLightArea.hlColor
                End With
            End If

        End If
        Backup.Backup_DoOK(FunName)
    End Function
#Region "快捷键"
    ''' <summary>
    ''' Ctrl+Q is written into the passed object first, so if nothing is stored the caller keeps
    ''' that default and gets False. Stored text replaces the caller's reference with the parsed
    ''' combination.
    ''' </summary>
    Public Shared Function ReadKC(ByRef kc As KeyCombine) As Boolean
        Try
            Dim text As String = AppSettingHelper.GetValue("Audit", "HLA", "KC", "")
            If kc Is Nothing Then Return False
            kc.isControl = True
            kc.isShift = False
            kc.isAlt = False
            kc.nkey = Asc("Q")
            If text = "" Then
                Return False
            End If
            kc = KeyCombine.FromText(text)
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function
    Public Shared Function SaveKC(kc As KeyCombine) As Boolean
        On Error Resume Next
        AppSettingHelper.SetValue("Audit", "HLA", "KC", KeyCombine.ToText(kc))
        Return True
    End Function
#End Region
#Region "设置"
    ''' <summary>
    ''' The flag is enabled only when the trimmed text is exactly "1". If CLng fails on the colour
    ''' text, On Error Resume Next leaves c unchanged.
    ''' </summary>
    Public Shared Function ReadSetting(ByRef enable As Boolean, ByRef c As Long) As Boolean
        On Error Resume Next
        Dim en As String = AppSettingHelper.GetValue("Audit", "HLA", "Enable", "0")
        enable = False
        If en.Trim = "1" Then enable = True
        c = CLng(AppSettingHelper.GetValue("Audit", "HLA", "Color", CStr(&H80FFFF)))
        Return True
    End Function
    Public Shared Function SaveSetting(enable As Boolean, c As Long) As Boolean
        On Error Resume Next
        Dim en As String = "0"
        If enable Then en = "1"
        AppSettingHelper.SetValue("Audit", "HLA", "Enable", en)
        AppSettingHelper.SetValue("Audit", "HLA", "Color", c.ToString)
        Return True
    End Function
#End Region
End Class
