Imports Microsoft.Office.Interop
Imports VelnoMex.Constant

''' <summary>
''' The other half of Finance: attaches and detaches the XL_* handlers of the 万/亿 status
''' display to the host's application events.
''' </summary>
Partial Module Finance

    ' The application the handlers are attached to, so StopExcelEvent detaches from that one.
    Private m_EventApp As Excel.Application

    Private Sub StartExcelEvent()
        StopExcelEvent()
        m_EventApp = xlApp
        AddHandler m_EventApp.SheetSelectionChange, AddressOf XL_SheetSelectionChange
        AddHandler m_EventApp.SheetActivate, AddressOf XL_SheetActivate
        AddHandler m_EventApp.WorkbookActivate, AddressOf XL_WorkbookActivate
        AddHandler m_EventApp.WorkbookBeforeClose, AddressOf XL_WorkbookBeforeClose
    End Sub

    Private Sub StopExcelEvent()
        If m_EventApp Is Nothing Then Return
        RemoveHandler m_EventApp.SheetSelectionChange, AddressOf XL_SheetSelectionChange
        RemoveHandler m_EventApp.SheetActivate, AddressOf XL_SheetActivate
        RemoveHandler m_EventApp.WorkbookActivate, AddressOf XL_WorkbookActivate
        RemoveHandler m_EventApp.WorkbookBeforeClose, AddressOf XL_WorkbookBeforeClose
        m_EventApp = Nothing
    End Sub

End Module
