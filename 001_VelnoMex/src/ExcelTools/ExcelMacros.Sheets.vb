Imports Microsoft.Office.Interop.Excel
Imports VelnoMex
Imports AddInGlobals
Imports WorkbookBackup
Imports Dialogs

Namespace ExcelTools
    Partial Module ExcelMacros
        ''' <summary>
        ''' Turns numbers stored as text in the selection into numbers; other cells stay as they are.
        ''' </summary>
        Public Sub ProcessSelectedValues()
            On Error Resume Next
            Dim thisRng As Range = ExcelHelper.GetSelectionValid(AddInState._excelApp)
            If thisRng Is Nothing Then
                MessageDialogs.ShowMessage(cq颢16, vbInformation, cq颢17)
                Exit Sub
            End If
            Dim thisRngOp As New RangeOp(thisRng)
            thisRngOp.Read()
            For i As Long = 1 To thisRngOp.rows
                For j As Long = 1 To thisRngOp.cols
                    Dim v As Object = thisRngOp.data(i, j)
                    If TypeOf v Is String AndAlso Not RangeOp.isFormula(thisRngOp.Formulas(i, j)) AndAlso IsNumeric(CStr(v).Trim()) Then
                        thisRngOp.data(i, j) = CDbl(CStr(v).Trim())
                    End If
                Next j
            Next i
            BackupManager.BackupRangeValue(thisRng)
            thisRngOp.Write(False)
            BackupManager.RegisterUndo(cq281_去除公式完成)
        End Sub

        ''' <summary>Shows or hides the sheet navigation pane.</summary>
        Public Sub ShowSheetNavigator()
            On Error Resume Next
            NavigationPanes.NavPaneManager.SetNavPaneVisible(Not NavigationPanes.NavPaneManager.IsNavPaneVisible())
        End Sub

        ''' <summary>
        ''' Activates the sheet whose name the active cell holds, as the sheet index lists them.
        ''' </summary>
        Public Sub ActivateSelectedSheet()
            On Error Resume Next
            Dim thisName As String = CStr(AddInState._excelApp.ActiveCell.Value)
            For Each isWs As Worksheet In AddInState._excelApp.ActiveWorkbook.Worksheets
                If isWs.Name = thisName Then
                    isWs.Activate()
                    Exit Sub
                End If
            Next
            MessageDialogs.ShowMessage(cq颢46, vbOKOnly, cq颢17)
        End Sub
    End Module

    ''' <summary>Number formats the tools set: digit, decimal point and text.</summary>
    Friend Module NumberFormatParts
        Public Const ROUND0 As String = "0"
        Public Const ROUND1 As String = "."
        Public Const LINKFILL As String = "@"
    End Module
End Namespace

Namespace ExcelTools
    Partial Module ExcelMacros
        ''' <summary>
        ''' Creates a form or class of the finance and audit plug-in (VelnoMex.FinAudit), which holds
        ''' the sheet tools' consistent copies. The add-in does not reference plug-ins: the assembly is
        ''' the one PluginInvoker loads.
        ''' </summary>
        Private Function FinAuditInstance(ByVal typeName As String, ByVal ParamArray args() As Object) As Object
            Dim plugin As IPlugin = PluginInvoker.GetPlugin("VelnoMex.FinAudit.dll", "VelnoMex.FinAudit.Main")
            Dim t As Type = plugin.GetType().Assembly.GetType("VelnoMex.FinAudit." & typeName, True)
            Return Activator.CreateInstance(t, args)
        End Function
    End Module
End Namespace
