' Thin wrapper over the add-in's CustomTaskPanes collection. AddPane creates a pane bound to a
' window, or returns Nothing while GLB.Addin is unset. GetUserControl returns a pane's hosted
' control.
Imports System.Windows.Forms
Imports Microsoft.Office.Tools
Imports VelnoMex.Constant
''' <summary>
''' 兼容性面板管理器，适用于不使用dock函数的加载项
''' </summary>
''' <remarks></remarks>
Public Class CustomPanesMag

    ''' <summary>
    ''' 添加控件
    ''' </summary>
    ''' <param name="ctl"></param>
    ''' <param name="title"></param>
    ''' <param name="window"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function AddPane(ctl As UserControl, title As String, window As Object) As Microsoft.Office.Tools.CustomTaskPane
        If (GLB.Addin Is Nothing) Then
            Return Nothing
        Else
            Return GLB.Addin.CustomTaskPanes.Add(ctl, title, window)
        End If

    End Function

    Public Shared Function GetUserControl(ctp As Microsoft.Office.Tools.CustomTaskPane) As System.Windows.Forms.UserControl
        ' Any error skips the Return, so the function yields Nothing instead of throwing.
        On Error Resume Next

        Return ctp.Control
    End Function
End Class
