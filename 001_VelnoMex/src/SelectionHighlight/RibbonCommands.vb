' Toggles a fill highlight on the current Excel selection from a ribbon toggle button, and opens
' the settings form for it. The toggle callback ignores the pressed state and always calls
' ClearHighlightedCells, while IsHighlightPressed always reports False, so the button never stays
' down and each click decides whether to add or remove from the cells themselves.
' ClearHighlightedCells reads the shared Excel application and highlight color from other modules.
' When backups are enabled, it brackets its change with a format backup and an undo entry.
Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices

Namespace SelectionHighlight
Module RibbonCommands
    
    Public Sub OnHighlightToggled(ByVal control As Microsoft.Office.Core.IRibbonControl, ByVal pressed As Boolean)
        
        ClearHighlightedCells()
    End Sub
    
    Public Function IsHighlightPressed() As Boolean
        Return False
    End Function
    
    Public Sub ShowPasteDialog()
        Dim hlForm As VelnoMex.HL_Form = New VelnoMex.HL_Form
        hlForm.ShowDialog()
    End Sub
    
    Public Function ClearHighlightedCells() As Boolean
        ' Errors from any COM call below are ignored and the next statement runs.
        On Error Resume Next
        
        If AddInGlobals.AddInState._excelApp.WindowState = Microsoft.Office.Interop.Excel.XlWindowState.xlMinimized Then
            Return False
        End If
        ' Acts only when Excel owns the foreground window, so nothing changes while another window
        ' is active.
        If Not WindowUtils.WindowHandles.GetForegroundWindow() = AddInGlobals.AddInState._excelApp.Hwnd Then
            Return False
        End If
        
        If AddInGlobals.AddInState._excelApp.ActiveSheet Is Nothing Then
            Dialogs.MessageDialogs.ShowMessage(Resources.StringTable.GetString(17350), MsgBoxStyle.OkOnly, Resources.StringTable.GetString(186))
            Return False
        End If
        Dim range As Microsoft.Office.Interop.Excel.Range = CType(AddInGlobals.AddInState._excelApp.Selection, Microsoft.Office.Interop.Excel.Range)
        If range Is Nothing Or VelnoMex.ExcelHelper.IsTooManyCells(range) Then
            Dialogs.MessageDialogs.ShowMessage(Resources2.ImageResources.TooManyCellsText(), MsgBoxStyle.OkOnly, Resources.StringTable.GetString(186))
            Return False
        End If
        
        ' The format is saved before any change so the undo registered at the end can restore it.
        If WorkbookBackup.BackupManager.Enabled Then WorkbookBackup.BackupManager.BackupRangeFormat(range)
        ' When the selection as a whole reports the highlight color, the pattern is removed from
        ' all of it at once.
        If range.Interior.Color = ColorPalette.ComponentInitializer.HighlightColor Then
            
            With range.Interior
                .Pattern = Microsoft.Office.Interop.Excel.XlPattern.xlPatternNone
                .TintAndShade = 0
                .PatternTintAndShade = 0
            End With
        Else
            ' fc counts the highlighted cells that were cleared. For example, a three-cell
            ' selection with one highlighted cell gives fc = 1, so that cell is cleared and
            ' nothing is painted. A second click then paints all three.
            Dim fc As Long = 0
            For Each cell As Microsoft.Office.Interop.Excel.Range In range
                
                If cell.Interior.Color = ColorPalette.ComponentInitializer.HighlightColor Then
                    fc = fc + 1
                    
                    With cell.Interior
                        .Pattern = Microsoft.Office.Interop.Excel.XlPattern.xlPatternNone
                        .TintAndShade = 0
                        .PatternTintAndShade = 0
                    End With
                End If
            Next
            
            If fc = 0 Then
                
                With range.Interior
                    .PatternColorIndex = Microsoft.Office.Interop.Excel.XlPattern.xlPatternAutomatic
                    .Color = ColorPalette.ComponentInitializer.HighlightColor
                End With
            End If
        End If
        
        If WorkbookBackup.BackupManager.Enabled Then
            WorkbookBackup.BackupManager.RegisterUndo(Resources.StringTable.GetString(17378))
        End If
    End Function
    
End Module
End Namespace
