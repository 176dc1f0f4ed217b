' Turns off Excel's automatic calculation, events and alerts (and, optionally, screen redraw)
' during bulk work, then puts the saved values back. Enter saves the current settings on the
' shared xlApp before changing them, and Quit writes them back. The _isEntered flag makes a second
' Enter, or a Quit without an Enter, do nothing, so the two calls must be made in pairs.
Imports VelnoMex.Constant.GLB
Imports Microsoft.Office.Interop.Excel

Public Class BackFast

    Private _oriScreenUpdating As Boolean
    Private _oriEventEnableEvents As Boolean
    Private _oriAlerts As Boolean
    Private _oriCalculation As Object
    Private _isEntered As Boolean
    Private _isAllowScreenUpdate As Boolean = True

    ''' <summary>
    ''' Passing False leaves ScreenUpdating untouched in both Enter and Quit. The parameter has the
    ''' same name as the field, which is why Me is used.
    ''' </summary>
    Public Sub New(Optional _isAllowScreenUpdate As Boolean = True)
        _isEntered = False
        Me._isAllowScreenUpdate = _isAllowScreenUpdate
    End Sub

    Public Sub Enter()
        ' Any property read or write that fails is skipped and the rest still runs, so _isEntered
        ' becomes True even if some setting could not be saved or changed.
        On Error Resume Next
        If _isEntered Then Exit Sub
        With xlApp
            _oriCalculation = .Calculation
            _oriEventEnableEvents = .EnableEvents
            _oriAlerts = .DisplayAlerts
            _oriScreenUpdating = .ScreenUpdating
            If _isAllowScreenUpdate Then
                .ScreenUpdating = False
            End If
            .Calculation = XlCalculation.xlCalculationManual
            .EnableEvents = False
            .DisplayAlerts = False
        End With
        _isEntered = True
    End Sub

    Public Sub Quit()
        On Error Resume Next
        If Not _isEntered Then Exit Sub
        With xlApp
            .Calculation = _oriCalculation
            .EnableEvents = _oriEventEnableEvents
            .DisplayAlerts = _oriAlerts
            If _isAllowScreenUpdate Then
                .ScreenUpdating = _oriScreenUpdating
            End If
        End With
        _isEntered = False
    End Sub

End Class
