''' <summary>
''' Dock positions of a custom task pane, by their Office values (msoCTPDockPosition*).
''' </summary>
Public Class CTP_Position
    Public Const dp_left As Microsoft.Office.Core.MsoCTPDockPosition = Microsoft.Office.Core.MsoCTPDockPosition.msoCTPDockPositionLeft
    Public Const dp_top As Microsoft.Office.Core.MsoCTPDockPosition = Microsoft.Office.Core.MsoCTPDockPosition.msoCTPDockPositionTop
    Public Const dp_right As Microsoft.Office.Core.MsoCTPDockPosition = Microsoft.Office.Core.MsoCTPDockPosition.msoCTPDockPositionRight
    Public Const dp_bottom As Microsoft.Office.Core.MsoCTPDockPosition = Microsoft.Office.Core.MsoCTPDockPosition.msoCTPDockPositionBottom
End Class
