Imports Excel = Microsoft.Office.Interop.Excel
Imports MSO = Microsoft.Office.Core
Imports Office = Microsoft.Office.Core
Imports System.Text
Imports VelnoMex.Utils
Imports VelnoMex.Constant
Imports NewMem.Manager
Imports Newtonsoft

Public Class Main


    '我方法
    Public Shared Sub Startup()
        ' With Resume Next, a failure in HighLightArea.Init does not stop PasteNumFmt.Init from
        ' running.
        On Error Resume Next
        Call HighLightArea.Init()
        Call PasteNumFmt.Init()
    End Sub

    Shared Sub Shutdown()
        On Error Resume Next

    End Sub

    Public Shared Function GetCustomUI() As String
        On Error Resume Next
        Dim strCustomUI As String = ""

        ' The WPS ribbon resource is stored as bytes and is decoded as UTF-8, while the Excel one
        ' is already a string.
        If GLB.isWPS Then
            Dim CustomUI_Wps() As Byte = My.Resources.customUI_Wps
            '使用GetString方法将字节数组转换为字符串
            strCustomUI = System.Text.Encoding.UTF8.GetString(CustomUI_Wps)
        Else
            strCustomUI = My.Resources.customUI
        End If

        Return strCustomUI

    End Function

End Class
