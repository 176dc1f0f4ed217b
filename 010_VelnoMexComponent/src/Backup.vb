' Keeps a single-step undo for the running Excel session. Each Backup_ function takes one kind of
' snapshot: a whole workbook copied to disk, a range's values held in memory, or a range's cells
' or formats copied into a scratch workbook. It records the source workbook, sheet and address and
' sets the state to Saved. Backup_DoOK then moves the state to OK and registers an undo entry with
' Excel through OnUndo, and undo_proc logs the step and dispatches on the stored BakType to the
' matching undo_proc_ routine, which finds the target again and writes the snapshot back. Only one
' snapshot exists at a time, since every backup overwrites the shared module fields, and two
' stored settings decide whether backups run and whether unsaved workbooks prompt for a save.
Imports System.Windows.Forms
Imports VelnoMex.Constant
Imports VelnoMex.Utils
Imports System.Windows.Forms.AxHost
Imports Microsoft.Office.Interop

Public Module Backup

    ''' <summary>
    ''' Read-only view of the shared state: None means no usable snapshot, Saved is set by each
    ''' successful backup, and OK is set by Backup_DoOK; the restores run for Saved or OK and
    ''' undo_proc resets the state to None.
    ''' </summary>
    Public ReadOnly Property BakState As BakState
        Get
            Return _BakState
        End Get
    End Property


    ''' <summary>
    ''' 是否启用撤销功能，设置页面加设置选项
    ''' </summary>
    Public g_EnableUndo As Boolean = False

    ''' <summary>
    ''' 是否提示保存文件，用于另存为 Save As。
    ''' <br/>提示保存后，下次不再提示
    ''' </summary>
    Public g_isSaveTip As Boolean = True

    ''' <summary>
    ''' Name and folder of the source workbook and the name of its sheet; the restore routines find
    ''' their target again by these values, so if the workbook or sheet is renamed or moved after
    ''' the backup, the restore exits without change.
    ''' </summary>
    Private bakFileName As String
    Private bakFilePath As String
    Private bakSheetname As String
    Private _BakState As BakState = BakState.None
    Private _BakType As BakType = BakType.File

    ''' <summary>
    ''' Full path of the workbook copy on disk made by Backup_File or Backup_Ws, read back by
    ''' undo_proc_File and undo_proc_Ws.
    ''' </summary>
    Private _BakBakFilePathName As String


    ''' <summary>
    ''' Caption passed to Backup_DoOK, stored with the undo log entry in undo_proc.
    ''' </summary>
    Private _BakUndo As String


    ''' <summary>
    ''' A1 address of the backed-up range, with $ signs; the range restores resolve it on the
    ''' matched sheet, and the format and range restores also on the scratch sheet, where the cells
    ''' were copied to the same address.
    ''' </summary>
    Private _BakRngAddress As String
    ''' <summary>
    ''' In-memory copy of range values, filled by Backup_RngValue and Backup_Rng; undo_proc_RngValue
    ''' writes it back.
    ''' </summary>
    Private _BakRng As MultiAreaDatar = New MultiAreaDatar()
    ''' <summary>
    ''' Cache for the scratch workbook found or opened by CreateBakBook, so the search runs once
    ''' unless Backup_Init clears the flag.
    ''' </summary>
    Private BackupBookIsOpened As Boolean = False
    Private BackupBook As Excel.Workbook = Nothing

    ''' <summary>
    ''' 启动时的初始化
    ''' </summary>
    Public Sub Backup_Init()
        ' Clearing the flag makes the next CreateBakBook search for or reopen the scratch
        ' workbook. Both settings read as True when nothing is stored, so undo and the save prompt
        ' are on unless the user turns them off.
        BackupBookIsOpened = False
        g_EnableUndo = False
        g_EnableUndo = GetSetting_EnableUndo()
        g_isSaveTip = GetSetting_IsShowSaveTip()
    End Sub

    ''' <summary>
    ''' 取文件名
    ''' </summary>
    Private Function GetFileName(a As Object)
        ' Returns the text after the last backslash, or "default" when that text is blank. For
        ' example, "C:\Data\Book1.xlsx" has its last backslash at position 8 of 18, so Right takes
        ' 10 characters and gives "Book1.xlsx". A name with no backslash, where InStrRev gives 0,
        ' comes back whole.
        On Error Resume Next
        Dim f As String = ""
        Dim per As String = CStr(a)
        f = Microsoft.VisualBasic.Right(per, Len(per) - InStrRev(per, "\"))
        If f.Trim.Length = 0 Then f = "default"
        GetFileName = f
    End Function


    ''' <summary>
    ''' 备份文件
    ''' </summary>
    ''' <param name="CurWb">要备份的文件，默认为AppliWb</param>
    Public Function Backup_File(Optional CurWb As Excel.Workbook = Nothing) As Boolean
        ' Any error jumps to L1, which clears the state and returns False.
        On Error GoTo L1

        If Not g_EnableUndo Then Return False
        If CurWb Is Nothing Then CurWb = GLB.xlApp.ActiveWorkbook
        Dim CurWs As Excel.Worksheet = CurWb.ActiveSheet

        ' The state is cleared before any work, so a failed or cancelled backup also discards the
        ' previous snapshot.
        _BakState = BakState.None

        ' A workbook that has never been saved has no file on disk that a restore could overwrite,
        ' so it needs a path first; with the prompt turned off, it is simply not backed up.
        If (CurWb.Path = "") Then
            If Not g_isSaveTip Then GoTo L1

            Dim msg As New MyMsgBox
            If msg.ShowDlg(FL({22172}, {27851, 23384}), "窗口操作", FL({1275}), FL({1872}), FL({14122})) = DialogResult.OK Then
                ' Choice 1 saves through a file dialog and then falls through to the backup.
                ' Choice 2 cancels. Choice 3 also cancels and turns the prompt off for good, both
                ' in memory and in the stored setting. Cancelling the file dialog leaves savePath
                ' empty, which aborts.
                Select Case msg.SelectResult
                    Case 1
                        Dim savePath As String = ""
                        Dim sFD As System.Windows.Forms.SaveFileDialog = New SaveFileDialog
                        sFD.Filter = "Excel文件(*.xlsx)|*.xlsx"
                        If sFD.ShowDialog() = DialogResult.OK Then
                            savePath = sFD.FileName
                        End If
                        If savePath <> "" Then
                            CurWb.SaveAs(savePath)
                        Else
                            GoTo L1
                        End If
                    Case 2
                        GoTo L1
                    Case 3
                        g_isSaveTip = False
                        SetSetting_IsShowSaveTip(False)
                        GoTo L1
                End Select
            Else
                GoTo L1
            End If
        End If

        ' The copy goes to the application folder as "bak_" plus the workbook name, e.g.
        ' Book1.xlsx becomes bak_Book1.xlsx, so a later backup of a workbook with the same name
        ' overwrites it. SaveCopyAs leaves the open workbook's own name and path unchanged.
        Dim dir As String = GLB.AppPath
        Dim filePathName As String = System.IO.Path.Combine(dir, "bak_" & GetFileName(CurWb.Name))

        CurWb.SaveCopyAs(filePathName)

        ' These identify the open workbook that undo_proc_File will close and overwrite.
        bakFileName = CurWb.Name
        bakFilePath = CurWb.Path
        bakSheetname = CurWs.Name
        _BakBakFilePathName = filePathName
        _BakType = BakType.File

        _BakState = BakState.Saved
        Return True
L1:
        On Error Resume Next

        _BakState = BakState.None
        Backup_File = False
    End Function


    ''' <summary>
    ''' 备份单元格值
    ''' </summary>
    Public Function Backup_RngValue(ByVal CurRng As Excel.Range) As Boolean
        ' Values are captured in memory only, so this path needs no scratch workbook. Return
        ' Nothing yields False in a Boolean function.
        On Error GoTo L0
        If Not g_EnableUndo Then Return False
        If CurRng Is Nothing Then Return Nothing

        Dim wb As Excel.Workbook
        Dim ws As Excel.Worksheet
        ws = CurRng.Worksheet
        wb = ws.Parent

        _BakState = BakState.None
        _BakRng.Read(CurRng, True, False)

        bakFileName = wb.Name
        bakFilePath = wb.Path
        bakSheetname = ws.Name
        ' The address carries no sheet or book part, so undo_proc_RngValue can resolve it on the
        ' sheet it finds by name.
        _BakRngAddress = CurRng.Address(ReferenceStyle:=Excel.XlReferenceStyle.xlA1)

        _BakType = BakType.RngValue
        _BakState = BakState.Saved
        Return True
