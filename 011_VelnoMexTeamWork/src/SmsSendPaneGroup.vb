' Specialises the custom pane group so that each task pane it creates for an Excel window hosts a
' SendSms_Pane. It initialises that control right after the base class builds the pane.
Imports Microsoft.Office.Core
Imports Microsoft.Office.Tools
Imports Microsoft.Office.Interop
Imports VelnoMex.Component

Public Class SmsSendPaneGroup
    Inherits CustomPaneGroup

    Public Sub New(tglBtnName As String, userControlType As Type,
                   title As String, position As MsoCTPDockPosition, width As Integer, allowMultiPane As Boolean)
        MyBase.New(tglBtnName, userControlType, title, position, width, allowMultiPane)
    End Sub

    Protected Overrides Function CreatePane(wnd As Excel.Window) As CustomTaskPane
        Dim pane As CustomTaskPane

        pane = MyBase.CreatePane(wnd)

        ' DoInit runs only when the new pane is already visible.
        If pane.Visible Then
            With CType(CustomPanesMag.GetUserControl(pane), SendSms_Pane)
                .DoInit()
            End With
        End If

        Return pane
    End Function

End Class
