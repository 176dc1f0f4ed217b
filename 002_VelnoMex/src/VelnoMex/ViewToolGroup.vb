' Ribbon callbacks for an Excel add-in that hide and unhide rows, columns and sheets, lock cells
' through sheet protection, build selections, and pass toggle and button events to the highlight,
' reference-trace, focus and mouse-track modules. Most range commands read the current selection
' from GLB.xlApp and call Component.Backup.Backup_File before changing the sheet, then Backup_DoOK
' with a Settings_Def message afterwards. Most handlers use On Error Resume Next, so a failing
' step is skipped and the next one still runs. Option Compare Text makes string equality here
' case-insensitive, including the match in SelectSameText.
Option Compare Text
Imports VelnoMex.Constant
Imports VelnoMex.Utils
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel

Namespace VelnoMex
Public Class ViewToolGroup

#Region "隐藏与解除"
    '隐藏
    Public Shared Sub AreaHideAct()
        On Error Resume Next
        Dim r As Excel.Range
        r = GLB.xlApp.Selection
        If r Is Nothing Then Exit Sub
        '备份
        Component.Backup.Backup_File(Nothing)
        ' Both the rows and the columns the selection touches are hidden, so the whole block
        ' disappears and not just one direction.
        r.EntireRow.Hidden = True
        r.EntireColumn.Hidden = True
        '备份
        Component.Backup.Backup_DoOK(Settings_Def.Total_Backup())
    End Sub
    '隐藏其他 
    Public Shared Sub AreaHideOtherAct()
        On Error Resume Next
        Dim r As Excel.Range
        r = GLB.xlApp.Selection
        Dim ws As Excel.Worksheet
        ws = r.Worksheet
        If r Is Nothing Then Exit Sub
        '备份
        Component.Backup.Backup_File(Nothing)
        ' Bounds come from r.Row and r.Rows.Count, which describe the first area; for B3:D5 this
        ' gives R1=2, R2=6, C1=1, C2=5, so rows 1-2, rows 6 onward, column A and columns E onward
        ' are hidden.
        Dim R1 As Long = r.Row - 1
        Dim R2 As Long = r.Row + r.Rows.Count
        Dim C1 As Long = r.Column - 1
        Dim C2 As Long = r.Column + r.Columns.Count
        ' A selection starting in row 1 has no rows above it, so R1 is 0 and this step is skipped;
        ' the same holds for column A below.
        If R1 >= 1 Then
            '隐藏除选中行列外的所有行和列  
            ws.Range(ws.Cells(1, 1), ws.Cells(R1, 1)).EntireRow.Hidden = True
        End If
        If C1 >= 1 Then
            ws.Range(ws.Cells(1, 1), ws.Cells(1, C1)).EntireColumn.Hidden = True
        End If
        ws.Range(ws.Cells(R2, 1), ws.Cells(ws.Rows.Count, 1)).EntireRow.Hidden = True
        ws.Range(ws.Cells(1, C2), ws.Cells(1, ws.Columns.Count)).EntireColumn.Hidden = True
        '备份
        Component.Backup.Backup_DoOK(Settings_Def.Total_BackupOhter())
    End Sub
    '解除隐藏
    Public Shared Sub AreaUnhideAct()
        On Error Resume Next
        If GLB.xlApp.ActiveSheet Is Nothing Then Exit Sub
        '备份
        Component.Backup.Backup_File(Nothing)
        ' Unhiding through Cells and Rows clears hidden columns as well as hidden rows on the
        ' active sheet.
        GLB.xlApp.ActiveSheet.Cells.Hidden = False
        GLB.xlApp.ActiveSheet.Rows.Hidden = False
        '备份
        Component.Backup.Backup_DoOK(Settings_Def.Total_BackupRCRC())
    End Sub
    '工作表撤销隐藏
    Public Shared Sub WkUnhideAct()
        On Error Resume Next
        ' Unhiding sheets is left to a form because hidden sheets must be picked by the user.
        ExcelTools.ExcelMacros.ShowSheetUnhideForm()
    End Sub
    '工作表隐藏只隐藏当前sheet
    Public Shared Sub WkHideAct()
        On Error Resume Next
        Dim r As Excel.Range
        r = GLB.xlApp.Selection
        If r Is Nothing Then Exit Sub
        Dim ws = r.Worksheet
        ' Hides the sheet that owns the selection; unlike the range commands, no backup is taken.
        ws.Visible = False
    End Sub

