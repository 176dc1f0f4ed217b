Imports System.Globalization
Imports System.Threading

Partial Public Class Language
    ''' <summary>
    ''' Shared across the class; none marks the language as not yet chosen, so the getter works it
    ''' out on the next read.
    ''' </summary>
    Private Shared _Lan As LanguageType = LanguageType.none

    ''' <summary>
    ''' Derived lazily from the current culture. For example, "en-US" gives en, while "fr-FR" or
    ''' any other non-Chinese, non-English culture falls back to zh_cn.
    ''' </summary>
    Public Shared Property Lan As LanguageType
        Get
            If _Lan = LanguageType.none Then
                ' Lowercasing makes the prefix checks case-insensitive, so "ZH-TW" also matches
                ' the zh branch.
                Dim sCultureName As String = CultureInfo.CurrentCulture.Name.ToLower()
                If sCultureName.StartsWith("zh") Then
                    _Lan = LanguageType.zh_cn
                ElseIf sCultureName.StartsWith("en") Then
                    _Lan = LanguageType.en
                Else
                    _Lan = LanguageType.zh_cn
                End If
            End If
            Return _Lan
        End Get
        Set(ByVal value As LanguageType)
            Dim sCultureName As String = ""
            If value = LanguageType.zh_cn Then
                sCultureName = "zh-CN"
            ElseIf value = LanguageType.en Then
                sCultureName = "en"
            Else
                sCultureName = "zh-CN"
            End If
            ' The value is stored as given: passing none sets the culture to zh-CN, so the next
            ' read re-derives zh_cn from it.
            _Lan = value
            Dim cultureInfo As New CultureInfo(sCultureName)
            ' Only the calling thread's cultures change.
            Thread.CurrentThread.CurrentCulture = cultureInfo
            Thread.CurrentThread.CurrentUICulture = cultureInfo
        End Set
    End Property
End Class
