Imports System.Runtime.InteropServices
Imports WorkbookBackup

Namespace VelnoMex
    ''' <summary>
    ''' The add-in's automation object (COMAddIn.Object). The undo macro that BackupManager
    ''' registers with Application.OnUndo calls VelnoMex_UndoCall, which puts the last backup back.
    ''' </summary>
    <ComVisible(True)>
    <ClassInterface(ClassInterfaceType.None)>
    Public Class AddInUtilities
        Implements IAddInUtilities

        ''' <summary>No source to import is named anywhere in the add-in, so there is nothing to do.</summary>
        Public Sub ImportData() Implements IAddInUtilities.ImportData
        End Sub

        Public Function VelnoMex_UndoCall() As Object Implements IAddInUtilities.VelnoMex_UndoCall
            BackupManager.Restore()
            Return True
        End Function
    End Class
End Namespace