#End Region

#Region "锁定与解除"
    '锁
    Public Shared Sub AreaLock()
        On Error Resume Next
        Dim r As Excel.Range
        r = GLB.xlApp.Selection
        If r Is Nothing Then Exit Sub
        Dim ws As Excel.Worksheet
        ws = r.Worksheet
        '备份
        Component.Backup.Backup_File(Nothing)
        ' On an unprotected sheet every cell is unlocked first, so after protection only the
        ' selection is locked; on a protected sheet the existing Locked flags are kept, so earlier
        ' locked areas stay locked.
        Dim bSheetLock As Boolean
        bSheetLock = ws.ProtectContents
        If bSheetLock = False Then
            ws.Cells.Locked = False
        Else
            ' Unprotect and Protect are called without a password, so this only works on sheets
            ' protected without one.
            ws.Unprotect()
        End If

        r.Locked = True
        r.FormulaHidden = False

        ' Arguments map to Password (omitted), DrawingObjects, Contents and Scenarios, all set to
        ' True.
        ws.Protect(, True, True, True)

        '结果备份
        Component.Backup.Backup_DoOK(Settings_Def.Total_BackupLock())
    End Sub
    '解
    Public Shared Sub AreaUnlock()
        On Error Resume Next
        Dim r As Excel.Range
        r = GLB.xlApp.Selection
        If r Is Nothing Then Exit Sub
        Dim ws As Excel.Worksheet
        ws = r.Worksheet
        '备份
        Component.Backup.Backup_File(Nothing)
        Dim bSheetLock As Boolean
        bSheetLock = ws.ProtectContents
        ' Same flow as AreaLock, but the selection is cleared; on a sheet that was unprotected
        ' this leaves every cell unlocked while still turning protection on.
        If bSheetLock = False Then
            ws.Cells.Locked = False
        Else
            ws.Unprotect()
        End If

        r.Locked = False
        r.FormulaHidden = False

        ws.Protect(, True, True, True)
        '结果备份
        Component.Backup.Backup_DoOK(Settings_Def.Total_BackupUnlock())
    End Sub
    '解除锁定所有
    Public Shared Sub AreaUnlockAll()
        On Error Resume Next
        Dim ws As Excel.Worksheet
        ws = GLB.xlApp.ActiveSheet
        If ws Is Nothing Then Exit Sub
        '备份
        Component.Backup.Backup_File(Nothing)
        If ws.ProtectContents Then
            ws.Unprotect()
        End If
        ' Sets every cell back to Excel's default Locked state; the sheet is left unprotected, so
        ' the flag has no effect until it is protected again.
        ws.Cells.Locked = True
        '结果备份
        Component.Backup.Backup_DoOK(Settings_Def.Total_BackupLockAll())
    End Sub


#End Region