L0:
        On Error Resume Next
        CommHelper.PR("备份值时发生异常:" & Err.Description)
        _BakState = BakState.None
        Backup_RngValue = False
    End Function


    ''' <summary>
    ''' 备份单元格格式
    ''' </summary>
    Public Function Backup_RngFmt(CurRng As Excel.Range) As Boolean
        On Error GoTo L0
        If Not g_EnableUndo Then Return False
        If CurRng Is Nothing Then Return Nothing

        Dim ws As Excel.Worksheet
        Dim wb As Excel.Workbook
        ws = CurRng.Worksheet
        wb = ws.Parent

        _BakState = BakState.None
        ' The scratch workbook must be available before anything is copied; if it cannot be found
        ' or opened, the backup fails with the state left at None.
        If Not CreateBakBook() Then Return False

        Dim wsb As Excel.Worksheet = BackupBook.Worksheets(1)
        Dim rangeB As Excel.Range = wsb.Range(CurRng.Address(ReferenceStyle:=Excel.XlReferenceStyle.xlA1))

        Dim bf As BackFast = New BackFast(True)
        bf.Enter()
        ' The whole scratch sheet is cleared first so that formats from an earlier snapshot cannot
        ' mix into this one. Each area of a multi-area selection is then copied to the same
        ' address, which is the layout undo_proc_RngFmt reads back.
        WorkSheetHelper.ClearSheet(wsb)
        For Each area As Excel.Range In CurRng.Areas
            rangeB = wsb.Range(area.Address(False, False, Excel.XlReferenceStyle.xlA1))
            area.Copy(rangeB)
        Next
        bf.Quit()

        bakFileName = wb.Name
        bakFilePath = wb.Path
        bakSheetname = ws.Name
        _BakRngAddress = CurRng.Address(ReferenceStyle:=Excel.XlReferenceStyle.xlA1)
        _BakType = BakType.RngFmt

        _BakState = BakState.Saved
        Return True
L0:
        On Error Resume Next
        ' bf.Quit also runs here, so whatever Enter set up is ended even when copying fails part
        ' way.
        bf.Quit()
        CommHelper.PR("备份值时发生异常:" & Err.Description)
        _BakState = BakState.None
        Backup_RngFmt = False
    End Function

    ''' <summary>
    ''' 备份单元格区域
    ''' </summary>
    Public Function Backup_Rng(CurRng As Excel.Range) As Boolean
        ' Stores the cells twice: as full cell copies on the scratch sheet and as values in
        ' _BakRng. The Try/Finally makes bf.Quit run on every exit, including the early return
        ' when the scratch workbook is unavailable.
        If Not g_EnableUndo Then Return False
        If CurRng Is Nothing Then Return False

        Dim bf As BackFast = New BackFast(True)
        bf.Enter()

        Try
            Dim ws As Excel.Worksheet
            Dim wb As Excel.Workbook
            ws = CurRng.Worksheet
            wb = ws.Parent

            _BakState = BakState.None
            If Not CreateBakBook() Then Return False

            Dim wsb As Excel.Worksheet = BackupBook.Worksheets(1)
            Dim rangeB As Excel.Range = wsb.Range(CurRng.Address(ReferenceStyle:=Excel.XlReferenceStyle.xlA1))
            ' Only the target address on the scratch sheet is cleared, not the whole sheet.
            rangeB.Clear()

            ' A single area is split only if it holds hidden cells, and a range with two or more
            ' areas is always split. For example, A1:A10 with row 5 hidden goes through
            ' RangeSplitHelper.Split, while a fully visible A1:A10 is copied in one call. Each
            ' piece lands at its own address on the scratch sheet.
            Dim hiddenAreas As Boolean = False
            If CurRng.Areas.Count = 1 Then
                If RangeHelper.HasHiddenCells(CurRng) Then hiddenAreas = True Else hiddenAreas = False
            Else
                If CurRng.Areas.Count >= 2 Then hiddenAreas = True
            End If

            If hiddenAreas Then
                Dim rlist As List(Of Excel.Range) = RangeSplitHelper.Split(CurRng, True)
                For Each subrange As Excel.Range In rlist
                    Dim dst As Excel.Range = wsb.Range(subrange.Address(False, False, Excel.XlReferenceStyle.xlA1))
                    subrange.Copy(dst)
                Next
            Else
                CurRng.Copy(rangeB)
            End If


            ' Clears the copy mode left by the Copy calls.
            GLB.xlApp.CutCopyMode = 0
            _BakRng.Read(CurRng, True, False)

            bakFileName = wb.Name
            bakFilePath = wb.Path
            bakSheetname = ws.Name
            _BakRngAddress = CurRng.Address(ReferenceStyle:=Excel.XlReferenceStyle.xlA1)
            _BakType = BakType.Rng

            _BakState = BakState.Saved
            Return True
        Catch ex As Exception
            CommHelper.PR(ex.ToString())
            _BakState = BakState.None
            Return False
        Finally
            bf.Quit()
        End Try
    End Function

    ''' <summary>
    ''' 备份工作表
    ''' </summary>
    ''' <param name="curWs">要备份的工作表</param>
    Public Function Backup_Ws(curWs As Excel.Worksheet) As Boolean
        ' Copies the whole workbook to disk, not just the sheet; the sheet name recorded here
        ' picks which sheet undo_proc_Ws later takes from that copy.
        On Error GoTo L0
        If Not g_EnableUndo Then Return False
        If curWs Is Nothing Then Return False

        Dim wb As Excel.Workbook
        wb = curWs.Parent
        _BakState = BakState.None
        If Not CreateBakBook() Then Return False

        Dim wsb As Excel.Worksheet = BackupBook.Worksheets(1) '暂存表

        Dim bf As BackFast = New BackFast(True)
        bf.Enter()
        bakSheetname = curWs.Name
        bakFileName = wb.Name
        bakFilePath = wb.Path

        Dim dir As String = GLB.AppPath
        ' A workbook that has never been saved always uses the fixed name bak_default; a saved one
        ' uses bak_ plus its name, as in Backup_File.
        Dim filePathName As String = System.IO.Path.Combine(dir, "bak_" & If(wb.Path = "", "default", GetFileName(wb.Name)))

        wb.SaveCopyAs(filePathName)
        bf.Quit()

        _BakBakFilePathName = filePathName
        _BakType = BakType.WorkSheet
        _BakState = BakState.Saved

        Return True
