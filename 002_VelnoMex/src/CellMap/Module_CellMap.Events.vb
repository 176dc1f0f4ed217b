Imports VelnoMex.Constant

Namespace CellMap
Partial Module Module_CellMap
    ''' <summary>Attaches the xlApp_* handlers while the cell map is shown.</summary>
    Private Sub AddEvent()
        ' bAddEvent keeps the handlers from being attached twice, which would run each of them
        ' twice per Excel event; with no Excel application nothing is attached and the flag stays
        ' False, so a later call can try again.
        If bAddEvent OrElse GLB.xlApp Is Nothing Then Exit Sub
        AddHandler GLB.xlApp.WindowActivate, AddressOf xlApp_WindowActivate
        AddHandler GLB.xlApp.SheetSelectionChange, AddressOf xlApp_SheetSelectionChange
        AddHandler GLB.xlApp.SheetActivate, AddressOf XlApp_SheetActivate
        AddHandler GLB.xlApp.WorkbookBeforeClose, AddressOf xlApp_WorkbookDeactivate
        bAddEvent = True
    End Sub

    Private Sub RemoveEvent()
        ' Detaches the four handlers only when AddEvent attached them, then clears the flag so
        ' AddEvent can attach them again.
        If Not bAddEvent Then Exit Sub
        RemoveHandler GLB.xlApp.WindowActivate, AddressOf xlApp_WindowActivate
        RemoveHandler GLB.xlApp.SheetSelectionChange, AddressOf xlApp_SheetSelectionChange
        RemoveHandler GLB.xlApp.SheetActivate, AddressOf XlApp_SheetActivate
        RemoveHandler GLB.xlApp.WorkbookBeforeClose, AddressOf xlApp_WorkbookDeactivate
        bAddEvent = False
    End Sub
End Module
End Namespace
