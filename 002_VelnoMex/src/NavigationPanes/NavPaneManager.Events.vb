Imports Microsoft.Office.Interop.Excel
Imports VelnoMex.Constant

Namespace NavigationPanes
    Partial Module NavPaneManager
        ''' <summary>
        ''' Holds the Application that the handlers were attached to. UnhookExcelEvents detaches
        ''' from this object even if GLB.xlApp has changed since. Nothing means no handlers are
        ''' attached.
        ''' </summary>
        Private _hooked As Microsoft.Office.Interop.Excel.Application = Nothing

        ''' <summary>Attaches the On* handlers to Excel's application events (once).</summary>
        Private Sub HookExcelEvents()
            ' If handlers are already attached, a second call does nothing, so no On* handler is
            ' attached twice and none runs twice per event. The call also does nothing while
            ' GLB.xlApp is Nothing.
            If _hooked IsNot Nothing OrElse GLB.xlApp Is Nothing Then Exit Sub
            _hooked = GLB.xlApp
            AddHandler _hooked.WindowActivate, AddressOf OnWindowActivate
            AddHandler _hooked.SheetSelectionChange, AddressOf OnSheetSelectionChange
            AddHandler _hooked.SheetActivate, AddressOf OnSheetActivate
            AddHandler _hooked.WorkbookOpen, AddressOf OnWorkbookOpen
            AddHandler _hooked.NewWorkbook, AddressOf OnNewWorkbook
            AddHandler _hooked.WorkbookActivate, AddressOf OnWorkbookActivate
            AddHandler _hooked.WorkbookDeactivate, AddressOf OnWorkbookDeactivate
            AddHandler _hooked.WorkbookBeforeSave, AddressOf OnWorkbookBeforeSave
            AddHandler _hooked.WorkbookBeforeClose, AddressOf OnWorkbookBeforeClose
        End Sub

        ''' <summary>
        ''' Removes the nine handlers from the stored _hooked object and then clears it, so
        ''' HookExcelEvents can attach them again later. A call while nothing is attached does
        ''' nothing.
        ''' </summary>
        Private Sub UnhookExcelEvents()
            If _hooked Is Nothing Then Exit Sub
            RemoveHandler _hooked.WindowActivate, AddressOf OnWindowActivate
            RemoveHandler _hooked.SheetSelectionChange, AddressOf OnSheetSelectionChange
            RemoveHandler _hooked.SheetActivate, AddressOf OnSheetActivate
            RemoveHandler _hooked.WorkbookOpen, AddressOf OnWorkbookOpen
            RemoveHandler _hooked.NewWorkbook, AddressOf OnNewWorkbook
            RemoveHandler _hooked.WorkbookActivate, AddressOf OnWorkbookActivate
            RemoveHandler _hooked.WorkbookDeactivate, AddressOf OnWorkbookDeactivate
            RemoveHandler _hooked.WorkbookBeforeSave, AddressOf OnWorkbookBeforeSave
            RemoveHandler _hooked.WorkbookBeforeClose, AddressOf OnWorkbookBeforeClose
            _hooked = Nothing
        End Sub
    End Module
End Namespace