L0:
        On Error Resume Next
        bf.Quit()
        _BakState = BakState.None
        Backup_Ws = False
    End Function

    ''' <summary>
    ''' 执行撤销操作
    ''' </summary>
    Public Function Backup_DoOK(Optional info As String = "撤销上一步操作") As Boolean
        ' Must follow a successful backup, because only the Saved state advances to OK; the
        ' caption is stored even when the call returns False. OnUndo sets the text Excel shows for
        ' its Undo command and the procedure name it runs.
        Try
            _BakUndo = info
            If Not g_EnableUndo Then Return False
            If _BakState <> BakState.Saved Then Return False

            _BakState = BakState.OK
            ' If the scratch workbook cannot be made available here, the state stays OK but no
            ' undo entry is registered.
            If Not CreateBakBook() Then Return False

            GLB.xlApp.OnUndo(info, "disableundo_proc")
            Return True
        Catch ex As Exception
            Log.Err(ex.ToString)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' 打开暂存用的备份工作簿
    ''' </summary>
    Private Function CreateBakBook() As Boolean

        On Error GoTo L1

        ' Runs only when the cache flag is off or the reference is missing. An already open copy
        ' is found by comparing its full path with AppPath plus bakbook.xlsx; otherwise the file
        ' is opened with link updating off. Any error, or a workbook that is still missing,
        ' returns False and leaves the flag off.
        If Not BackupBookIsOpened Or (BackupBook Is Nothing) Then
            Const BakBook = "bakbook.xlsx"
            Dim dir As String = GLB.AppPath
            Dim bakbookPathname As String = System.IO.Path.Combine(dir, BakBook)

            For Each bk As Excel.Workbook In GLB.xlApp.Workbooks
                If bk.FullName = bakbookPathname Then BackupBook = bk
            Next

            If BackupBook Is Nothing Then
                BackupBook = GLB.xlApp.Workbooks.Open(bakbookPathname, False)
            End If

            If BackupBook Is Nothing Then GoTo L1

            BackupBookIsOpened = True
        End If

        Return True
