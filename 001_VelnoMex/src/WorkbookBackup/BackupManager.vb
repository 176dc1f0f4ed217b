' Keeps a single pending undo snapshot for an Excel add-in. A caller first takes one of four kinds
' of snapshot: a saved copy of the whole workbook, the range's formulas held in memory, the
' range's formats pasted into a helper workbook, or both formulas and formats. It then calls
' RegisterUndo so that Excel's Undo command can trigger a restore. Restore chooses the matching
' restore routine from `_backupType`. Each new snapshot replaces the previous one, because all
' kinds share the same module fields. Initialize must run first, since every backup function
' returns False while `Enabled` is False.
Imports Microsoft.Office.Interop.Excel
Imports AddInGlobals
Imports Dialogs

Namespace WorkbookBackup
Module BackupManager

#Region "内部变量"
    'BackupManager.vb中用到的内部变量
    Dim _backupWorkbookName As String
    Dim _backupWorkbookPath As String
    Dim _backupSheetName As String
    ''' <summary>
    ''' Cleared at the start of every backup and set only after all location fields are filled. A
    ''' backup that fails partway therefore leaves nothing restorable.
    ''' </summary>
    Dim _hasBackup As Boolean
    ''' <summary>
    ''' Selects which restore routine Restore dispatches to.
    ''' </summary>
    Dim _backupType As VelnoMex.Component.BakType = VelnoMex.Component.BakType.File
    Dim _backupFilePath As String
    Dim _backupAddress As String
    ''' <summary>
    ''' A value above 1 means the formulas sit in `_backupFormulas` as an array. Otherwise the
    ''' single cell's formula sits in `_backupSingleValue`.
    ''' </summary>
    Dim _backupCellCount As Long
    ''' <summary>
    ''' Range.Formula on a multi-cell range returns a 2-D array. For example, B2:C3 yields a 2-by-2
    ''' array that is written back as a block on restore.
    ''' </summary>
    Dim _backupFormulas(,) As Object = Nothing
    Dim _backupSingleValue As Object = Nothing
    ''' <summary>
    ''' The helper workbook is opened once and reused by later format backups until this flag is
    ''' reset.
    ''' </summary>
    Dim _tempWorkbookOpen As Boolean = False '专用工作簿是否已经打开了
    Dim _tempWorkbook As Workbook = Nothing '专用工作簿

    '标记是否撤销栈中保存上一步的VBA代码2014/01/19
    Public Enabled As Boolean = False
    ''' <summary>
    ''' Becomes False once the user picks the third dialog option. Later calls on unsaved workbooks
    ''' then return False without asking, and Initialize does not reset this flag.
    ''' </summary>
    Dim _askForUnsavedWorkbook As Boolean = True
    Dim _reservedFlag1 As Boolean
    Dim _reservedFlag2 As Boolean
    Dim _savedCalculation As Object '计算状态
    Dim _savedEnableEvents As Boolean '临时关闭事件
    Dim _promptFlag As Boolean '提示
    Dim _savedDisplayAlerts As Boolean
    ''' <summary>
    ''' Guards SuspendAppState so that a second call cannot overwrite the settings saved by the
    ''' first.
    ''' </summary>
    Dim _appStateSuspended As Boolean = False
#End Region

#Region "1.1 简单的模块初始化"

    '模块初始化，读取是否启用撤销备份
    Public Sub Initialize()
        ' Only the flag is reset, not `_tempWorkbook`. OpenTempWorkbook reopens the file whenever
        ' this flag is False.
        _tempWorkbookOpen = False
        Enabled = False
        '检测是否激活撤销步骤
        Enabled = ReadEnabledSetting()
    End Sub

#End Region

#Region "1.8 文件/路径处理函数"
    ''' <summary>
    ''' Returns the text after the last backslash, for example "C:\a\Book1.xlsx" gives "Book1.xlsx".
    ''' With no backslash, InStrRev returns 0 and the whole string is kept. A blank result becomes
    ''' "NoName".
    ''' </summary>
    Private Function GetFileName(ByVal path As Object)
        On Error Resume Next
        Dim fileName As String = "", nameText As String
        nameText = path
        fileName = Right(nameText, Len(nameText) - InStrRev(nameText, "\"))
        If fileName.Trim.Length = 0 Then fileName = "NoName" '141127
        Return fileName
    End Function

#End Region

#Region "Module专用的API出口函数"

    '额外功能：存档全部内容

    '第一次备份，直接另存为一个文件，如果工作簿尚未保存为文件，那么询问是否要继续
    Public Function SaveBackupCopy(Optional ByVal wb As Workbook = Nothing) As Boolean '141126 141129
        '直接另存为一个文件
        On Error GoTo out1

        If Not Enabled Then  '检测不通过的话直接返回
            Return False
        End If

        ' Without an argument, the active workbook is backed up.
        If wb Is Nothing Then
            wb = AddInState._excelApp.ActiveWorkbook
        End If
        Dim ws As Worksheet = wb.ActiveSheet
        _hasBackup = False
        ' An empty Path means the workbook has never been saved. RestoreFile needs a file on disk
        ' to overwrite, so one must exist before a copy is taken.
        If wb.Path = "" Then '未保存过的xlsx文件
            If _askForUnsavedWorkbook = False Then Return False
            Dim mm As New VelnoMex.CustomMessageBox
            ' `m_Select` values 1, 2 and 3 are handled as the three option texts in the order
            ' given here.
            If mm.ShowDlg("提示", "当前工作簿尚未保存为文件，请选择后续操作：", "保存为文件并继续", "取消", "不再弹出对话框此选项自动选择本选项----在完成对话框中修改") = System.Windows.Forms.DialogResult.OK Then
                Select Case mm.m_Select
                    Case 1
                        Dim sfile As String = ""
                        Dim dlg As New SaveFileDialog()
                        dlg.Filter = "Excel 工作簿(*.XLSX)|*.XLSX"
                        If dlg.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                            sfile = dlg.FileName
                        End If
                        If sfile <> "" Then
                            ' After SaveAs, `wb.Name` and `wb.Path` refer to the new file, and
                            ' execution falls through to take the copy.
                            wb.SaveAs(sfile)
                        Else '取消
                            Return False
                        End If
                    Case 2
                        Return False
                    Case 3 '不再弹出对话框此选项自动选择本选项
                        _askForUnsavedWorkbook = False
                        Return False
                End Select
            Else
                Return False
            End If
        End If
        ' The copy goes into the install folder as "VBA_" plus the workbook name, for example
        ' `InstallFolder\VBA_Book1.xlsx`. A later backup of a same-named workbook overwrites it.
        Dim sNewPath As String = System.IO.Path.Combine(AddInState.InstallFolder, "VBA_" & GetFileName(wb.Name))
        ' SaveCopyAs writes a file without renaming or re-pathing the open workbook, so the stored
        ' Name and Path still identify it.
        wb.SaveCopyAs(sNewPath)
        _backupWorkbookName = wb.Name
        _backupWorkbookPath = wb.Path
        _backupSheetName = ws.Name
        _backupFilePath = sNewPath

        _backupType = VelnoMex.Component.BakType.File
        _hasBackup = True
        Return True
out1:
        On Error Resume Next
        MessageDialogs.ShowError(" 在备份VBA代码之前发生如下的错误：" & Err.Description)
        _hasBackup = False
        Return False
    End Function

    '备份单元格区域的数值（公式）
    Public Function BackupRangeValue(ByVal rng As Range) As Boolean
        On Error GoTo out1

        If Not Enabled Then  '检测不通过的话直接返回
            Return False
        End If

        If rng Is Nothing Then
            Return False
        End If
        Dim ws As Worksheet = rng.Worksheet
        Dim wb As Workbook = ws.Parent
        _hasBackup = False
        ' The cell count decides whether the formulas are kept as an array or as a scalar. The
        ' restore routines branch on the same count.
        _backupCellCount = rng.Cells.Count
        If _backupCellCount > 1 Then
            _backupFormulas = rng.Formula
        Else
            ' A single cell's Formula is a scalar, not an array, so it is kept in its own field.
            _backupSingleValue = rng.Cells(1, 1).Formula
        End If

        _backupWorkbookName = wb.Name
        _backupWorkbookPath = wb.Path
        _backupSheetName = ws.Name
        _backupAddress = rng.Address
        _backupType = VelnoMex.Component.BakType.RngValue
        _hasBackup = True
        Return True
out1:
        On Error Resume Next
        MessageDialogs.ShowError(" 在备份VBA代码之前发生如下的错误：" & Err.Description)
        _hasBackup = False
        Return False
    End Function

    Public Function BackupRangeFormat(ByVal rng As Range) As Boolean

        Dim r As Range
        Dim ws As Worksheet
        Dim wb As Workbook
        On Error GoTo out1
        If Not Enabled Then  '检测不通过的话直接返回
            Return False
        End If

        If rng Is Nothing Then
            Return False
        End If
        ws = rng.Worksheet
        wb = ws.Parent
        _hasBackup = False
        ' Formats are stored in the helper workbook, so without it no format backup is possible.
        If OpenTempWorkbook() = False Then Return False
        Dim ws1 As Worksheet = _tempWorkbook.Worksheets(1)
        ' The snapshot is placed at the same address on the helper sheet, so restore can map it
        ' back using only `_backupAddress`.
        r = ws1.Range(rng.Address)
        SuspendAppState()
        ' Unmerging and clearing first removes any earlier snapshot in that area. Old merges could
        ' otherwise block the paste, and leftover formats could mix with the new ones.
        r.UnMerge()
        r.Clear()
        rng.Copy()
        ' Only formats are pasted, so the helper cells hold no values from the source.
        r.PasteSpecial(Paste:=XlPasteType.xlPasteFormats)
        ' Setting CutCopyMode to False ends Excel's copy mode that rng.Copy started.
        AddInState._excelApp.CutCopyMode = CType(False, XlCutCopyMode)

        _backupWorkbookName = wb.Name
        _backupWorkbookPath = wb.Path
        _backupSheetName = ws.Name
        _backupAddress = rng.Address
        _backupType = VelnoMex.Component.BakType.RngFmt
        _hasBackup = True
        ResumeAppState()
        Return True
out1:
        On Error Resume Next
        MessageDialogs.ShowError(" 在备份VBA代码之前发生如下的错误：" & Err.Description)
        ResumeAppState()
        _hasBackup = False
        Return False
    End Function

    ''' <summary>
    ''' Combines both snapshot kinds: formats go into the helper sheet and formulas stay in memory.
    ''' Here only DisplayAlerts is switched, directly, instead of through SuspendAppState.
    ''' </summary>
    Public Function BackupRange(ByVal rng As Range) As Boolean

        Dim r As Range
        Dim ws As Worksheet
        Dim wb As Workbook
        On Error GoTo out1
        If Not Enabled Then  '检测不通过的话直接返回
            Return False
        End If

        If rng Is Nothing Then
            Return False
        End If
        ws = rng.Worksheet
        wb = ws.Parent
        _hasBackup = False
        If OpenTempWorkbook() = False Then Return False
        Dim ws1 As Worksheet = _tempWorkbook.Worksheets(1)
        r = ws1.Range(rng.Address)
        ' Keeps Excel alert dialogs from interrupting the unmerge, clear and paste steps below.
        AddInState._excelApp.DisplayAlerts = False
        r.UnMerge()
        r.Clear()
        rng.Copy()
        r.PasteSpecial(Paste:=XlPasteType.xlPasteFormats)
        AddInState._excelApp.CutCopyMode = CType(False, XlCutCopyMode)
        _backupCellCount = rng.Cells.Count
        If _backupCellCount > 1 Then
            _backupFormulas = rng.Formula
        Else
            _backupSingleValue = rng.Cells(1, 1).Formula
        End If

        _backupWorkbookName = wb.Name
        _backupWorkbookPath = wb.Path
        _backupSheetName = ws.Name
        _backupAddress = rng.Address
        ' Alerts are set back to True, not to whatever value they had before this call.
        AddInState._excelApp.DisplayAlerts = True
        _backupType = VelnoMex.Component.BakType.Rng
        _hasBackup = True
        Return True
out1:
        On Error Resume Next
        MessageDialogs.ShowError(" 在备份VBA代码之前发生如下的错误：" & Err.Description)
        AddInState._excelApp.DisplayAlerts = True
        _hasBackup = False
        Return False

    End Function

    ''' <summary>
    ''' Needs `Enabled` and a completed backup. It is meant to be called after one of the backup
    ''' functions and after the change being made undoable.
    ''' </summary>
    Public Function RegisterUndo(Optional ByVal undoText As String = "撤销上一步VBA") As Boolean
        If Not Enabled Then  '检测不通过的话直接返回
            Return False '141126 141129
        End If
        If _hasBackup = False Then Return False

        On Error GoTo err1
        If OpenTempWorkbook() = False Then Return False
        ' Excel shows undoText in its Undo command and runs the named procedure when the user
        ' picks it. The temp workbook is opened first so a format restore can find it.
        AddInState._excelApp.OnUndo(undoText, "Mod00_undoEventInfo")
        Return True
' ResumeAppState only acts if the state was suspended earlier, so calling it here is harmless
' otherwise.
err1:
        ResumeAppState()
        Return False
    End Function

    Private Function OpenTempWorkbook() As Boolean
        On Error GoTo out1
        ' The file is reopened if either the flag is False or the reference was lost.
        If _tempWorkbookOpen = False Or _tempWorkbook Is Nothing Then
            _tempWorkbook = AddInState._excelApp.Workbooks.Open(AddInState.InstallFolder & "\NA31RSTMP9.XLS")
            If _tempWorkbook Is Nothing Then Return False
            _tempWorkbookOpen = True
        End If
        Return True
out1:
        Return False
    End Function
    ''' <summary>
    ''' Errors are ignored here. An unrecognised `_backupType` does nothing.
    ''' </summary>
    Public Sub Restore()
        On Error Resume Next
        If _hasBackup = False Then Exit Sub
        If _backupType = VelnoMex.Component.BakType.File Then

            RestoreFile()
        ElseIf _backupType = VelnoMex.Component.BakType.RngValue Then
            RestoreRangeValue()
        ElseIf _backupType = VelnoMex.Component.BakType.RngFmt Then
            RestoreRangeFormat()
        ElseIf _backupType = VelnoMex.Component.BakType.Rng Then
            RestoreRange()
        End If
    End Sub

    ''' <summary>
    ''' Finds the open workbook by Name and Path, closes it without saving, overwrites its file with
    ''' the backup copy, then reopens it. Both the backup file and the workbook's own file must
    ''' exist, or it exits without changes.
    ''' </summary>
    Public Sub RestoreFile() '141010
        On Error GoTo out1
        If _hasBackup = False Then Exit Sub
        Dim wbi As Workbook = Nothing
        Dim wb As Workbook = Nothing
        Dim bFound As Boolean
        bFound = False
        For Each wbi In AddInState._excelApp.Workbooks
            If wbi.Name = _backupWorkbookName And wbi.Path = _backupWorkbookPath Then
                wb = wbi
                bFound = True
                Exit For
            End If
        Next
        If bFound = False Then Exit Sub
        If System.IO.File.Exists(_backupFilePath) = False Then Exit Sub
        '复制该文件入目录
        On Error GoTo out1
        Dim sfile1 As String = wb.FullName
        If System.IO.File.Exists(sfile1) = False Then Exit Sub
        AddInState._excelApp.ScreenUpdating = False


        '首先关闭文档
        On Error GoTo out1
        ' Close(False) discards unsaved edits. It also releases Excel's hold on the file so that
        ' File.Copy can overwrite it.
        wb.Close(False)

        ' From here on, a failure jumps to out0. That handler reopens the original file so the
        ' user is not left without the workbook, opens Explorer on the folder holding the backup,
        ' and shows the backup path.
        On Error GoTo out0

        ' The third argument, True, allows overwriting the existing workbook file.
        System.IO.File.Copy(_backupFilePath, sfile1, True)

        wb = AddInState._excelApp.Workbooks.Open(sfile1)

        If wb Is Nothing Then
            GoTo out1
        Else '成功导出了！
            AddInState._excelApp.ScreenUpdating = True
            Exit Sub
        End If
out0:
        On Error Resume Next
        AddInState._excelApp.Workbooks.Open(sfile1)
        Call Process.Start("Explorer", AddInState.InstallFolder)
        MessageDialogs.ShowMessage("恢复撤销文件时出错：" & _backupFilePath, MsgBoxStyle.OkOnly, "")
' Reached directly or by falling through from out0. In both cases screen updating is turned back
' on.
out1:
        On Error Resume Next
        AddInState._excelApp.ScreenUpdating = True
    End Sub

    '恢复单元格的数值（通过强行输出公式）
    Public Sub RestoreRangeValue()
        On Error GoTo out1
        If _hasBackup = False Then Exit Sub
        Dim wbi As Workbook = Nothing
        Dim wsi As Worksheet = Nothing
        Dim wb As Workbook = Nothing
        Dim ws As Worksheet = Nothing
        Dim r As Range = Nothing
        Dim bFound As Boolean = False
        For Each wbi In AddInState._excelApp.Workbooks
            If wbi.Name = _backupWorkbookName And wbi.Path = _backupWorkbookPath Then
                wb = wbi
                bFound = True
                Exit For
            End If
        Next
        If bFound = False Then Exit Sub
        bFound = False
        For Each wsi In wb.Worksheets
            If wsi.Name = _backupSheetName Then
                ws = wsi
                bFound = True
                Exit For
            End If
        Next
        If bFound = False Then Exit Sub
        ' `_backupAddress` came from rng.Address on the same sheet name, so the range has the
        ' shape it had at backup time.
        r = ws.Range(_backupAddress)
        If r Is Nothing Then Exit Sub

        ' Both fields Nothing means no formulas were ever captured, so there is nothing to write.
        If _backupFormulas Is Nothing And _backupSingleValue Is Nothing Then Exit Sub

        SuspendAppState()

        On Error GoTo out1
        If _backupCellCount > 1 Then
            ' Resizing from the top-left cell to the range's row and column counts gives a block
            ' whose size matches the stored array.
            r.Cells(1, 1).Resize(r.Rows.Count, r.Columns.Count).Formula = _backupFormulas
        Else
            r.Cells(1, 1).Formula = _backupSingleValue
        End If
        ResumeAppState()
        Exit Sub
out1:
        On Error Resume Next
        MessageDialogs.ShowError("通过强行输出数值，恢复原始值时发生如下错误：" & Err.Description)
        ResumeAppState()
    End Sub

    Public Sub RestoreRangeFormat()
        On Error GoTo out1
        If _hasBackup = False Then Exit Sub
        Dim r1 As Range
        Dim ws1 As Worksheet
        Dim wbi As Workbook = Nothing
        Dim wsi As Worksheet = Nothing
        Dim wb As Workbook = Nothing
        Dim ws As Worksheet = Nothing
        Dim r As Range = Nothing
        Dim bFound As Boolean = False
        For Each wbi In AddInState._excelApp.Workbooks
            If wbi.Name = _backupWorkbookName And wbi.Path = _backupWorkbookPath Then
                wb = wbi
                bFound = True
                Exit For
            End If
        Next
        If bFound = False Then Exit Sub
        bFound = False
        For Each wsi In wb.Worksheets
            If wsi.Name = _backupSheetName Then
                ws = wsi
                bFound = True
                Exit For
            End If
        Next
        If bFound = False Then Exit Sub
        r = ws.Range(_backupAddress)
        If r Is Nothing Then Exit Sub
        ' The formats live only in the helper workbook. Without it, there is nothing to copy back.
        If _tempWorkbook Is Nothing Then Exit Sub

        SuspendAppState()

        On Error GoTo out1
        ws1 = _tempWorkbook.Worksheets(1)
        r1 = ws1.Range(_backupAddress)
        ' Copies in the reverse direction from the backup: from the helper sheet into the original
        ' range, formats only.
        r1.Copy()

        r.PasteSpecial(Paste:=XlPasteType.xlPasteFormats)
        AddInState._excelApp.CutCopyMode = CType(False, XlCutCopyMode)

        ResumeAppState()
        Exit Sub
out1:
        On Error Resume Next
        MessageDialogs.ShowError("通过强行复制粘贴输出格式，恢复原始格式时发生如下错误：" & Err.Description)
        ResumeAppState()
    End Sub

    Public Sub RestoreRange()
        On Error GoTo out1
        If _hasBackup = False Then Exit Sub
        Dim r1 As Range
        Dim ws1 As Worksheet
        Dim wbi As Workbook = Nothing
        Dim wsi As Worksheet = Nothing
        Dim wb As Workbook = Nothing
        Dim ws As Worksheet = Nothing
        Dim r As Range = Nothing
        Dim bFound As Boolean = False
        For Each wbi In AddInState._excelApp.Workbooks
            If wbi.Name = _backupWorkbookName And wbi.Path = _backupWorkbookPath Then
                wb = wbi
                bFound = True
                Exit For
            End If
        Next
        If bFound = False Then Exit Sub
        bFound = False
        For Each wsi In wb.Worksheets
            If wsi.Name = _backupSheetName Then
                ws = wsi
                bFound = True
                Exit For
            End If
        Next
        If bFound = False Then Exit Sub
        r = ws.Range(_backupAddress)
        If r Is Nothing Then Exit Sub
        If _backupFormulas Is Nothing And _backupSingleValue Is Nothing Then Exit Sub
        If _tempWorkbook Is Nothing Then Exit Sub

        SuspendAppState()
        On Error GoTo out1
        ws1 = _tempWorkbook.Worksheets(1)
        r1 = ws1.Range(_backupAddress)
        r1.Copy()

        ' Formats are restored first and the formulas written afterwards. A format-only paste
        ' leaves the values for the next step to set.
        r.PasteSpecial(Paste:=XlPasteType.xlPasteFormats)
        AddInState._excelApp.CutCopyMode = CType(False, XlCutCopyMode)
        If _backupCellCount > 1 Then
            r.Cells(1, 1).Resize(r.Rows.Count, r.Columns.Count).Formula = _backupFormulas
        Else
            r.Cells(1, 1).Formula = _backupSingleValue
        End If
        ResumeAppState()
        Exit Sub
out1:
        On Error Resume Next
        MessageDialogs.ShowError("通过复制粘贴输出格式以及强行输出数值，恢复原始格式和数值时发生如下错误：" & Err.Description)
        ResumeAppState()
    End Sub
#End Region

#Region "不是那么紧要的函数，如果调用失败，其他不受影响"
    '不需要精确的，相当于把所有的ScreenUpdate、Enable之类的设置为False
    Private Sub SuspendAppState()
        On Error Resume Next
        ' A repeated call exits here, so the saved values stay those from before the first call.
        If _appStateSuspended Then Exit Sub
        With AddInState._excelApp
            _savedCalculation = .Calculation
            _savedEnableEvents = .EnableEvents
            _savedDisplayAlerts = .DisplayAlerts
            .Calculation = XlCalculation.xlCalculationManual
            .EnableEvents = False
            .DisplayAlerts = False

        End With
        _appStateSuspended = True
    End Sub

    Private Sub ResumeAppState()
        On Error Resume Next
        If _appStateSuspended = False Then Exit Sub
        With AddInState._excelApp
            ' The calculation mode was saved as an Object and is converted back to XlCalculation
            ' before being assigned.
            .Calculation = CType(_savedCalculation, XlCalculation)
            .EnableEvents = _savedEnableEvents
            .DisplayAlerts = _savedDisplayAlerts

        End With
        _appStateSuspended = False
    End Sub

    ''' <summary>
    ''' Reads `AllowFF_VBA_Undo` from section `Option` of RibbonFx.INI. A missing, non-numeric or
    ''' erroring value gives False. Any number that converts to a nonzero Integer gives True, for
    ''' example "1" or "2", while "0" gives False.
    ''' </summary>
    Public Function ReadEnabledSetting() As Boolean '141203
        On Error GoTo out1
        Dim iniPath As Object = AddInState.InstallFolder & "\RibbonFx.INI"
        Dim settingText As String
        Dim i As Integer
        settingText = VelnoMex.FastINI.GetINI(iniPath, "Option", "AllowFF_VBA_Undo")
        '首先检测不同类型备份单元格格式是否开启
        If IsNumeric(settingText) Then i = CType(settingText, Integer) Else GoTo out1
        If i = 0 Then Return False Else Return True
out1:
        Return False
    End Function

    ''' <summary>
    ''' Writes "1" or "0" and returns True only when SetINI reports success. It does not change
    ''' `Enabled`, which takes the new value only when Initialize runs again.
    ''' </summary>
    Public Function WriteEnabledSetting(ByVal isEnabled As Boolean) As Boolean '141203
        On Error GoTo out1
        Dim iniPath As Object = AddInState.InstallFolder & "\RibbonFx.INI"
        Dim settingText As String

        If isEnabled Then settingText = "1" Else settingText = "0"

        If VelnoMex.FastINI.SetINI(iniPath, "Option", "AllowFF_VBA_Undo", settingText) Then
            Return True
        End If
out1:
        Return False

    End Function

#End Region

End Module
End Namespace
