' Shows a file-manager task pane in Excel. Versions outside 12–14 get one pane per window, cached
' in m_dic and created on first request; other versions use the single m_FileManagerPane. The
' pane's visibility drives the ribbon button's pressed state.
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Tools
Imports VelnoMex.Constant.GLB

Partial Module FileMag

    ''' <summary>
    ''' When a per-window pane is hidden, this clears bRuning and calls FileManager_Show2013.
    ''' Otherwise it invalidates the ribbon button so its pressed state is read again.
    ''' </summary>
    Private Sub FileManagerPane_VisibleChanged(sender As Object, e As System.EventArgs)
        If isExcel2013More() Then
            With GetCurrentPanel2013()
                If Not .Visible Then
                    bRuning = False
                    FileManager_Show2013()
                End If
            End With
        Else
            xlRibbonUI.InvalidateControl("btn_fileMag")
        End If
    End Sub

    ''' <summary>
    ''' Returns False until bClicked is set, and also when the shared pane has not been created.
    ''' </summary>
    Public Function FileManager_RetPressed() As Boolean
        If Not bClicked Then
            Return False
        End If
        If isExcel2013More() Then
            Return GetCurrentPanel2013.Visible
        Else
            If m_FileManagerPane Is Nothing Then
                Return False
            Else
                Return m_FileManagerPane.Visible
            End If
        End If
    End Function

    Private Function GetCurrentPanel2013() As CustomTaskPane
        Dim xl As Window = xlApp.ActiveWindow
        Dim Retval As CustomTaskPane = Nothing

        ' Looks panes up by the active window's handle, so the pane is added, docked left and
        ' sized only the first time for each window.
        If Not m_dic.TryGetValue(xl.Hwnd, Retval) Then
            Dim pane As New FilePane
            Retval = Component.CustomPanesMag.AddPane(pane, "文件管理器", xl)
            Retval.DockPosition = MsoCTPDockPosition.msoCTPDockPositionLeft
            Retval.Width = 280

            m_dic.Add(xl.Hwnd, Retval)
            AddHandler Retval.VisibleChanged, AddressOf FileManagerPane_VisibleChanged

            ' Navigates only when the active workbook exists on disk; an unsaved workbook has no
            ' file to locate.
            If IO.File.Exists(xlApp.ActiveWorkbook.FullName) Then
                pane.GetIntoCurrentDir()
            End If
        Else
        End If
        Return Retval
    End Function

    Private Function isExcel2013More()
        Dim Version As Double = Convert.ToDouble(xlApp.Version)
        ' Gives True below 12 or above 14; for example "15.0" gives True and "14.0" gives False.
        If Version < 12 Or Version > 14 Then
            Return True
        Else
            Return False
        End If
    End Function

End Module