L1:
        Return False
    End Function

    ''' <summary>
    ''' 执行撤销
    ''' </summary>
    Public Sub undo_proc()
        ' Errors are ignored throughout. The undo is logged through UserOperateMag with the stored
        ' caption and the type name as the remark, e.g. "RngFmt", before the restore runs. The
        ' state is then reset to None, so a second call does nothing until a new backup.
        On Error Resume Next

        If _BakState = BakState.None Then Exit Sub
        Dim item As FunBackModel = New FunBackModel()
        item.BackInfo = _BakUndo
        item.Remark = System.Enum.GetName(GetType(BakType), _BakType)
        UserOperateMag.AddFunBackup(item)

        If _BakType = BakType.File Then
            undo_proc_File()
        ElseIf _BakType = BakType.RngValue Then
            undo_proc_RngValue()
        ElseIf _BakType = BakType.RngFmt Then
            undo_proc_RngFmt()
        ElseIf _BakType = BakType.Rng Then
            undo_proc_Rng()
        ElseIf _BakType = BakType.WorkSheet Then
            undo_proc_Ws()
        Else
        End If
        _BakState = BakState.None
    End Sub

    ''' <summary>
    ''' 还原文件
    ''' </summary>
    Public Sub undo_proc_File()
        ' Finds the open workbook by the recorded name and path. It exits without change if that
        ' workbook is closed, or if either the backup copy or the workbook's own file is missing
        ' on disk.
        If _BakState = BakState.None Then Exit Sub
        Dim a As Excel.Workbook    '文件迭代时临时变量
        Dim targetWb As Excel.Workbook
        For Each a In GLB.xlApp.Workbooks

            If a.Name = bakFileName And a.Path = bakFilePath Then
                targetWb = a
                Exit For
            End If
        Next

        If targetWb Is Nothing Then Exit Sub

        If Not IO.File.Exists(_BakBakFilePathName) Then Exit Sub
        Dim pathFileName As String = targetWb.FullName
        If Not IO.File.Exists(pathFileName) Then Exit Sub
        Try
            GLB.xlApp.ScreenUpdating = False
            ' The workbook is closed before File.Copy overwrites its file, then reopened, and
            ' unsaved changes in it are discarded. When GLB.isWPS is set and this is the only open
            ' workbook, a blank workbook is added first so that one stays open during the swap,
            ' and it is closed afterwards.
            If GLB.isWPS Then
                Dim wb0 As Excel.Workbook = Nothing
                If GLB.xlApp.Workbooks.Count <= 1 Then
                    wb0 = GLB.xlApp.Workbooks.Add()
                End If
                targetWb.Close(False)
                targetWb = Nothing
                IO.File.Copy(_BakBakFilePathName, pathFileName, True)
                targetWb = GLB.xlApp.Workbooks.Open(pathFileName, False)
                If wb0 IsNot Nothing Then
                    wb0.Close(False)
                End If
            Else
                targetWb.Close(False)
                targetWb = Nothing
                IO.File.Copy(_BakBakFilePathName, pathFileName, True)
                targetWb = GLB.xlApp.Workbooks.Open(pathFileName, False)
            End If
        Catch ex As Exception
            Log.Err("还原的时候出现异常：" & ex.ToString())
        Finally
            GLB.xlApp.ScreenUpdating = True
            ' targetWb is still Nothing here only when the reopen did not complete, so the user is
            ' pointed to the backup folder to recover the copy by hand.
            If targetWb Is Nothing Then
                Process.Start("explorer", GLB.AppPath & "\.bak")
                CommHelper.MSGTT("撤销失败，请自行到备份目录找到文件" & _BakBakFilePathName, MsgBoxStyle.OkOnly, "提示")
            End If
        End Try
    End Sub

    ''' <summary>
    ''' 还原区域值
    ''' </summary>
    Public Sub undo_proc_RngValue()
        ' Errors before the lookup end silently at L1; once writing starts, they go to L0, which
        ' ends bf and reports the message.
        On Error GoTo L1

        If _BakState = BakState.None Then Exit Sub
        Dim wbt As Excel.Workbook
        Dim wst As Excel.Worksheet
        Dim wbr As Excel.Workbook
        Dim wsr As Excel.Worksheet
        Dim rng As Excel.Range
        Dim foundsign As Boolean = False
        For Each wbt In GLB.xlApp.Workbooks
            If wbt.Name = bakFileName And wbt.Path = bakFilePath Then
                wbr = wbt
                foundsign = True
                Exit For
            End If
        Next
        If Not foundsign Then Exit Sub
        For Each wst In wbr.Worksheets
            If wst.Name = bakSheetname Then
                wsr = wst
                foundsign = True
                Exit For
            End If
        Next
        If Not foundsign Then Exit Sub
        ' The stored address is resolved on the sheet matched by name; without an in-memory
        ' snapshot there is nothing to write.
        rng = wsr.Range(_BakRngAddress)
        If rng Is Nothing Then Exit Sub

        If _BakRng.rectData Is Nothing Then Exit Sub
        Dim bf As BackFast = New BackFast(False)
        bf.Enter()
        On Error GoTo L0
        _BakRng.Write(rng, True)
        bf.Quit()

        Exit Sub
L0:
        On Error Resume Next
        bf.Quit()
        CommHelper.PR("还原备份时发生异常:" & Err.Description)
        Exit Sub
L1:
    End Sub

    ''' <summary>
    ''' Restores formats only: each area of the stored address is copied from the scratch sheet and
    ''' pasted with xlPasteFormats onto the same address of the matched sheet, so current values
    ''' stay as they are. It relies on the cached BackupBook reference and exits if there is none.
    ''' </summary>
    Public Sub undo_proc_RngFmt()
        On Error GoTo L1
        If _BakState = BakState.None Then Exit Sub
        Dim wbt As Excel.Workbook
        Dim wst As Excel.Worksheet
        Dim wbr As Excel.Workbook
        Dim wsr As Excel.Worksheet
        Dim rng As Excel.Range
        Dim foundsign As Boolean = False
        For Each wbt In GLB.xlApp.Workbooks
            If wbt.Name = bakFileName And wbt.Path = bakFilePath Then
                wbr = wbt
                foundsign = True
                Exit For
            End If
        Next

        If Not foundsign Then Exit Sub
        For Each wst In wbr.Worksheets
            If wst.Name = bakSheetname Then
                wsr = wst
                foundsign = True
                Exit For
            End If
        Next
        If Not foundsign Then Exit Sub
        rng = wsr.Range(_BakRngAddress)
        If rng Is Nothing Then Exit Sub

        If BackupBook Is Nothing Then Exit Sub
        Dim bf As BackFast = New BackFast(True)
        bf.Enter()

        On Error GoTo L0
        Dim wsb As Excel.Worksheet = BackupBook.Worksheets(1)
        Dim rangeB As Excel.Range = wsb.Range(_BakRngAddress)
        For Each area As Excel.Range In rangeB.Areas
            rng = wsr.Range(area.Address(False, False, Excel.XlReferenceStyle.xlA1))
            area.Copy()
            rng.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteFormats, Operation:=Excel.XlPasteSpecialOperation.xlPasteSpecialOperationNone)
        Next
        GLB.xlApp.CutCopyMode = 0
        bf.Quit()

        Exit Sub
