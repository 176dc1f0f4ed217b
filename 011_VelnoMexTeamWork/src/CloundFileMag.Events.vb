''' <summary>
''' The cloud pane's Excel events: while the pane runs, workbooks opened and saved pass through
''' Workbook_Open / Workbook_BeforeSave, and the auto-save timer pushes cloud workbooks.
''' </summary>
Partial Public Class CloundFileMag
    Private Shared Sub StartExcelEvent()
        StopExcelEvent()
        AddHandler GLB.xlApp.WorkbookOpen, AddressOf Workbook_Open
        AddHandler GLB.xlApp.WorkbookBeforeSave, AddressOf Workbook_BeforeSave
        TeamworkCommon.StartAutoSaveTimer()
    End Sub

    Private Shared Sub StopExcelEvent()
        RemoveHandler GLB.xlApp.WorkbookOpen, AddressOf Workbook_Open
        RemoveHandler GLB.xlApp.WorkbookBeforeSave, AddressOf Workbook_BeforeSave
    End Sub
End Class
