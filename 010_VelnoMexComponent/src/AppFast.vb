' Enter saves Excel's calculation, event, alert and screen-updating settings and then switches
' them off for speed. Quit puts the saved values back. The iu flag pairs the two calls, so a
' repeated Enter or Quit does nothing. On Error Resume Next skips any setting that cannot be read
' or written.
Imports Microsoft.Office.Interop
Imports VelnoMex.Constant

Public Class AppFast
    Dim si As Boolean
    Dim ca As Boolean
    Dim cv As Object
    Dim ee As Boolean
    Dim da As Boolean
    Dim su As Boolean
    Dim iu As Boolean = False
    Dim sc As Boolean = True
    Public Sub New(Optional _isAllowScreenUpdate As Boolean = False)
        sc = _isAllowScreenUpdate
    End Sub
    Sub Enter()
        On Error Resume Next
        If iu Then Return
        With GLB.xlApp
            cv = .Calculation
            ee = .EnableEvents
            da = .DisplayAlerts
            si = .ScreenUpdating
            ' Screen updating is turned off here, and restored in Quit, only when the constructor
            ' argument was True. The default False leaves it alone.
            If sc Then
                .ScreenUpdating = False
            End If

            .Calculation = -4135
            .EnableEvents = False
            .DisplayAlerts = False
        End With
        iu = True
    End Sub
    Sub Quit()
        On Error Resume Next
        If Not iu Then Return
        With GLB.xlApp
            .Calculation = cv
            .EnableEvents = ee
            .DisplayAlerts = da
            If sc Then
                .ScreenUpdating = si
            End If

        End With
        iu = False
    End Sub
End Class