L0:
        On Error Resume Next
        bf.Quit()
        CommHelper.PR("还原备份时发生异常:" & Err.Description)
        Exit Sub
L1:
    End Sub


    ''' <summary>
    ''' The same hidden-cell and area-count test as in Backup_Rng decides whether to split the
    ''' target range, and each piece is copied between the same addresses on the scratch sheet and
    ''' the target sheet. It exits unless both the in-memory snapshot and the scratch workbook are
    ''' present.
    ''' </summary>
    Public Sub undo_proc_Rng()
        On Error GoTo L1
        If _BakState = BakState.None Then Exit Sub
        Dim wbt As Excel.Workbook
        Dim wst As Excel.Worksheet
        Dim wbr As Excel.Workbook
        Dim wsr As Excel.Worksheet
        Dim rng As Excel.Range
        Dim foundsign As Boolean = False
        For Each wbt In GLB.xlApp.Workbooks
            If wbt.Name = bakFileName And wbt.Path = bakFilePath Then
                wbr = wbt
                foundsign = True
                Exit For
            End If
        Next
        If Not foundsign Then Exit Sub
        For Each wst In wbr.Worksheets
            If wst.Name = bakSheetname Then
                wsr = wst
                foundsign = True
                Exit For
            End If
        Next
        If Not foundsign Then Exit Sub
        rng = wsr.Range(_BakRngAddress)
        If rng Is Nothing Then Exit Sub

        If _BakRng.rectData Is Nothing Then Exit Sub

        If BackupBook Is Nothing Then Exit Sub
        Dim bf As BackFast = New BackFast(True)
        bf.Enter()

        On Error GoTo L0
        Dim wsb As Excel.Worksheet = BackupBook.Worksheets(1)
        Dim rangeB As Excel.Range = wsb.Range(_BakRngAddress)
        Dim hiddenAreas As Boolean = False
        If rng.Areas.Count = 1 Then
            If RangeHelper.HasHiddenCells(rng) Then hiddenAreas = True Else hiddenAreas = False
        Else
            If rng.Areas.Count >= 2 Then hiddenAreas = True
        End If

        If hiddenAreas Then
            Dim rlist As List(Of Excel.Range) = RangeSplitHelper.Split(rng, True)
            For Each subrange As Excel.Range In rlist
                Dim dst As Excel.Range = wsb.Range(subrange.Address(False, False, Excel.XlReferenceStyle.xlA1))
                dst.Copy(subrange)
            Next
        Else
            rangeB.Copy(rng)
        End If

        GLB.xlApp.CutCopyMode = 0
        bf.Quit()

        Exit Sub
