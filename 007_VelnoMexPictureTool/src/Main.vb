Imports VelnoMex.Constant.GLB
Imports VelnoMex.UI

Public Class Main
    ''' <summary>
    ''' SetDllPath runs before PicPasteToCell.Init. With On Error Resume Next, a failure in either
    ''' step is passed over and startup continues.
    ''' </summary>
    Public Shared Sub Startup()
        ' Startup 函数在加载时，通过Exec.CallByName "Startup" 来自动执行。
        On Error Resume Next

        '帮助解决为 ZXing.Presentation 64 位还是 32 位的问题。
        Call Load.SetDllPath()
        '粘贴对象尺寸。获取缩放倍数
        Call PicPasteToCell.Init()

    End Sub
    Public Shared Sub Shutdown()
        On Error Resume Next

    End Sub
    Public Shared Function GetCustomUI() As String
        On Error Resume Next

        Dim txtCustomUI As String = ""
        ' The WPS ribbon XML is stored as UTF-8 bytes and must be decoded. The Excel ribbon XML is
        ' already a string resource.
        If isWPS Then
            txtCustomUI = Text.Encoding.UTF8.GetString(My.Resources.customUI_Wps)
        Else
            txtCustomUI = My.Resources.customUI
        End If

        GetCustomUI = txtCustomUI
    End Function

End Class
