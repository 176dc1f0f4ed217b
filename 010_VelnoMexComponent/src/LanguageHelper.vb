' Reads and writes the language choice as a string under the "Language" key of the app's config
' section through RegistryHelper. It converts that string to and from LanguageType, and falls back
' to zh_cn when a value is missing or unknown.
Imports VelnoMex.Utils

Public Class LanguageHelper
    Public Shared Function ReadConfigLan() As LanguageType
        On Error Resume Next

        Dim sLan As String = ""
        sLan = RegistryHelper.GetValue(GLB.IniFile.ConfigAppName, "Language", "")
        ' If GetValue throws, On Error Resume Next leaves sLan empty, so a failed read also
        ' resolves to zh_cn.
        If String.IsNullOrEmpty(sLan) Then sLan = Lang.sLan_zh_cn
        If sLan = Lang.sLan_zh_cn Then Return LanguageType.zh_cn
        If sLan = Lang.sLan_en Then Return LanguageType.en
        Return LanguageType.zh_cn
    End Function

    Public Shared Sub WriteConfigLan(ByVal lan As LanguageType)
        On Error Resume Next
        Dim sLan As String = Lang.sLan_zh_cn
        If lan = LanguageType.en Then
            sLan = Lang.sLan_en
        ElseIf lan = LanguageType.zh_cn Then
            sLan = Lang.sLan_zh_cn
        End If
        RegistryHelper.SetValue(GLB.IniFile.ConfigAppName, "Language", sLan)
    End Sub

End Class