#Region "选择按钮"
    '选择同行
    Public Shared Sub SelectEachRow()
        On Error Resume Next
        Dim r As Excel.Range
        r = GLB.xlApp.Selection
        If r Is Nothing Then Exit Sub
        Dim r2 As Excel.Range
        Dim s As String = ""

        ' Keeping only visible cells leaves hidden or filtered rows out of the new selection.
        r = r.Cells.SpecialCells(Excel.XlCellType.xlCellTypeVisible)
        ' A selection spanning every row of the sheet is refused with a message rather than
        ' expanded row by row.
        If r.Rows.Count >= r.Worksheet.Rows.Count Then
            MsgBox(Settings_Def.SraEachRow(), MsgBoxStyle.OkOnly)
            Exit Sub
        End If
        ' Builds a comma-joined list of relative row addresses such as "B3:D3,B4:D4".
        For Each r2 In r.Rows
            If s = "" Then
                s = r2.Address(0, 0)
            Else
                s = s & "," & r2.Address(0, 0)
            End If
        Next
        ' Address strings of 255 characters or more are refused with a message instead of being
        ' passed to Range.
        If Len(s) >= 255 Then
            MsgBox(Settings_Def.SraEachRow_MaxLimit(), MsgBoxStyle.OkOnly)
            Exit Sub
        End If
        If s <> "" Then
            r.Worksheet.Range(s).Select()
        End If
    End Sub
    Public Shared Sub SelectEachCol()
        On Error Resume Next
        Dim r As Excel.Range
        r = GLB.xlApp.Selection
        If r Is Nothing Then Exit Sub
        Dim r2 As Excel.Range
        Dim s As String = ""

        ' Column version of SelectEachRow, with the same visibility filter, whole-sheet guard and
        ' length limit.
        r = r.Cells.SpecialCells(Excel.XlCellType.xlCellTypeVisible)
        If r.Columns.Count >= r.Worksheet.Columns.Count Then
            MsgBox(Settings_Def.SraEachCol(), MsgBoxStyle.OkOnly)
            Exit Sub
        End If
        For Each r2 In r.Columns
            If s = "" Then
                s = r2.Address(0, 0)
            Else
                s = s & "," & r2.Address(0, 0)
            End If
        Next
        If Len(s) >= 255 Then
            MsgBox(Settings_Def.SraEachCol_MaxLimit(), MsgBoxStyle.OkOnly)
            Exit Sub
        End If
        If s <> "" Then
            r.Worksheet.Range(s).Select()
        End If
    End Sub
    Public Shared Sub SelectSameText()
        On Error Resume Next
        Dim CurSel As Excel.Range
        CurSel = GLB.xlApp.Selection
        If CurSel Is Nothing Then
            Utils.CommHelper.MSGTT(GuideRes.strCkSameTextMsg, MsgBoxStyle.Information)
        Else
            ' The active cell's value is offered as the default search text.
            Dim strTxt As String = GLB.xlApp.ActiveCell.Value
            If strTxt Is Nothing Then
                strTxt = ""
            End If
            ' Application.InputBox returns the Boolean False when cancelled, which the next line
            ' detects before the result is treated as text.
            Dim input As Object = GLB.xlApp.InputBox(GuideRes.strCkSameTextPromp, GuideRes.strCkSameTextTitle, strTxt)
            If input.GetType.Name = (New Boolean).GetType.Name AndAlso input = False Then Exit Sub
            Dim sSelTxt As String = input
            If sSelTxt = "" Then Exit Sub
            Dim buf
            buf = Nothing
            Dim iRowIds As New List(Of Integer)
            Dim iColIds As New List(Of Integer)
            ' buf is then read as a 1-based two-dimensional array of the selection's values.
            Component.UnUseExcelHelper.ReadRange(CurSel, buf)
            '在内存中遍历数组
            For i = 1 To UBound(buf) '二维数组的行数
                For c = 1 To UBound(buf, 2)  '二维数组的列数
                    Dim sCurTxt As String = buf(i, c)
                    If Not String.IsNullOrEmpty(sCurTxt) Then
                        ' Empty cells are skipped; matching follows Option Compare Text, so "abc"
                        ' matches "ABC".
                        If sCurTxt = sSelTxt Then '单元格内容与此条目相同
                            ' The two lists are parallel and hold positions relative to the
                            ' selection, which GenerateRange turns back into cells; a Nothing
                            ' result is reported as no match.
                            iRowIds.Add(i)
                            iColIds.Add(c)
                        End If
                    End If
                Next
            Next
            Dim tr As Excel.Range
            tr = Component.RangeHelper.GenerateRange(CurSel, iRowIds, iColIds)
            If tr Is Nothing Then
                Utils.CommHelper.MSGTT(GuideRes.strCkSameTextNone, MsgBoxStyle.OkOnly)
            Else
                tr.Select()
            End If
        End If
    End Sub
    Public Shared Sub SelectSameFmt()
        Dim frm As New SelectSameFmt_Form()
        ' Shown modally, unlike the other forms here, which open modeless with Show.
        frm.ShowDialog()
    End Sub
