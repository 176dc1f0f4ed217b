' Holds a shared, string-keyed cache of line settings that InitLine rebuilds and then flags as
' loaded.
Imports Microsoft.Office.Interop

Namespace VelnoMex
Public Class LineFill

#Region "变量定义"

    Shared _AllLineStaticDic As New Dictionary(Of String, LineSettingItem) ' 静态全局变量
    Shared _isInit As Boolean = False

#End Region


#Region "线条样式"
    ''' <summary>
    ''' 初始化线条库
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Sub InitLine()
        ' Emptied first so entries from an earlier load do not linger beside the newly read ones.
        _AllLineStaticDic.Clear()
        LineSettings.ReadAllbSetting(_AllLineStaticDic)
        _isInit = True
    End Sub

#End Region
End Class
End Namespace
