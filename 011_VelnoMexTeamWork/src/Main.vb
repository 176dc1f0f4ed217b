' Holds shared Startup and Shutdown routines whose bodies are empty, so calling either has no
' effect.
Imports Microsoft.Office.Tools.Ribbon
Imports Microsoft.Office.Core
Imports Microsoft.Office.Tools
Imports Microsoft.Office.Interop

Public Class Main
   
   
    ''' <summary>
    ''' 启动完成
    ''' </summary>
    Public Shared Sub Startup()

    End Sub
    
    
    ''' <summary>
    ''' 关闭完成
    ''' </summary>
    Public Shared Sub Shutdown()

    End Sub
End Class