#End Region

#Region "有效性窗体"
    Public Shared Sub ShowValidation()
        Dim dlg As New InputListManager_Form()
        dlg.Show()
    End Sub
#End Region

#Region "临时高亮"

    Public Shared Sub FocusFaceAct(control As IRibbonControl, pressed As Boolean)
        SelectionHighlight.RibbonCommands.OnHighlightToggled(control, pressed)
    End Sub

    Public Shared Sub FocusOnAct(control As IRibbonControl)
        ' The On and Off buttons both clear highlighted cells.
        SelectionHighlight.RibbonCommands.ClearHighlightedCells()
    End Sub

    Public Shared Sub FocusOffAct(control As IRibbonControl)
        SelectionHighlight.RibbonCommands.ClearHighlightedCells()
    End Sub
    Public Shared Sub FocusSetAct(control As IRibbonControl)
        Dim dlg As New HL_Form()
        dlg.Show()
    End Sub

    Public Shared Sub FocusByConditionAct(control As IRibbonControl)
        ' When the state label equals the open label, highlighting is opened; any other label
        ' closes it.
        If HightLightSetting_Form.StateLabel() = Settings_Def.DisHLCondStsOpen Then
            HightLightSetting_Form.Instance.OpenHL()
        Else
            HightLightSetting_Form.Instance.CloseHL()
        End If
    End Sub

    Public Shared Sub FocusByConditionSetAct(control As IRibbonControl)
        ' Uses the shared Instance, so repeated clicks show the same form.
        HightLightSetting_Form.Instance.Show()
    End Sub
#End Region

#Region "指针"
    Public Shared Sub PointerFaceAct(control As IRibbonControl, pressed As Boolean)
        ' The pressed state of the toggle is forwarded directly.
        ReferenceControl.ReferenceControlModule.SetReferenceToggle(pressed)
    End Sub

    Public Shared Sub PointerOnAct(control As IRibbonControl)
        ReferenceControl.ReferenceControlModule.UpdateReference()
    End Sub

    Public Shared Sub PointerOffAct(control As IRibbonControl)
        ReferenceControl.ReferenceControlModule.ClearReference()
    End Sub
    Public Shared Sub PointerSetAct(control As IRibbonControl)
        '设置
        Dim dlg As New PointerDlg()
        dlg.Show()
    End Sub

    Public Shared Sub PointerAnthorAct(control As IRibbonControl)
        ' Clears traces on the current sheet only; PointerClearAct below clears them across the
        ' workbook.
        ReferenceControl.ReferenceControlModule.ClearAllTracesInSheet()
    End Sub
    Public Shared Sub PointerClearAct(control As IRibbonControl)
        ReferenceControl.ReferenceControlModule.ClearAllTracesInBook()
    End Sub


#End Region

#Region "聚焦同类单元格"
    Public Shared Sub FocusSameFaceAct(control As IRibbonControl, pressed As Boolean)
        ' The toggle state is passed through unchanged to FocusSame.
        FocusSame.SetFocusSame_Face(pressed)
    End Sub

    Public Shared Sub FocusSameSetAct(control As IRibbonControl)
        '设置
        Dim dlg As New FocusSameSetDlg()
        dlg.Show()
    End Sub
#End Region

#Region "鼠标轨迹"
    Public Shared Sub MouseRecordFaceAct(control As IRibbonControl, pressed As Boolean)
        ' The pressed state switches mouse tracking; the buttons below start, stop and step back
        ' or forward through recorded positions.
        MSTrack.SetMS(pressed)
    End Sub
    Public Shared Sub MouseRecordOnAct(control As IRibbonControl)
        MSTrack.MouseRecordStart()
    End Sub
    Public Shared Sub MouseRecordOffAct(control As IRibbonControl)
        MSTrack.MouseRecordStop()
    End Sub
    Public Shared Sub MouseRecordPrevAct(control As IRibbonControl)
        MSTrack.LastPos()
    End Sub
    Public Shared Sub MouseRecordNextAct(control As IRibbonControl)
        MSTrack.NextPos()
    End Sub
#End Region

End Class
End Namespace
