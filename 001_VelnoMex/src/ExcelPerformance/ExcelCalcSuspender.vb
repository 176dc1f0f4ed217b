Imports Microsoft.Office.Interop.Excel

Namespace ExcelPerformance
    ''' <summary>
    ''' Turns screen updating, events and automatic calculation off around a batch of cell writes
    ''' and puts the saved state back afterwards.
    ''' </summary>
    Module ExcelCalcSuspender
        ''' <summary>
        ''' This flag makes Suspend non-nesting. A second Suspend before Resume is ignored, so the
        ''' saved fields keep the state from before the first call.
        ''' </summary>
        Private _suspended As Boolean = False
        Private _calculation As XlCalculation
        Private _screenUpdating As Boolean
        Private _enableEvents As Boolean

        Public Sub Suspend()
            On Error Resume Next
            If _suspended Then Exit Sub
            Dim app As Application = AddInGlobals.AddInState._excelApp
            ' All three settings are saved before any of them is changed, so Resume can put back
            ' exactly what was there before.
            _calculation = app.Calculation
            _screenUpdating = app.ScreenUpdating
            _enableEvents = app.EnableEvents
            app.ScreenUpdating = False
            app.EnableEvents = False
            app.Calculation = XlCalculation.xlCalculationManual
            _suspended = True
        End Sub

        Public Sub [Resume]()
            On Error Resume Next
            If Not _suspended Then Exit Sub
            Dim app As Application = AddInGlobals.AddInState._excelApp
            ' Calculation is restored while events are still off. Any recalculation started by
            ' switching back to automatic therefore runs before EnableEvents is turned back on.
            ' Screen updating is restored last.
            app.Calculation = _calculation
            app.EnableEvents = _enableEvents
            app.ScreenUpdating = _screenUpdating
            _suspended = False
        End Sub
    End Module
End Namespace