L0:
        On Error Resume Next
        bf.Quit()
        CommHelper.PR("还原备份时发生异常:" & Err.Description)
        Exit Sub
L1:
    End Sub


    ''' <summary>
    ''' Replaces a sheet with its version from the workbook copy saved by Backup_Ws, matched by
    ''' sheet name.
    ''' </summary>
    Public Sub undo_proc_Ws()
        On Error GoTo L1
        If _BakState = BakState.None Then Exit Sub
        If BackupBook Is Nothing Then Exit Sub

        Dim wbt As Excel.Workbook
        Dim wst As Excel.Worksheet
        Dim wbr As Excel.Workbook
        Dim wsr As Excel.Worksheet
        Dim rng As Excel.Range
        Dim foundsign As Boolean = False
        For Each wbt In GLB.xlApp.Workbooks
            If wbt.Name = bakFileName And wbt.Path = bakFilePath Then
                wbr = wbt
                foundsign = True
                Exit For
            End If
        Next
        If Not foundsign Then Exit Sub
        foundsign = False
        For Each wst In wbr.Worksheets
            If wst.Name = bakSheetname Then
                wsr = wst
                foundsign = True
                Exit For
            End If
        Next
        If Not foundsign Then Exit Sub
        If Not IO.File.Exists(_BakBakFilePathName) Then Exit Sub

        On Error GoTo L0
        ' The saved copy is opened, and its sheet is copied in before the sheet at the same index
        ' in the live workbook. The live sheet is then deleted and the inserted copy is renamed to
        ' the original name, because Excel gives a copied sheet a changed name while the original
        ' still exists. The copy workbook is closed without saving on both the normal and the
        ' error path.
        Dim bf As BackFast = New BackFast(True)
        bf.Enter()
        Dim bkwbs As Excel.Workbook = GLB.xlApp.Workbooks.Open(_BakBakFilePathName, False)
        Dim bkwss As Excel.Worksheet = bkwbs.Worksheets(wsr.Name)

        bkwss.Copy(wbr.Worksheets(bkwss.Index))
        wsr.Delete()
        wbr.Worksheets(bkwss.Index).Name = bkwss.Name

        bkwbs.Close(False)
        GLB.xlApp.CutCopyMode = 0
        bf.Quit()

        Exit Sub
