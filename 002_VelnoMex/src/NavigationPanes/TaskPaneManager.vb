' Keeps an Excel navigation task pane shown or hidden to match one requested state. SetPaneVisible
' records the request in paneRequested. It then either refreshes per-window panes or applies the
' request to one shared pane, depending on the host version. Both paths end in OnPaneShown or
' OnPaneHidden. Window and sheet activation events call RefreshActivePane so the active window's
' pane follows the request and its control reloads, and Pane_VisibleChanged feeds a user's close
' back into the request.
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Tools
Namespace NavigationPanes
Partial Module TaskPaneManager
    ''' <summary>
    ''' Used only when UsesPerWindowPanes is false; it is created on the first show and reused after
    ''' that.
    ''' </summary>
    Private singlePane As CustomTaskPane = Nothing
    ''' <summary>
    ''' Holds one pane per window, keyed by the integer read from the active window through
    ''' CallByName, and is filled lazily by GetWindowPane.
    ''' </summary>
    Private windowPanes As New Dictionary(Of Integer, CustomTaskPane)
    ''' <summary>
    ''' Requested visibility, shared by both modes; true means the pane should be shown.
    ''' </summary>
    Private paneRequested As Boolean = False
    ''' <summary>
    ''' Stays false until SetPaneVisible first runs, so IsPaneVisible reports false before any
    ''' request without creating a pane.
    ''' </summary>
    Private visibilitySet As Boolean = False
    Public IsBusy As Boolean = False
    Private isUpdating As Boolean = False
    ''' <summary>
    ''' In per-window mode, a pane hidden by the user clears the request and hides every pane, which
    ''' keeps the request in step with the screen; in single-pane mode only the ribbon control is
    ''' told to redraw.
    ''' </summary>
    Private Sub Pane_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim pane As CustomTaskPane
        MessageBoxService.DebugLog.Write(LocalizedText.StringTable.GetString(70358))
        If UsesPerWindowPanes() Then
            pane = GetWindowPane()
            If Not pane.Visible Then paneRequested = False : RefreshAllPanes()
            pane = Nothing
        Else
            ExcelHost.Ribbon.InvalidateControl(LocalizedText.StringTable.GetString(13406))
        End If
    End Sub
    Public Function IsPaneVisible() As Boolean
        If Not visibilitySet Then Return False
        If UsesPerWindowPanes() Then
            ' GetWindowPane creates a pane for the active window if it has none, so this call can
            ' add one.
            Return GetWindowPane().Visible
        Else
            If Not singlePane Is Nothing Then Return singlePane.Visible
            Return False
        End If
    End Function
    Public Function SetPaneVisible(ByVal visible As Boolean)
        ' Any error here skips to the next statement rather than stopping the call.
        On Error Resume Next
        visibilitySet = True
        paneRequested = visible
        If UsesPerWindowPanes() Then
            RefreshAllPanes()
        Else
            ApplyPaneVisibility()
        End If
    End Function
    Public Function ApplyPaneVisibility()
        On Error Resume Next
        If paneRequested Then
            ' Creates the shared pane on first show, attached to the active window and docked left
            ' at width 180, and wires the visibility handler only once.
            If singlePane Is Nothing Then
                Dim control As New VelnoMex.navPane
                singlePane = ExcelHost.AddIn.CustomTaskPanes.Add(control, LocalizedText.StringTable.GetString(70398), CType(ExcelHost.ExcelApp, Application).ActiveWindow)
                singlePane.DockPosition = Microsoft.Office.Core.MsoCTPDockPosition.msoCTPDockPositionLeft
                singlePane.Width = 180
                AddHandler singlePane.VisibleChanged, AddressOf Pane_VisibleChanged
            End If
            singlePane.Visible = True
        Else
            If Not singlePane Is Nothing Then
                singlePane.Visible = False
            End If
        End If
        If paneRequested Then
            OnPaneShown()
        Else
            OnPaneHidden()
        End If
    End Function
    Public Function RefreshAllPanes()
        On Error Resume Next
        Dim pane As CustomTaskPane
        Dim activePane As CustomTaskPane = GetWindowPane()
        If paneRequested = True Then
            activePane.Visible = True
        Else
            activePane.Visible = False
        End If
        activePane = Nothing
        ' Showing affects only the active window's pane, but hiding also hides every stored pane,
        ' so no window keeps a pane open after the request is cleared.
        If paneRequested = False Then
            For Each pane In windowPanes.Values
                If Not pane Is Nothing Then
                    pane.Visible = False
                End If
            Next
        End If
        If paneRequested Then
            OnPaneShown()
        Else
            OnPaneHidden()
        End If
    End Function
    ''' <summary>
    ''' Does nothing unless a pane is requested. In per-window mode it forces the active window's
    ''' pane visible, creating it if needed, before reloading its control; in single-pane mode it
    ''' only reloads a pane that already exists.
    ''' </summary>
    Private Sub RefreshActivePane()
        If Not paneRequested Then Exit Sub
        If UsesPerWindowPanes() Then
            Dim pane = GetWindowPane()
            pane.Visible = True
            Dim control As VelnoMex.navPane = CType(pane.Control, VelnoMex.navPane)
            If Not control Is Nothing Then
                control.RefreshWhileWbWsChange()
            End If
            pane = Nothing
        Else
            If Not singlePane Is Nothing Then
                Dim control As VelnoMex.navPane = CType(singlePane.Control, VelnoMex.navPane)
                If Not control Is Nothing Then
                    control.RefreshWhileWbWsChange()
                End If
            End If
        End If
    End Sub
    Private Function GetWindowPane() As CustomTaskPane
        Dim pane As CustomTaskPane
        Dim activeWindow As Window = CType(ExcelHost.ExcelApp, Application).ActiveWindow
        pane = Nothing
        ' The key is read once for the lookup and again when storing a new pane, both times from
        ' the same window object.
        If windowPanes.TryGetValue(CInt(CallByName(activeWindow, LocalizedText.StringTable.GetString(70406), CallType.Get)), pane) = False Then
            Dim control As New VelnoMex.navPane
            pane = ExcelHost.AddIn.CustomTaskPanes.Add(control, LocalizedText.StringTable.GetString(70398), activeWindow)
            pane.DockPosition = Microsoft.Office.Core.MsoCTPDockPosition.msoCTPDockPositionLeft
            pane.Width = 180
            windowPanes.Add(CInt(CallByName(activeWindow, LocalizedText.StringTable.GetString(70406), CallType.Get)), pane)
            AddHandler pane.VisibleChanged, AddressOf Pane_VisibleChanged
        End If
        Return pane
    End Function
    Private Function UsesPerWindowPanes()
        ' Invariant culture makes the decimal point parse the same under any regional setting.
        Dim version As Double = Convert.ToDouble(CType(ExcelHost.ExcelApp, Application).Version, System.Globalization.CultureInfo.InvariantCulture)
        ' For example, version text "16.0" parses to 16, which is above 14, so per-window panes
        ' are used; 12, 13 and 14 return False and use the shared pane.
        If version < 12 Or version > 14 Then Return True
        Return False
    End Function
    ''' <summary>
    ''' Switching windows shows the new window's pane when one is requested and refreshes its
    ''' content.
    ''' </summary>
    Private Sub App_WindowActivate(ByVal wb As Workbook, ByVal wn As Window)
        On Error Resume Next
        RefreshActivePane()
    End Sub
    Private Sub App_SheetSelectionChange(ByVal sh As Object, ByVal target As Range)
        On Error Resume Next
    End Sub
    ''' <summary>
    ''' Activating a sheet reloads the pane content through the same path as a window switch.
    ''' </summary>
    Private Sub App_SheetActivate(ByVal sh As Object)
        On Error Resume Next
        RefreshActivePane()
    End Sub
    Private Sub App_WorkbookOpen(ByVal wb As Workbook)

    End Sub
    Private Sub App_WorkbookActivate(ByVal wb As Workbook)

    End Sub
    Private Sub App_WorkbookDeactivate(ByVal wb As Workbook)
        On Error Resume Next
    End Sub
    Private Sub App_NewWorkbook(ByVal wb As Workbook)

    End Sub
    Private Sub App_WorkbookBeforeSave(ByVal wb As Workbook, ByVal saveAsUI As Boolean, ByRef cancel As Boolean)

    End Sub

    Private Sub App_WorkbookBeforeClose(ByVal wb As Workbook, ByRef cancel As Boolean)

    End Sub
End Module
End Namespace
