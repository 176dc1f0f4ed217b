' Manages the custom task panes behind one ribbon toggle button. The constructor fixes the
' user-control type, title, dock side, width and whether each Excel window gets its own pane.
' ToggleBtn_Click either opens panes or disposes all of them. In multi-pane mode it opens one pane
' per window; otherwise it opens one for the active window. It then attaches or detaches the Excel
' application handlers and refreshes the button. While running, window activation adds panes for
' windows that lack one, and workbook closing removes the active window's pane. Hiding any pane
' turns the whole group off through ToggleBtn_Click(False), so m_Panes, IsRunning and the event
' wiring change together.
Imports VelnoMex.Constant
Imports VelnoMex.Utils

Partial Public Class CustomPaneGroup
    Public IsRunning As Boolean = False
    ''' <summary>
    ''' Becomes True on the first ToggleBtn_Click and is never reset, so RetPressed reports False
    ''' until the button has been clicked once.
    ''' </summary>
    Dim m_bBtnPressed As Boolean = False
    Dim m_bEnableMultiPane As Boolean = False
    ''' <summary>
    ''' Panes are keyed by the Hwnd of the Excel window they are attached to; GetPane and the event
    ''' handlers look them up by the active window's handle.
    ''' </summary>
    Protected m_Panes As New Dictionary(Of Integer, Microsoft.Office.Tools.CustomTaskPane)
    Private m_ToggleBtnName As String = ""
    Private m_UserControlType As Type = Nothing
    Private m_strTitle As String = ""
    Private m_eDockPosition As Microsoft.Office.Core.MsoCTPDockPosition = 0
    Private m_DefaultWidth As Integer = 200
    Protected m_bEvent As Boolean = False


    Public Sub New(tglBtnName As String, userControlType As Type, title As String, position As Microsoft.Office.Core.MsoCTPDockPosition, width As Integer, allowMultiPane As Boolean)
        m_ToggleBtnName = tglBtnName
        m_UserControlType = userControlType
        m_strTitle = title
        m_eDockPosition = position
        m_DefaultWidth = width
        ' Multi-pane mode needs both the caller's request and a True result from
        ' ExcelHelper.IsExcel2013More; otherwise a single pane is used.
        If allowMultiPane Then
            m_bEnableMultiPane = ExcelHelper.IsExcel2013More()
        Else
            m_bEnableMultiPane = allowMultiPane
        End If

        CommHelper.PR("" & m_bEnableMultiPane)
    End Sub


    ''' <summary>
    ''' 判断是否按下，理论和IsRunning 等价
    ''' </summary>
    ''' <returns></returns>
    Public Overridable Function RetPressed() As Boolean
        If (m_bBtnPressed) Then
            Return IsRunning
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' 点击功能区主按钮
    ''' </summary>
    ''' <param name="pressed"></param>
    ''' <returns></returns>
    Public Overridable Function ToggleBtn_Click(pressed As Boolean)
        ' With On Error Resume Next a failing statement, such as creating a pane, is skipped. The
        ' event wiring and the ribbon refresh below are still reached after an error.
        On Error Resume Next
        m_bBtnPressed = True
        IsRunning = pressed

        If (pressed) Then
            '打开所有
            If (m_bEnableMultiPane) Then
                For Each w As Microsoft.Office.Interop.Excel.Window In GLB.xlApp.Windows
                    ' Windows that already have a pane are skipped, so a repeated press only adds
                    ' panes for windows opened since.
                    If (Not m_Panes.ContainsKey(w.Hwnd)) Then
                        Dim pane As Microsoft.Office.Tools.CustomTaskPane = CreatePane(w)
                        m_Panes.Add(w.Hwnd, pane)
                    End If

                Next
            Else
                Dim hasone As Boolean = False
                ' A pane is created only when the dictionary is empty or its first entry holds
                ' Nothing.
                If (m_Panes.Count >= 1) Then
                    If (m_Panes.First.Value IsNot Nothing) Then
                        hasone = True
                    End If
                End If
                If (Not hasone) Then
                    '打开当前的pane
                    Dim w As Microsoft.Office.Interop.Excel.Window = GLB.xlApp.ActiveWindow
                    Dim pane As Microsoft.Office.Tools.CustomTaskPane = CreatePane(w)
                    m_Panes.Add(w.Hwnd, pane)
                End If

            End If
        Else
            ' Unpressing disposes every pane and empties the dictionary, so the next press starts
            ' from no panes.
            For Each kv As KeyValuePair(Of Integer, Microsoft.Office.Tools.CustomTaskPane) In m_Panes
                kv.Value.Dispose()
            Next
            m_Panes.Clear()
        End If

        If (IsRunning) Then
            StartExcelEvent()
        Else
            StopExcelEvent()
        End If

        ' Invalidating the control makes the ribbon query this button's state again.
        GLB.xlRibbonUI.InvalidateControl(m_ToggleBtnName)
    End Function

    ''' <summary>
    ''' 挂上 / 取下 Excel 事件处理（XL_* 方法）
    ''' </summary>
    Private Sub StartExcelEvent()
        ' Detaching first keeps each handler attached once even when the group is started
        ' repeatedly; removing a handler that is not attached does nothing.
        StopExcelEvent()
        AddHandler GLB.xlApp.WindowActivate, AddressOf Xl_WindowActivate
        AddHandler GLB.xlApp.SheetSelectionChange, AddressOf XL_SheetSelectionChange
        AddHandler GLB.xlApp.SheetActivate, AddressOf XL_SheetActivate
        AddHandler GLB.xlApp.NewWorkbook, AddressOf XL_NewWorkbook
        AddHandler GLB.xlApp.WorkbookOpen, AddressOf XL_WorkbookOpen
        AddHandler GLB.xlApp.WorkbookActivate, AddressOf XL_WorkbookActivate
        AddHandler GLB.xlApp.WorkbookDeactivate, AddressOf XL_WorkbookDeactivate
        AddHandler GLB.xlApp.WorkbookBeforeSave, AddressOf XL_WorkbookBeforeSave
        AddHandler GLB.xlApp.WorkbookBeforeClose, AddressOf XL_WorkbookBeforeClose
    End Sub

    Private Sub StopExcelEvent()
        RemoveHandler GLB.xlApp.WindowActivate, AddressOf Xl_WindowActivate
        RemoveHandler GLB.xlApp.SheetSelectionChange, AddressOf XL_SheetSelectionChange
        RemoveHandler GLB.xlApp.SheetActivate, AddressOf XL_SheetActivate
        RemoveHandler GLB.xlApp.NewWorkbook, AddressOf XL_NewWorkbook
        RemoveHandler GLB.xlApp.WorkbookOpen, AddressOf XL_WorkbookOpen
        RemoveHandler GLB.xlApp.WorkbookActivate, AddressOf XL_WorkbookActivate
        RemoveHandler GLB.xlApp.WorkbookDeactivate, AddressOf XL_WorkbookDeactivate
        RemoveHandler GLB.xlApp.WorkbookBeforeSave, AddressOf XL_WorkbookBeforeSave
        RemoveHandler GLB.xlApp.WorkbookBeforeClose, AddressOf XL_WorkbookBeforeClose
    End Sub

    Protected Overridable Sub Pane_VisibleChanged(sender As Object, e As EventArgs)

        Dim pane As Microsoft.Office.Tools.CustomTaskPane = sender

        ' Closing any single pane stops the whole group, disposing every pane and detaching the
        ' Excel events.
        If (Not pane.Visible) Then
            ToggleBtn_Click(False)
        End If

        GLB.xlRibbonUI.InvalidateControl(m_ToggleBtnName)
    End Sub

    Protected Overridable Function GetPane(w As Microsoft.Office.Interop.Excel.Window) As Microsoft.Office.Tools.CustomTaskPane
        On Error Resume Next

        Dim result As Microsoft.Office.Tools.CustomTaskPane = Nothing

        ' Returns Nothing when the window has no pane in this group.
        If (m_Panes.TryGetValue(w.Hwnd, result)) Then
            Return result
        End If

        Return Nothing
    End Function

    Protected Overridable Function CreatePane(wnd As Microsoft.Office.Interop.Excel.Window) As Microsoft.Office.Tools.CustomTaskPane
        On Error Resume Next

        ' The control type needs a parameterless constructor; if creation fails the error is
        ' logged and no pane is made.
        Dim uc As System.Windows.Forms.UserControl = Activator.CreateInstance(m_UserControlType)

        If (uc Is Nothing) Then
            Log.Err(Err.Description)
            Return Nothing
        End If

        Dim iWid As Integer = uc.Width + 10

        ' The pane is bound to the given window, then shown and sized with the width and dock
        ' position passed to the constructor.
        Dim pane As Microsoft.Office.Tools.CustomTaskPane = CustomPanesMag.AddPane(uc, m_strTitle, wnd)
        pane.Visible = True
        pane.Width = m_DefaultWidth
        pane.DockPosition = m_eDockPosition

        ' This subscription is what lets a user closing this pane switch the whole group off.
        AddHandler pane.VisibleChanged, AddressOf Pane_VisibleChanged

        Return pane
    End Function

    ''' <summary>Runs the action now on a visible pane, on a hidden one the first time it is shown.</summary>
    Protected Shared Sub WhenShown(pane As Microsoft.Office.Tools.CustomTaskPane, action As Action)
        If pane.Visible Then
            action()
            Return
        End If
        ' onShown starts as Nothing so the lambda can refer to itself and detach after the first
        ' time the pane becomes visible; hide events before that are ignored.
        Dim onShown As EventHandler = Nothing
        onShown = Sub(s, e)
                      If Not pane.Visible Then Return
                      RemoveHandler pane.VisibleChanged, onShown
                      action()
                  End Sub
        AddHandler pane.VisibleChanged, onShown
    End Sub

#Region "Excel事件"
    Protected Overridable Sub Xl_WindowActivate(Wb As Microsoft.Office.Interop.Excel.Workbook, wn As Microsoft.Office.Interop.Excel.Window)
        On Error Resume Next

        ' Acts only while running and in multi-pane mode. It looks up GLB.xlApp.ActiveWindow
        ' rather than the wn argument and gives that window a pane if it has none.
        If (Not Me.IsRunning) Then Return
        If (Not m_bEnableMultiPane) Then Return

        Dim pane As Microsoft.Office.Tools.CustomTaskPane = Me.GetPane(GLB.xlApp.ActiveWindow)

        If (pane Is Nothing) Then
            '创建模式窗口
            Dim w As Microsoft.Office.Interop.Excel.Window = GLB.xlApp.ActiveWindow
            Dim newPane As Microsoft.Office.Tools.CustomTaskPane = Me.CreatePane(w)
            Me.m_Panes.Add(w.Hwnd, newPane)
        End If
    End Sub

    ''' <summary>
    ''' These are empty overridable hooks for derived classes. They receive events only between
    ''' StartExcelEvent and StopExcelEvent.
    ''' </summary>
    Protected Overridable Sub XL_SheetSelectionChange(sh As Object, target As Microsoft.Office.Interop.Excel.Range)
        On Error Resume Next

    End Sub

    Protected Overridable Sub XL_SheetActivate(sh As Object)
        On Error Resume Next

    End Sub

    Protected Overridable Sub XL_NewWorkbook(Wb As Microsoft.Office.Interop.Excel.Workbook)

    End Sub

    Protected Overridable Sub XL_WorkbookOpen(Wb As Microsoft.Office.Interop.Excel.Workbook)

    End Sub


    Protected Overridable Sub XL_WorkbookActivate(wb As Microsoft.Office.Interop.Excel.Workbook)

    End Sub

    Protected Overridable Sub XL_WorkbookDeactivate(Wb As Microsoft.Office.Interop.Excel.Workbook)

    End Sub

    Protected Overridable Sub XL_WorkbookBeforeSave(wb As Microsoft.Office.Interop.Excel.Workbook, SaveAsUI As Boolean, ByRef cancel As Boolean)

    End Sub

    Protected Overridable Sub XL_WorkbookBeforeClose(wb As Microsoft.Office.Interop.Excel.Workbook, ByRef cancel As Boolean)
        On Error Resume Next

        If (Not Me.IsRunning) Then Return
        If (Not m_bEnableMultiPane) Then Return

        ' The active window's pane is disposed and its key removed so m_Panes keeps no pane for a
        ' closing window; in single-pane mode nothing happens.
        Dim w As Microsoft.Office.Interop.Excel.Window = GLB.xlApp.ActiveWindow

        Dim pane As Microsoft.Office.Tools.CustomTaskPane = Me.GetPane(w)

        If (pane IsNot Nothing) Then
            pane.Dispose()
            Me.m_Panes.Remove(w.Hwnd)
        End If
    End Sub
#End Region

End Class
