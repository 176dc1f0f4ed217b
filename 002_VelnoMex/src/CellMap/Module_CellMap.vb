' Shows and hides a cell-map task pane docked on the left of Excel and keeps it filled with the
' current selection. From Excel 2013 on, each window gets its own pane, which GetTaskPane creates
' on demand and caches by window handle; older versions share one pane held in thePane.
' ShowCellMapVisible records the wanted state, and it must run before IsCellMapVisible reports
' anything but False. The Excel event handlers then call RefreshDataCellMap, which copies that
' state and the stored width onto the active window's pane and refreshes its data. The width the
' user drags is saved through SaveCellWith and read back when the module loads.
Option Compare Text
Imports System.Windows.Forms
Imports VelnoMex
Imports VelnoMex.Component
Imports VelnoMex.Constant
Imports VelnoMex.Utils
Imports office = Microsoft.Office.Core

Namespace CellMap
Partial Module Module_CellMap
    ''' <summary>
    ''' The single pane for versions before 2013; from 2013 on, the pane GetTaskPane last returned,
    ''' which is the one SaveCellWith reads the width from.
    ''' </summary>
    Dim thePane As Microsoft.Office.Tools.CustomTaskPane = Nothing
    ''' <summary>
    ''' Panes per Excel window, keyed by the window's Hwnd; an entry is dropped only when hiding
    ''' finds its pane disposed.
    ''' </summary>
    Dim dictCustomTaskPanes As New Dictionary(Of Integer, Microsoft.Office.Tools.CustomTaskPane)
    ''' <summary>
    ''' The wanted visibility, applied to each window's pane as that window becomes active.
    ''' </summary>
    Dim bCellMapVisible As Boolean = False
    ''' <summary>
    ''' Stays False until ShowCellMapVisible first runs, so until then IsCellMapVisible reports
    ''' False without touching any pane.
    ''' </summary>
    Dim bGetSetting As Boolean = False
    ''' <summary>
    ''' Pane width in pixels: the saved setting, or 380 when none is saved or it can't be parsed.
    ''' </summary>
    Dim iWith As Integer = GetLastWith(380)

    Dim iRealWith As Integer = 0


    Dim bAddEvent As Boolean = False

    Sub TaskPaneVisibleChanged(ByVal sender As Object, ByVal e As EventArgs)
        Try
            ' Only older versions invalidate the ribbon control here, so Excel re-queries its
            ' state whenever the pane is shown or hidden.
            If VelnoMex.Component.ExcelHelper.IsExcel2013More() = False Then GLB.xlRibbonUI.InvalidateControl("idCellMap")
        Catch ex As Exception
            Log.Err(ex.ToString())
        End Try
    End Sub

    ''' <summary>
    ''' 当单元格映射是否显示
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function IsCellMapVisible() As Boolean
        Try
            If bGetSetting = False Then Return False
            ' From 2013 on this asks the active window's pane, and GetTaskPane creates that pane
            ' if the window has none yet.
            If VelnoMex.Component.ExcelHelper.IsExcel2013More() Then
                Dim pane = GetTaskPane()
                If pane Is Nothing Then Return False
                Return pane.Visible
            ElseIf thePane IsNot Nothing Then
                Return thePane.Visible
            End If
            Return False
        Catch ex As Exception
            Log.Err(ex.ToString())
            Return False
        End Try
    End Function

    Sub ShowCellMapVisible(bShow As Boolean)
        Try
            bGetSetting = True
            bCellMapVisible = bShow

            If VelnoMex.Component.ExcelHelper.IsExcel2013More() Then
                RefreshCellMap()
            Else
                RefreshCellMapOld()
            End If

        Catch ex As Exception
            Log.Err($"单元格映射,显示Taskpane,未知错误.{ex.ToString()}")
        End Try
    End Sub

    Private Sub RefreshDataCellMap()
        Try
            Dim panel As CellMapPanel = Nothing
            ' Copies the stored visibility and width onto the active window's pane, so a window
            ' switched to after toggling matches the others before its data is refreshed.
            If VelnoMex.Component.ExcelHelper.IsExcel2013More() Then
                Dim p = GetTaskPane()
                If p Is Nothing Then Exit Sub
                p.Visible = bCellMapVisible
                p.Width = iWith
                panel = CustomPanesMag.GetUserControl(p)

            Else
                If thePane IsNot Nothing Then
                    panel = CustomPanesMag.GetUserControl(thePane)
                End If
            End If
            If panel IsNot Nothing Then
                ' The panel is rebuilt from the application's current selection, which need not be
                ' a range.
                panel.RefreshData(GLB.xlApp.Selection)
            End If


        Catch ex As Exception
            Log.Err(ex.ToString())
        End Try
    End Sub

    Private Function GetTaskPane() As Microsoft.Office.Tools.CustomTaskPane
        Try
            Dim ap As Microsoft.Office.Interop.Excel.Window = GLB.xlApp.ActiveWindow
            Dim p As Microsoft.Office.Tools.CustomTaskPane = Nothing

            ' Windows are told apart by Hwnd. A window seen for the first time gets a new
            ' CellMapPanel docked left, cached and hooked to TaskPaneVisibleChanged. Any failure,
            ' such as there being no active window, lands in the catch and returns Nothing.
            If dictCustomTaskPanes.TryGetValue(ap.Hwnd, p) = False Then
                Dim panel As New CellMapPanel()
                p = CustomPanesMag.AddPane(panel, Language.CellMapTitle(), ap)
                If p Is Nothing Then Return Nothing
                p.DockPosition = Microsoft.Office.Core.MsoCTPDockPosition.msoCTPDockPositionLeft

                dictCustomTaskPanes.Add(ap.Hwnd, p)
                AddHandler p.VisibleChanged, AddressOf TaskPaneVisibleChanged
            End If
            ' Width is reapplied on every call, and thePane is pointed at this pane so
            ' SaveCellWith measures the active window's pane.
            p.Width = iWith
            thePane = p
            Return p
        Catch ex As Exception
            Log.Err($"单元格映射,获取Taskpane,未知错误.{ex.ToString()}")
            Return Nothing
        End Try
    End Function

    Private Sub RefreshCellMap()
        Try
            Dim p As Microsoft.Office.Tools.CustomTaskPane = GetTaskPane()
            p.Visible = bCellMapVisible
            ' Width is set only when showing.
            If bCellMapVisible Then p.Width = iWith
            p = Nothing
            ' Hiding goes to every window's pane, not just the active one. A pane whose window was
            ' closed went with it (disposed), so its entry is dropped instead.
            If bCellMapVisible = False Then
                ' ToList iterates a copy, since removing entries while enumerating the dictionary
                ' itself would throw.
                For Each kv In dictCustomTaskPanes.ToList()
                    Try
                        If kv.Value IsNot Nothing Then kv.Value.Visible = False
                    Catch ex As ObjectDisposedException
                        dictCustomTaskPanes.Remove(kv.Key)
                    End Try
                Next
            End If

            ' Event hooks are toggled to match the new visibility.
            If bCellMapVisible Then
                AddEvent()
            Else
                RemoveEvent()
            End If
        Catch ex As Exception
            Log.Err($"单元格映射,显示Taskpane,未知错误.{ex.ToString()}")
            CommHelper.MSGTT(CStr(ResText.FormatArray(Language.SheetRes(), "调用Taskpane出错,{0}", ex.Message)), MsgBoxStyle.OkOnly, "提示")
        End Try
    End Sub

    Private Sub RefreshCellMapOld()
        Try
            If bCellMapVisible Then
                ' The single pane is created on first show and reused after that; hiding only
                ' makes it invisible.
                If thePane Is Nothing Then
                    Dim panel As New CellMapPanel()
                    thePane = CustomPanesMag.AddPane(panel, Language.CellMapTitle(), GLB.xlApp.ActiveWindow)
                    If thePane Is Nothing Then Exit Sub
                    thePane.DockPosition = Microsoft.Office.Core.MsoCTPDockPosition.msoCTPDockPositionLeft

                    AddHandler thePane.VisibleChanged, AddressOf TaskPaneVisibleChanged
                End If
                thePane.Visible = True
                thePane.Width = iWith
            Else
                If thePane IsNot Nothing Then
                    thePane.Visible = False
                End If
            End If
            If bCellMapVisible Then
                AddEvent()
            Else
                RemoveEvent()
            End If
        Catch ex As Exception
            Log.Err($"单元格映射,显示Taskpane,未知错误.{ex.ToString()}")
            CommHelper.MSGTT(CStr(ResText.FormatArray(Language.SheetRes(), "调用Taskpane出错,{0}", ex.Message)), MsgBoxStyle.OkOnly, "提示")
        End Try
    End Sub

    Sub SaveCellWith()
        Try
            ' A zero width is reloaded from the setting before the comparison.
            If iWith = 0 Then iWith = GetLastWith(380)
            If thePane Is Nothing Then Exit Sub
            iRealWith = thePane.Width
            ' Saves only a positive width that differs from the stored one. With iWith at 380 and
            ' the pane dragged to 420, iWith becomes 420 and "420" is saved; an unchanged 380
            ' writes nothing.
            If iRealWith > 0 And (iRealWith <> iWith) Then
                iWith = iRealWith
                SaveLastWith(iWith)
            End If
        Catch ex As Exception
            Log.Err($"SaveCell,未知错误.{ex.ToString()}")
        End Try
    End Sub

    Private Function GetLastWith(value As Integer) As Integer
        Try
            ' Reads section CellMap, key With, and a blank value gives the passed default. A
            ' non-numeric value makes Convert.ToInt32 throw, and the catch also returns the
            ' default, so "abc" with a default of 380 yields 380.
            Dim svalue As String = VelnoMex.Component.AppSettingHelper.GetValue("CellMap", "With", "")
            If svalue.Trim() = "" Then
                CommHelper.PR("CellMap，没有已保存的Width")
                Return value
            Else
                CommHelper.PR("CellMap，Width=" & svalue)
                Return Convert.ToInt32(svalue)
            End If

        Catch ex As Exception
            Log.Err($"GetLastWith,未知错误.{ex.ToString()}")
            Return value
        End Try
    End Function



    Private Sub SaveLastWith(value As Integer)
        CommHelper.PR("CellMap,保存Width=" & value)
        ' Zero or negative widths are not written.
        If value > 0 Then VelnoMex.Component.AppSettingHelper.SetValue("CellMap", "With", value.ToString())
    End Sub

    ''' <summary>
    ''' Window activation, sheet activation and selection change all lead into RefreshDataCellMap.
    ''' </summary>
    Private Sub xlApp_WindowActivate(Wb As Microsoft.Office.Interop.Excel.Workbook, Wn As Microsoft.Office.Interop.Excel.Window)
        RefreshDataCellMap()
    End Sub

    Private Sub xlApp_SheetSelectionChange(Sh As Object, Target As Microsoft.Office.Interop.Excel.Range)
        RefreshDataCellMap()
    End Sub

    Private Sub XlApp_SheetActivate(Sh As Object)
        RefreshDataCellMap()
    End Sub

    Private Sub xlApp_WorkbookDeactivate(ByVal Wb As Microsoft.Office.Interop.Excel.Workbook, ByRef Cancel As Boolean)

        ' From Excel 2013 on, with the reference cleared, SaveCellWith does nothing until a
        ' refresh sets thePane again; older versions keep their single pane.
        If VelnoMex.Component.ExcelHelper.IsExcel2013More() Then thePane = Nothing
    End Sub
End Module
End Namespace
