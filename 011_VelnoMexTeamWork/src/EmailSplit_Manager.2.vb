' Tracks the email split custom task pane and reports its state to the ribbon.
' ExcelSplit_RetPressed returns False until bClickedOnce is set, and after that follows
' m_Pane.Visible. Pane_VisibleChanged makes the ribbon button refresh, and on each show it
' initializes the hosted EmailSplit_Pane. The workbook event handlers have empty bodies.
Imports office = Microsoft.Office.Core
Imports Excel = Microsoft.Office.Interop.Excel
Imports VelnoMex.Utils
Imports VelnoMex.Constant
Imports VelnoMex.Component
Imports VelnoMex.Component.CustomPanesMag

Module EmailSplit_Manager

#Region "GLOBAL VARIABLES ============================="

    Private m_Pane As Microsoft.Office.Tools.CustomTaskPane = Nothing
    ''' <summary>
    ''' While False, ExcelSplit_RetPressed reports not pressed even if the pane exists and is
    ''' visible.
    ''' </summary>
    Private bClickedOnce As Boolean = False
    Private m_bEvent As Boolean = False

#End Region

    '--------------------------------------------------------------------------
    '  Purpose : Return true when the split pane has been opened and is visible
    '--------------------------------------------------------------------------
    Public Function ExcelSplit_RetPressed() As Boolean

        If bClickedOnce = False Then
            Return False
        Else
            ' A missing pane after the first click is still reported as not pressed.
            If Not m_Pane Is Nothing Then
                Return m_Pane.Visible
            End If

            Return False
        End If
    End Function

    '--------------------------------------------------------------------------
    '  Purpose : Refresh the ribbon button and initialize the pane when it is shown
    '--------------------------------------------------------------------------
    Private Sub Pane_VisibleChanged(sender As Object, e As EventArgs)

        ' Invalidating the control makes the ribbon ask for the button's state again, so it
        ' follows the pane on both show and hide.
        GLB.xlRibbonUI.InvalidateControl("btn_Email_Split")

        If Not m_Pane Is Nothing Then
            If m_Pane.Visible = True Then

                ' DirectCast throws if the hosted control is not an EmailSplit_Pane. DoInit runs
                ' every time the pane becomes visible, not only the first time.
                Dim pnl As EmailSplit_Pane = DirectCast(CustomPanesMag.GetUserControl(m_Pane), EmailSplit_Pane)
                pnl.DoInit()
            End If
        End If
    End Sub

#Region "Events of Excel ============================="

    Private Sub XL_NewWorkbook(ByVal Wb As Excel.Workbook)


    End Sub

    Private Sub XL_WorkbookOpen(ByVal Wb As Excel.Workbook)

    End Sub

    Private Sub XL_WorkbookDeactivate(ByVal Wb As Excel.Workbook)

    End Sub

    Private Sub XL_WorkbookBeforeSave(ByVal wb As Excel.Workbook, ByVal SaveAsUI As Boolean, ByRef cancel As Boolean)

    End Sub

    Private Sub XL_WorkbookBeforeClose(ByVal wb As Excel.Workbook, ByRef cancel As Boolean)

    End Sub

#End Region

End Module
