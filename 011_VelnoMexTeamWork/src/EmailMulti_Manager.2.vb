' Keeps a ribbon toggle button in step with a custom task pane. The button reads as pressed only
' while the pane exists and is visible, and the pane's user control is initialized each time it is
' shown.
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Tools
Imports VelnoMex.Component
Imports VelnoMex.Constant

Module EmailMulti_Manager

    Private m_Pane As CustomTaskPane = Nothing
    Private bClickedOnce As Boolean = False
    Private m_bEvent As Boolean = False

    '#########Ribbon Interface###########
    Public Function ExcelMulti_RetPressed() As Boolean
        ' Until this flag is set, the button reads as unpressed even if a pane is open.
        If bClickedOnce = False Then
            Return False
        End If
        If m_Pane IsNot Nothing Then
            Return m_Pane.Visible
        End If
        Return False
    End Function

    Private Sub Pane_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Invalidating makes the ribbon query ExcelMulti_RetPressed again, so the button follows
        ' each show or hide.
        GLB.xlRibbonUI.InvalidateControl("btn_Email_Multi")
        If m_Pane IsNot Nothing Then
            If m_Pane.Visible Then
                Dim p As EmailMulti_Pane = CustomPanesMag.GetUserControl(m_Pane)
                ' Runs on every show, not just the first.
                p.DoInit()
            End If
        End If
    End Sub

#Region "Excel Events"
    Private Sub XL_NewWorkbook(ByVal Wb As Workbook)

    End Sub

    Private Sub XL_WorkbookOpen(ByVal Wb As Workbook)

    End Sub

    Private Sub XL_WorkbookDeactivate(ByVal Wb As Workbook)

    End Sub

    Private Sub XL_WorkbookBeforeSave(ByVal wb As Workbook, ByVal SaveAsUI As Boolean, ByRef cancel As Boolean)

    End Sub

    Private Sub XL_WorkbookBeforeClose(ByVal wb As Workbook, ByRef cancel As Boolean)

    End Sub

#End Region
 
End Module