L0:
        On Error Resume Next
        bkwbs.Close(False)
        bf.Quit()
        CommHelper.PR("还原备份时发生异常:" & Err.Description)
        Exit Sub
L1:
    End Sub

    ''' <summary>
    ''' 获取注册表设置
    ''' </summary>
    Public Function GetSetting_EnableUndo() As Boolean
        ' An empty value, or one that Convert.ToBoolean rejects, yields True; only stored text
        ' such as "False" turns undo off.
        Try
            Dim acc = AppSettingHelper.GetValue(AppSettingHelper.SECTION_MAINWIN, "Undo", AppSettingHelper.KEY_EnableUndo, "")
            If acc = "" Then Return True
            Return Convert.ToBoolean(acc)
        Catch ex As Exception
        End Try
        Return True
    End Function

    ''' <summary>
    ''' 设置注册表设置
    ''' </summary>
    Public Sub WriteSetting_EnableUndo(ByVal v As Boolean)
        Try
            ' Stores "True" or "False", which GetSetting_EnableUndo reads back; failures are
            ' ignored.
            AppSettingHelper.SetValue(AppSettingHelper.SECTION_MAINWIN, "Undo", AppSettingHelper.KEY_EnableUndo, v.ToString())
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' 获取注册表设置
    ''' </summary>
    Public Function GetSetting_IsShowSaveTip() As Boolean
        Try
            ' Same defaulting as GetSetting_EnableUndo: an empty or unreadable value means the
            ' prompt is shown.
            Dim acc = AppSettingHelper.GetValue(AppSettingHelper.SECTION_MAINWIN, AppSettingHelper.KEY_IsShowSaveTip, "")
            If acc = "" Then Return True
            Return Convert.ToBoolean(acc)
        Catch ex As Exception
        End Try
        Return True
    End Function

    ''' <summary>
    ''' 设置注册表设置
    ''' </summary>
    Public Sub SetSetting_IsShowSaveTip(ByVal v As Boolean)
        Try
            ' Called when the user picks the third choice in Backup_File, so the prompt stays off
            ' in later sessions.
            AppSettingHelper.SetValue(AppSettingHelper.SECTION_MAINWIN, AppSettingHelper.KEY_IsShowSaveTip, v.ToString())
        Catch ex As Exception
        End Try
    End Sub
End Module
