Namespace VelnoMex
    Partial Public Class CopyCellsAddressSetting_Form
        ''' <summary>Listens to Excel's selection changes while the form is in listen mode.</summary>
        Private Sub AttachSelectionHandler()
            AddHandler AddInGlobals.AddInState._excelApp.SheetSelectionChange, AddressOf Application_SheetSelectionChange
        End Sub

        Private Sub DetachSelectionHandler()
            RemoveHandler AddInGlobals.AddInState._excelApp.SheetSelectionChange, AddressOf Application_SheetSelectionChange
        End Sub
    End Class
End Namespace
