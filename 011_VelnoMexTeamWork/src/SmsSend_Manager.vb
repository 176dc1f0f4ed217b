' Exposes two entry points over one module-wide pane group: one reports the toggle button's
' pressed state, and the other passes a click through to it.
Imports Microsoft.Office.Interop

Imports VelnoMex.Component

Public Module SmsSend_Manager
    Private ctpGroup As New SmsSendPaneGroup("btn_SendSms", GetType(SendSms_Pane), "批量发送短信", Microsoft.Office.Core.MsoCTPDockPosition.msoCTPDockPositionRight, 320, False)

    Public Function ExcelSmsSend_RetPressed() As Boolean
        Return ctpGroup.RetPressed
    End Function

    Public Function ExcelSmsSend_Click(pressed As Boolean) As Object
        On Error Resume Next

        ctpGroup.ToggleBtn_Click(pressed)
    End Function

End Module
