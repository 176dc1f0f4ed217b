Imports VelnoMex.Utils
Imports VelnoMex.Constant
Imports Microsoft.Office.Core

Namespace CommandBarHandlers
    Friend Module CommandBarActions
        Public Buttons As List(Of CommandBarButton)

        ''' <summary>
        ''' Reads the command key from the button's Tag and loads the command catalog if it is still
        ''' empty. It then runs the command and, when the command reports it was handled, clears
        ''' RemovePersonalInformation on the active workbook.
        ''' </summary>
        Public Sub OnButtonClick(Ctrl As CommandBarButton, ByRef CancelDefault As Boolean)
            ' Any error, such as no active workbook at the property set, is ignored and execution
            ' simply moves on to the next line.
            On Error Resume Next
            Dim tag As String = Ctrl.Tag
            CommHelper.PR("" & tag)
            ' The catalog is filled only while it has no items, so just the first click pays the
            ' loading cost.
            If Not (CommandCatalog.CommandList.Items.Count > 0) Then
                CommandCatalog.CommandList.LoadItems()
            End If
            Dim handled As Boolean = CommandExecution.CommandRunner.Execute(tag)
            If handled Then
                GLB.xlApp.ActiveWorkbook.RemovePersonalInformation = False
            End If
        End Sub

        ''' <summary>
        ''' Follows the same steps as OnButtonClick, for buttons placed on menus.
        ''' </summary>
        Public Sub OnMenuButtonClick(Ctrl As CommandBarButton, ByRef CancelDefault As Boolean)
            On Error Resume Next
            Dim tag As String = Ctrl.Tag
            CommHelper.PR("" & tag)
            If Not (CommandCatalog.CommandList.Items.Count > 0) Then
                CommandCatalog.CommandList.LoadItems()
            End If
            Dim handled As Boolean = CommandExecution.CommandRunner.Execute(tag)
            If handled Then
                GLB.xlApp.ActiveWorkbook.RemovePersonalInformation = False
            End If
        End Sub
    End Module
End Namespace
