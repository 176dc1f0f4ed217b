Namespace ClipboardExport
    Partial Module SelectionExporter
        ''' <summary>Hooks the handlers of the Excel events region to the application.</summary>
        Private Sub AttachAppEvents()
            ' The shared application object is read from AddInState, so it must be set before this
            ' runs.
            Dim app As Microsoft.Office.Interop.Excel.Application = AddInGlobals.AddInState._excelApp
            ' AddHandler does not check for a handler that is already attached. Calling this twice
            ' would make each handler run twice per event, so each of the six must be matched by a
            ' RemoveHandler in DetachAppEvents.
            AddHandler app.SheetSelectionChange, AddressOf AppSheetSelectionChange
            AddHandler app.SheetDeactivate, AddressOf AppSheetDeactivate
            AddHandler app.WorkbookActivate, AddressOf AppWorkbookActivate
            AddHandler app.WorkbookOpen, AddressOf AppWorkbookOpen
            AddHandler app.WorkbookDeactivate, AddressOf AppWorkbookDeactivate
            AddHandler app.NewWorkbook, AddressOf AppNewWorkbook
        End Sub

        ''' <summary>
        ''' Removes the same six handlers, matched by their AddressOf targets, from the object that
        ''' AddInState holds now. If AddInState points to another application object by then, the
        ''' handlers stay attached to the first one.
        ''' </summary>
        Private Sub DetachAppEvents()
            Dim app As Microsoft.Office.Interop.Excel.Application = AddInGlobals.AddInState._excelApp
            RemoveHandler app.SheetSelectionChange, AddressOf AppSheetSelectionChange
            RemoveHandler app.SheetDeactivate, AddressOf AppSheetDeactivate
            RemoveHandler app.WorkbookActivate, AddressOf AppWorkbookActivate
            RemoveHandler app.WorkbookOpen, AddressOf AppWorkbookOpen
            RemoveHandler app.WorkbookDeactivate, AddressOf AppWorkbookDeactivate
            RemoveHandler app.NewWorkbook, AddressOf AppNewWorkbook
        End Sub
    End Module
End Namespace
