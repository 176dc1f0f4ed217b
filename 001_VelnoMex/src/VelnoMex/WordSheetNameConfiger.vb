' Keeps a list of WordSheetNameItem entries in a UTF-8 settings file under the user's application
' data folder, one line per item, and keeps three sheet-name options in the registry. SaveConfig
' overwrites the file with each item's one-line form. ReadConfig reads the file back, empties the
' caller's list, then refills it with the lines that parse. The flags are stored as "Y"/"N" text.
Option Explicit On
Imports System.IO
Imports System.Text

Namespace VelnoMex
Public Class WordSheetNameConfiger
    Private Shared Function GetAppDataFolder() As String
        Return Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
    End Function

    ''' <summary>
    ''' The AuditTemplate folder is created on first use so the file can be opened later, and Resume
    ''' Next lets any failure here pass silently.
    ''' </summary>
    Private Shared Function GetConfigFullName() As String
        On Error Resume Next
        Dim sAppDataFolder As String = Path.Combine(GetAppDataFolder, "AuditTemplate")
        If Not Directory.Exists(sAppDataFolder) Then
            Directory.CreateDirectory(sAppDataFolder)
        End If

        Return Path.Combine(sAppDataFolder, "WordSheetNameConfig.settings")
    End Function

    Public Shared Sub SaveConfig(ByVal lst As List(Of WordSheetNameItem))
        ' GoTo 0 turns error handling off, so a write failure goes to the caller instead of being
        ' ignored.
        On Error GoTo 0
        Dim sFileName As String = GetConfigFullName()
        Using s As New StreamWriter(sFileName, False, Encoding.UTF8)
            For Each item As WordSheetNameItem In lst
                s.WriteLine(item.GenToOneLineString())
            Next
        End Using
    End Sub

    Public Shared Sub ReadConfig(ByRef lst As List(Of WordSheetNameItem))
        On Error Resume Next
        Dim sFileName As String = GetConfigFullName()
        Dim s As String = ""
        ' If the file is missing, Resume Next skips the read and s stays empty, so the list is
        ' only cleared.
        Using ss As New StreamReader(sFileName, Encoding.UTF8)
            s = ss.ReadToEnd()
        End Using
        lst.Clear()
        If s.Length > 0 Then
            ' Splitting on both CR and LF gives an empty element between each pair, and the blank
            ' check below drops those elements.
            Dim aryLine() As String = s.Split(Environment.NewLine.ToCharArray())
            For Each sLine As String In aryLine
                If sLine.Trim() = "" Then
                    Continue For
                End If
                Dim itm As New WordSheetNameItem
                ' A line that fails to parse is skipped without stopping the load.
                If itm.PharseOneLineString(sLine.Trim()) Then
                    lst.Add(itm)
                End If
            Next
        End If
    End Sub

    '是否在word文档中设置工作薄名：到注册表中存储
    Public Shared Sub WriteIsSheetName(ByVal b As Boolean)
        On Error Resume Next
        RegistryHelper.SetValue("Software\BELVATIX\AuditPrint", "IsSheetName", IIf(b = True, "Y", "N"))
    End Sub
    Public Shared Function ReadIsSheetName() As Boolean
        On Error Resume Next
        Dim sRet As String = ""
        sRet = RegistryHelper.GetValue("Software\BELVATIX\AuditPrint", "IsSheetName", "Y")
        ' Only an exact "Y" reads as True. The default passed here is "Y", while IsSheetNameShort
        ' passes "N".
        If sRet = "Y" Then
            Return True
        End If
        Return False
    End Function
    Public Shared Sub WriteIsSheetNameShort(ByVal b As Boolean)
        On Error Resume Next
        RegistryHelper.SetValue("Software\BELVATIX\AuditPrint", "IsSheetNameShort", IIf(b = True, "Y", "N"))
    End Sub
    Public Shared Function ReadIsSheetNameShort() As Boolean
        On Error Resume Next
        Dim sRet As String = ""
        sRet = RegistryHelper.GetValue("Software\BELVATIX\AuditPrint", "IsSheetNameShort", "N")
        If sRet = "Y" Then
            Return True
        End If
        Return False
    End Function
    Public Shared Sub WriteSheetNameShortItemName(ByVal s As String)
        On Error Resume Next
        RegistryHelper.SetValue("Software\BELVATIX\AuditPrint", "SheetNameShortItemName", s)
    End Sub
    Public Shared Function ReadSheetNameShortItemName() As String
        On Error Resume Next
        Return RegistryHelper.GetValue("Software\BELVATIX\AuditPrint", "SheetNameShortItemName", "")
    End Function

End Class
End Namespace
