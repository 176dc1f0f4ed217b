' Shows and hides a left-docked navigation task pane in Excel and keeps its width consistent and
' persisted. When IsExcel2013More is true it keeps one pane per Excel window, keyed by window
' handle and created on demand by GetActiveWindowPane; otherwise it keeps a single pane in
' _singlePane. SetNavPaneVisible records the wanted state, applies it in the matching mode and
' hooks or unhooks Excel events, whose window and sheet activation handlers call
' RefreshActivePane. The width is read once from the registry (default 180) and applied to each
' new pane. A user resize is saved, and in per-window mode it is copied to the other panes by a
' short-lived background thread that hands the work back to the pane's UI thread.
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Tools
Imports VelnoMex
Imports VelnoMex.Constant

Namespace NavigationPanes
    Partial Module NavPaneManager
        ''' <summary>
        ''' Used only when IsExcel2013More is false; created the first time the pane is shown and
        ''' only hidden afterwards, never replaced.
        ''' </summary>
        Private _singlePane As CustomTaskPane = Nothing
        ''' <summary>
        ''' Keyed by the window's Hwnd converted to Integer, so each Excel window gets at most one
        ''' pane; filled by GetActiveWindowPane.
        ''' </summary>
        Private _windowPanes As New Dictionary(Of Integer, CustomTaskPane)()

        ''' <summary>
        ''' Last value passed to SetNavPaneVisible; the apply methods and RefreshActivePane read it
        ''' rather than the panes' own Visible state.
        ''' </summary>
        Private _wantVisible As Boolean = False
        ''' <summary>
        ''' Stays False until the first SetNavPaneVisible call, so IsNavPaneVisible answers False
        ''' before then without creating a pane.
        ''' </summary>
        Private _initialized As Boolean = False
        Public _isDisabled As Boolean = False

        ''' <summary>
        ''' Attached to every pane created here; in single-pane mode it invalidates the ribbon
        ''' control "fftaskpane" so its state is queried again, while in per-window mode it only
        ''' logs.
        ''' </summary>
        Private Sub OnPaneVisibleChanged(ByVal sender As Object, ByVal e As EventArgs)
            DebugLog.DebugLog.Log("由于用户手动隐藏，任务窗格    1: ")

            If VelnoMex.Component.ExcelHelper.IsExcel2013More() Then
            Else
                GLB.xlRibbonUI.InvalidateControl("fftaskpane")
            End If
        End Sub

        ' 侧边栏必须存在
        Public Function IsNavPaneVisible() As Boolean
            If _initialized = False Then
                Return False
            End If

            If VelnoMex.Component.ExcelHelper.IsExcel2013More() Then
                ' GetActiveWindowPane creates a pane for the active window on a miss, so this
                ' query can add a dictionary entry.
                Return GetActiveWindowPane().Visible
            Else
                If (Not _singlePane Is Nothing) AndAlso _singlePane.Visible Then
                    Return True
                Else
                    Return False
                End If
            End If

        End Function

        Public Function SetNavPaneVisible(visible As Boolean)
            ' Any error in the steps below is skipped and execution continues with the next
            ' statement.
            On Error Resume Next
            _initialized = True
            _wantVisible = visible
            If VelnoMex.Component.ExcelHelper.IsExcel2013More() Then
                ApplyPanePerWindow()
            Else
                ApplySinglePane()
            End If
        End Function

        Public Function ApplySinglePane()

            On Error Resume Next
            ' On first show the pane is built with EnableSizeChanged(False) before it is added and
            ' sized and EnableSizeChanged(True) after, then docked left at the stored width.
            If _wantVisible = True Then
                If _singlePane Is Nothing Then
                    Dim newPane As navPane = New navPane() ' CustomTaskPane
                    newPane.EnableSizeChanged(False)
                    _singlePane = GLB.Addin.CustomTaskPanes.Add(
                                                        newPane,
                                                        "fftaskpane",
                                                        CType(GLB.xlApp,
                                                        Microsoft.Office.Interop.Excel._Application).ActiveWindow)

                    _singlePane.DockPosition = MsoCTPDockPosition.msoCTPDockPositionLeft
                    EnsurePaneWidthLoaded()
                    ApplyPaneWidth(_singlePane)
                    newPane.EnableSizeChanged(True)
                    AddHandler _singlePane.VisibleChanged, AddressOf OnPaneVisibleChanged

                End If
                _singlePane.Visible = True
            Else
                If Not _singlePane Is Nothing Then
                    _singlePane.Visible = False
                End If
            End If

            ' Excel events stay hooked only while the pane is wanted, so activation handlers can
            ' bring the pane along to the new window or sheet.
            If _wantVisible Then
                HookExcelEvents()
            Else
                UnhookExcelEvents()
            End If
        End Function

        ''' <summary>
        ''' Showing affects only the active window's pane; other windows get theirs through
        ''' RefreshActivePane when they are activated.
        ''' </summary>
        Public Function ApplyPanePerWindow()

            On Error Resume Next
            Dim pan As CustomTaskPane = GetActiveWindowPane()
            If _wantVisible = True Then
                pan.Visible = True
            Else
                pan.Visible = False
            End If
            pan = Nothing

            ' Hiding covers every stored pane, not just the active one, so no window keeps an open
            ' pane.
            If _wantVisible = False Then
                For Each windowPane As CustomTaskPane In _windowPanes.Values
                    If Not windowPane Is Nothing Then
                        windowPane.Visible = False
                    End If
                Next
            End If

            If _wantVisible Then
                HookExcelEvents()
            Else
                UnhookExcelEvents()
            End If
        End Function

        ''' <summary>
        ''' Runs on window and sheet activation and does nothing while the pane is not wanted. In
        ''' per-window mode it makes the active window's pane visible, creating it for a window seen
        ''' for the first time, then asks the navPane to refresh for the new workbook or sheet.
        ''' </summary>
        Private Sub RefreshActivePane()
            If _wantVisible = False Then
                Exit Sub
            End If
            DebugLog.DebugLog.Log("wblist")
            If VelnoMex.Component.ExcelHelper.IsExcel2013More() Then
                Dim activePane As CustomTaskPane = GetActiveWindowPane()
                activePane.Visible = True
                Dim paneControl As navPane = DirectCast(activePane.Control, navPane)
                If paneControl IsNot Nothing Then paneControl.RefreshWhileWbWsChange()
                activePane = Nothing
            Else

                If _singlePane IsNot Nothing Then
                    Dim paneControl As navPane = DirectCast(_singlePane.Control, navPane)
                    If paneControl IsNot Nothing Then paneControl.RefreshWhileWbWsChange()
                End If
            End If
        End Sub

        ''' <summary>
        ''' Returns the stored pane for the active window, or builds, sizes, stores and subscribes a
        ''' new one with the same setup as the single pane.
        ''' </summary>
        Private Function GetActiveWindowPane() As CustomTaskPane
            On Error Resume Next
            Dim activeWindow As Window = CType(GLB.xlApp, Microsoft.Office.Interop.Excel._Application).ActiveWindow

            Dim pane As CustomTaskPane = Nothing
            ' Hwnd is read late-bound through CObj and narrowed with CInt; the Add below uses the
            ' same expression so lookups match.
            If _windowPanes.TryGetValue(CInt(CObj(activeWindow).Hwnd), pane) = False Then
                Dim newPane As navPane = New navPane() ' CustomTaskPane
                newPane.EnableSizeChanged(False)
                pane = GLB.Addin.CustomTaskPanes.Add(newPane, "fftaskpane", activeWindow)
                pane.DockPosition = MsoCTPDockPosition.msoCTPDockPositionLeft
                EnsurePaneWidthLoaded()
                ApplyPaneWidth(pane)
                newPane.EnableSizeChanged(True)
                _windowPanes.Add(CInt(CObj(activeWindow).Hwnd), pane)
                AddHandler pane.VisibleChanged, AddressOf OnPaneVisibleChanged
            Else
                Return pane
            End If

            Return pane
        End Function

        ''' <summary>
        ''' -1 means not read yet; once loaded it is the width given to every new pane.
        ''' </summary>
        Private _paneWidth As Integer = -1
        ''' <summary>
        ''' Last width written to the registry, -1 until the first save; equal widths skip saving
        ''' and syncing.
        ''' </summary>
        Private _savedWidth As Integer = -1
        Private _currentWidth As Integer = 0
        ''' <summary>
        ''' Pane the user dragged; SyncPaneWidths leaves it alone since it already has the new
        ''' width.
        ''' </summary>
        Private _resizedPane As CustomTaskPane = Nothing
        Private _syncThread As Threading.Thread = Nothing
        ''' <summary>
        ''' True while this module sets widths itself, so OnPaneSizeChanged ignores the size events
        ''' that causes.
        ''' </summary>
        Private _isSettingWidth As Boolean = False
        Private _suppressSizeChanged As Boolean = False
        ''' <summary>
        ''' Reads the registry only once; later updates come from SyncPaneWidths writing _paneWidth
        ''' directly.
        ''' </summary>
        Private Sub EnsurePaneWidthLoaded()
            On Error Resume Next
            If _paneWidth = -1 Then
                _paneWidth = ReadPaneWidth(180)
                DebugLog.DebugLog.Log("任务窗格左 传递宽度: " & _paneWidth.ToString())
            End If
        End Sub
        Private Sub ApplyPaneWidth(pane As CustomTaskPane)
            On Error Resume Next

            ' The flag brackets the assignment so a size change reported during it returns early
            ' in OnPaneSizeChanged.
            _isSettingWidth = True
            pane.Width = _paneWidth
            _isSettingWidth = False
            DebugLog.DebugLog.Log("任务窗格左 设置宽度: " & _paneWidth)
        End Sub

        ''' <summary>
        ''' Called by a navPane when its size changes; returns False on every path.
        ''' </summary>
        Public Function OnPaneSizeChanged(paneControl As navPane) As Boolean
            On Error Resume Next
            If _isSettingWidth Then
                Return False
            End If
            ' Single-pane mode needs no copying, only saving when the width differs from the last
            ' saved one.
            If VelnoMex.Component.ExcelHelper.IsExcel2013More() = False Then       ' 不是2013
                _currentWidth = _singlePane.Width
                If _currentWidth <> _savedWidth Then
                    _savedWidth = _currentWidth
                    SavePaneWidth(_currentWidth)
                End If
                Return False
            End If

            Dim result As Boolean
            Dim newWidth As Integer = 0
            ' Finds the pane hosting the control that reported the change by comparing window
            ' handles; with no match the width stays 0.
            For Each windowPane As CustomTaskPane In _windowPanes.Values
                If windowPane.Control.Handle = paneControl.Handle Then
                    newWidth = windowPane.Width

                    _resizedPane = windowPane
                    Exit For
                End If
            Next
            _currentWidth = newWidth
            If _savedWidth = _currentWidth Then
                Return False
            End If
            ' The copy runs on the UI thread after a short wait. For example, if the user
            ' drags one pane from 180 to 250, the other panes are then set to 250 and "250" is
            ' stored.
            _syncThread = New Threading.Thread(AddressOf DelayedSyncPaneWidths)
            ' Background so the thread cannot keep Excel's process alive; it only waits and hands
            ' work back.
            _syncThread.IsBackground = True
            _syncThread.Start(paneControl)
            DebugLog.DebugLog.Log("其他任务窗格 启动线程")

            Return result
        End Function

        ''' <summary>
        ''' Runs on the worker thread: the 100 ms sleep lets the drag settle, then BeginInvoke runs
        ''' SyncPaneWidths on the thread that owns the pane control, as WinForms requires.
        ''' </summary>
        Private Sub DelayedSyncPaneWidths(paneControl As Object)
            On Error Resume Next
            System.Threading.Thread.Sleep(100)
            DirectCast(paneControl, navPane).BeginInvoke(New Action(AddressOf SyncPaneWidths))
        End Sub

        Private Sub SyncPaneWidths()
            On Error Resume Next
            ' A second queued sync finds the width already saved and returns.
            If _savedWidth = _currentWidth Then
                Return
            End If
            ' Set before resizing the other panes so their own size events do not start further
            ' sync threads.
            _isSettingWidth = True
            For Each windowPane As CustomTaskPane In _windowPanes.Values
                If windowPane Is _resizedPane Then
                    DebugLog.DebugLog.Log("跳过 当前任务窗格")
                    Continue For
                End If

                If windowPane Is Nothing Then
                    Continue For
                End If

                If windowPane.Width <> _currentWidth Then
                    windowPane.Width = _currentWidth
                End If
            Next
            ' After this, new panes also open at the new width, because _paneWidth is already
            ' loaded and EnsurePaneWidthLoaded will not reload it.
            _savedWidth = _currentWidth
            _isSettingWidth = False
            SavePaneWidth(_currentWidth)
            _paneWidth = _currentWidth

            DebugLog.DebugLog.Log("线程 其他任务窗格 设置宽度")
        End Sub
        ''' <summary>
        ''' Window and sheet activation are the only handlers here that act; both just call
        ''' RefreshActivePane.
        ''' </summary>
        Private Sub OnWindowActivate(wb As Microsoft.Office.Interop.Excel.Workbook, wn As Microsoft.Office.Interop.Excel.Window)
            On Error Resume Next
            RefreshActivePane()
        End Sub

        ''' <summary>
        ''' Returns at once, so selection changes never touch the pane.
        ''' </summary>
        Private Sub OnSheetSelectionChange(sh As Object, target As Microsoft.Office.Interop.Excel.Range)
            On Error Resume Next

            Return
        End Sub


        Private Sub OnSheetActivate(sh As Object)
            On Error Resume Next

            RefreshActivePane()
        End Sub

        ''' <summary>
        ''' This and the workbook handlers below all return without acting; the pane follows the
        ''' user only through window and sheet activation.
        ''' </summary>
        Private Sub OnWorkbookOpen(wb As Microsoft.Office.Interop.Excel.Workbook)
            Return
        End Sub

        Private Sub OnNewWorkbook(wb As Microsoft.Office.Interop.Excel.Workbook)
            Return
        End Sub

        Private Sub OnWorkbookActivate(wb As Microsoft.Office.Interop.Excel.Workbook)
            On Error Resume Next

            Return
        End Sub


        Private Sub OnWorkbookDeactivate(wb As Microsoft.Office.Interop.Excel.Workbook)

            Return
        End Sub

        Private Sub OnWorkbookBeforeSave(wb As Microsoft.Office.Interop.Excel.Workbook, saveAsUI As Boolean, ByRef cancel As Boolean)
            Return
        End Sub


        Private Sub OnWorkbookBeforeClose(wb As Microsoft.Office.Interop.Excel.Workbook, ByRef cancel As Boolean)
            Return
        End Sub

        ''' <summary>
        ''' Reads value "nav-width" under Software\VelnoMex; a blank or whitespace-only stored value
        ''' gives defaultWidth, otherwise the text is parsed as an Int32.
        ''' </summary>
        Private Function ReadPaneWidth(defaultWidth As Integer) As Integer
            On Error Resume Next
            Dim storedWidth As String = RegistryHelper.GetValue("Software\VelnoMex", "nav-width", "")
            If storedWidth.Trim() = "" Then
                DebugLog.DebugLog.Log("rdxk")

                Return defaultWidth
            Else
                DebugLog.DebugLog.Log("rdrs" & storedWidth)

                Return Convert.ToInt32(storedWidth)
            End If

        End Function

        Private Sub SavePaneWidth(width As Integer)
            On Error Resume Next

            DebugLog.DebugLog.Log("srsvxk" & width)
            ' Zero or negative widths are not stored; for example, a resize whose pane was not
            ' found measures 0 and leaves the saved width unchanged.
            If width <= 0 Then
                Exit Sub
            End If
            RegistryHelper.SetValue("Software\VelnoMex", "nav-width", width.ToString())
        End Sub


    End Module
End Namespace
