Imports Microsoft.Office.Interop.Excel
Imports VelnoMex.Constant

Namespace VelnoMex
    ''' <summary>
    ''' The sheet navigation pane that NavPaneManager docks on the left: the open workbooks and
    ''' their sheets; a click activates the sheet.
    ''' </summary>
    Public Class navPane
        Inherits System.Windows.Forms.UserControl

        Friend WithEvents tvSheets As New System.Windows.Forms.TreeView With {.Dock = System.Windows.Forms.DockStyle.Fill, .HideSelection = False}
        Private _reportSize As Boolean = True

        Public Sub New()
            Controls.Add(tvSheets)
            RefreshWhileWbWsChange()
        End Sub

        ''' <summary>While off, size changes are not reported as a user resize.</summary>
        Public Sub EnableSizeChanged(enable As Boolean)
            _reportSize = enable
        End Sub

        ''' <summary>Lists the open workbooks and their sheets again, the active sheet selected.</summary>
        Public Sub RefreshWhileWbWsChange()
            tvSheets.BeginUpdate()
            tvSheets.Nodes.Clear()
            If GLB.xlApp IsNot Nothing Then
                For Each wb As Workbook In GLB.xlApp.Workbooks
                    Dim wbNode = tvSheets.Nodes.Add(wb.Name)
                    For Each sh As Object In wb.Sheets
                        Dim n = wbNode.Nodes.Add(CStr(sh.Name))
                        n.Tag = sh
                        If sh Is GLB.xlApp.ActiveSheet Then tvSheets.SelectedNode = n
                    Next
                    wbNode.Expand()
                Next
            End If
            tvSheets.EndUpdate()
        End Sub

        Private Sub tvSheets_NodeMouseClick(sender As Object, e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles tvSheets.NodeMouseClick
            If e.Node.Tag Is Nothing Then Exit Sub
            CType(e.Node.Tag.Parent, Workbook).Activate()
            e.Node.Tag.Activate()
        End Sub

        Protected Overrides Sub OnSizeChanged(e As EventArgs)
            MyBase.OnSizeChanged(e)
            If _reportSize Then NavigationPanes.NavPaneManager.OnPaneSizeChanged(Me)
        End Sub
    End Class
End Namespace
