' Extends the base pane group so that a newly created task pane that is already visible has its
' hosted control initialized right after creation. Constructor arguments pass unchanged to the
' base class.
Imports Microsoft.Office.Core
Imports Microsoft.Office.Tools
Imports VelnoMex.Component

Namespace VelnoMex
Public Class AIPaneGroup
    Inherits CustomPaneGroup

    Public Sub New(tglBtnName As String, userControlType As Type, title As String, position As MsoCTPDockPosition, width As Integer, allowMultiPane As Boolean)
        MyBase.New(tglBtnName, userControlType, title, position, width, allowMultiPane)

    End Sub


    Protected Overrides Function CreatePane(wnd As Microsoft.Office.Interop.Excel.Window) As CustomTaskPane
        Dim pane As CustomTaskPane = MyBase.CreatePane(wnd)
        ' Only visible panes are initialized here. A hidden pane is returned without calling Init.
        If pane.Visible Then
            ' The control is fetched from the pane and cast with DirectCast, so a control of
            ' another type throws InvalidCastException.
            Dim aiPane As AI_Pane = DirectCast(CObj(CustomPanesMag.GetUserControl(pane)), AI_Pane)
            aiPane.Init()
        End If

        Return pane

    End Function


End Class
End Namespace
