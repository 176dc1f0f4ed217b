' Pastes the clipboard into the active Excel selection as pictures: either one bitmap placed on
' the selection's top-left cell, or a grid of picture files from a file-drop list. Pictures and
' cells are sized from shared settings. Init loads the registry settings and the hotkey state,
' then UpdateHotKeyManagr registers a hotkey under FunName whose handler calls PasteToCell.
' PasteToCell re-reads the settings on every call, backs up the workbook, turns off screen
' updating and, depending on the clipboard format, calls picPasteFromClipboard or
' picPasteFromClipboardPath. All options live in shared fields, so the paste methods use whatever
' ReadSettings last loaded.
Imports VelnoMex.Utils
Imports VelnoMex.Component
Imports VelnoMex.Constant
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Core
Imports VelnoMex.PictureTool.ExcelPictureHelper

Public Class PicPasteToCell
    ''' <summary>
    ''' Name the hotkey is registered under, and part of the settings section "SystemHotKey-" &amp;
    ''' FunName that holds its key text and enable flag; HotKeyEdited ignores edits for any other
    ''' name.
    ''' </summary>
    Public Const FunName As String = "粘贴图片"
    ''' <summary>
    ''' Paste options, overwritten from the registry by ReadSettings before each paste; width and
    ''' height are pixels and are converted to points with Px2Pound where they are applied.
    ''' </summary>
    Public Shared sizeType As ExcelPictureSizeType = ExcelPictureSizeType.CellSize
    Public Shared width As Integer = 200
    Public Shared height As Integer = 200
    Public Shared lockScale As Boolean = False
    Public Shared cellResize As Boolean = False
    Public Shared showBoarder As Boolean = True
    Public Shared markPicName As Boolean = False
    ''' <summary>
    ''' fnType picks the label text for file pastes (0 full path, 1 file name, 2 name without
    ''' extension); fnDir picks the label cell relative to the picture.
    ''' </summary>
    Public Shared fnType As Integer = 2
    Public Shared fnDir As Integer = 3
    ''' <summary>
    ''' Grid layout for file pastes: numberPerRow pictures per grid row, with row and col extra
    ''' cells of spacing between neighbours.
    ''' </summary>
    Public Shared numberPerRow As Integer = 1
    Public Shared row As Integer = 0
    Public Shared col As Integer = 0


    Public Shared isEnablePaste As Boolean = False
    Public Shared pasteKc As New KeyCombine()

    Private Shared m_RegSectionName As String = "PictureTool"

    ''' <summary>
    ''' Settings are read before UpdateHotKeyManagr so the hotkey is registered with the stored key
    ''' combination and enable flag rather than the field defaults.
    ''' </summary>
    Public Shared Sub Init()

        ReadSettings()
        isEnablePaste = ReadPasteKeyEnable()
        ReadKc(pasteKc)

        UpdateHotKeyManagr()
    End Sub

    Public Shared Sub UpdateHotKeyManagr()

        ' The handler is removed before being added, so running this again after a settings change
        ' never attaches HotKeyEdited twice.
        If isEnablePaste Then
            HotKeyManagr.RemoveHotKeyByName(FunName)
            HotKeyManagr.AddHotKey(pasteKc, FunName, "", AddressOf HotKeyMsgHandler, False)
            RemoveHandler HotKeyManagr.HotkeyEdited, AddressOf HotKeyEdited
            AddHandler HotKeyManagr.HotkeyEdited, AddressOf HotKeyEdited
        Else
            HotKeyManagr.RemoveHotKeyByName(FunName)
            RemoveHandler HotKeyManagr.HotkeyEdited, AddressOf HotKeyEdited
        End If

    End Sub

    Private Shared Sub HotKeyMsgHandler(ByVal name As String, ByVal tag As String)
        PasteToCell()
    End Sub

    ''' <summary>
    ''' Keeps pasteKc and the stored key text in step when the user edits this hotkey; a Nothing
    ''' combination leaves both unchanged.
    ''' </summary>
    Private Shared Sub HotKeyEdited(ByVal name As String, ByVal tag As String, ByVal kc As KeyCombine)
        If name <> FunName Then Exit Sub

        If (kc Is Nothing) Then
        Else
            pasteKc = kc

            WriteKc(kc)
        End If

    End Sub

    ''' <summary>
    ''' Fills the caller's KeyCombine in place instead of returning a new one, so pasteKc keeps its
    ''' identity. It is first reset to plain F8, so an empty setting leaves F8 and returns False; if
    ''' FromText returns Nothing, F8 also stays but True is returned. A Nothing argument returns
    ''' False.
    ''' </summary>
    Public Shared Function ReadKc(kc As KeyCombine) As Boolean

        Try
            Dim strKc As String = AppSettingHelper.GetValue("VelnoMex", "SystemHotKey-" & FunName, "KeyText", "")

            If kc Is Nothing Then
                Return False
            End If

            kc.isControl = False
            kc.isShift = False
            kc.isAlt = False
            kc.nkey = System.Windows.Forms.Keys.F8

            If strKc = "" Then
                Return False
            End If

            Dim newkc As KeyCombine = KeyCombine.FromText(strKc)
            If newkc IsNot Nothing Then
                kc.isControl = newkc.isControl
                kc.isShift = newkc.isShift
                kc.isAlt = newkc.isAlt
                kc.nkey = newkc.nkey
            End If

        Catch ex As Exception
            Return False
        End Try

        Return True
    End Function

    Public Shared Function WriteKc(kc As KeyCombine) As Boolean
        ' On Error Resume Next skips any storage error, so the result is always True.
        On Error Resume Next
        AppSettingHelper.SetValue("VelnoMex", "SystemHotKey-" & FunName, "KeyText", KeyCombine.ToText(kc))
        Return True
    End Function

    Public Shared Function ReadPasteKeyEnable() As Boolean
        ' A missing value reads as disabled; text that Convert.ToBoolean rejects raises an error
        ' that is skipped, and the function then returns its default, False.
        On Error Resume Next
        Dim str As String = AppSettingHelper.GetValue("VelnoMex", "SystemHotKey-" & FunName, "IsEnable", "")

        If str = "" Then
            Return False
        End If

        Return Convert.ToBoolean(str)
    End Function


    Public Shared Sub WritePasteKeyEnable(b As Boolean)
        On Error Resume Next
        AppSettingHelper.SetValue("VelnoMex", "SystemHotKey-" & FunName, "IsEnable", b.ToString())
    End Sub


    Public Shared Sub ReadSettings()
        ' Each value is read with the current field as its default, and an empty result falls back
        ' to a fixed value. These fallbacks match the field initialisers except CellResize, which
        ' becomes True when empty.
        Dim v As Object = RegistryHelper.GetValue("VelnoMex\\PicPasteToCell", "SizeType", CInt(sizeType))
        If v = "" Then sizeType = ExcelPictureSizeType.CellSize Else sizeType = CInt(v)
        v = RegistryHelper.GetValue("VelnoMex\\PicPasteToCell", "PicWidth", width)
        If v = "" Then width = 200 Else width = CInt(v)
        v = RegistryHelper.GetValue("VelnoMex\\PicPasteToCell", "PicHeight", height)
        If v = "" Then height = 200 Else height = CInt(v)
        v = RegistryHelper.GetValue("VelnoMex\\PicPasteToCell", "LockScale", lockScale)
        If v = "" Then lockScale = False Else lockScale = Convert.ToBoolean(v)
        v = RegistryHelper.GetValue("VelnoMex\\PicPasteToCell", "CellResize", cellResize)
        If v = "" Then cellResize = True Else cellResize = Convert.ToBoolean(v)
        v = RegistryHelper.GetValue("VelnoMex\\PicPasteToCell", "ShowBoarder", showBoarder)
        If v = "" Then showBoarder = True Else showBoarder = Convert.ToBoolean(v)
        v = RegistryHelper.GetValue("VelnoMex\\PicPasteToCell", "MarkPicName", markPicName)
        If v = "" Then markPicName = False Else markPicName = Convert.ToBoolean(v)
        v = RegistryHelper.GetValue("VelnoMex\\PicPasteToCell", "FileNameType", fnType)
        If v = "" Then fnType = 2 Else fnType = CInt(v)
        v = RegistryHelper.GetValue("VelnoMex\\PicPasteToCell", "FileNameDir", fnDir)
        If v = "" Then fnDir = 3 Else fnDir = CInt(v)
        v = RegistryHelper.GetValue("VelnoMex\\PicPasteToCell", "NumberPerRow", numberPerRow)
        If v = "" Then numberPerRow = 1 Else numberPerRow = CInt(v)
        v = RegistryHelper.GetValue("VelnoMex\\PicPasteToCell", "IntervalRows", row)
        If v = "" Then row = 0 Else row = CInt(v)
        v = RegistryHelper.GetValue("VelnoMex\\PicPasteToCell", "IntervalCol", col)
        If v = "" Then col = 0 Else col = CInt(v)
    End Sub

    ''' <summary>
    ''' The parameters shadow the shared fields, so this only writes the registry; the fields change
    ''' on the next ReadSettings, which PasteToCell calls first.
    ''' </summary>
    Public Shared Sub WriteSettings(sizeType As ExcelPictureSizeType,
                                    width As Integer,
                                    height As Integer,
                                    lockScale As Boolean,
                                    cellResize As Boolean,
                                    showBoarder As Boolean,
                                    markPicName As Boolean,
                                    fnType As Integer,
                                    fnDir As Integer, numberPerRow As Integer, row As Integer, col As Integer)
        RegistryHelper.SetValue("VelnoMex\\PicPasteToCell", "SizeType", CInt(sizeType))
        RegistryHelper.SetValue("VelnoMex\\PicPasteToCell", "PicWidth", width)
        RegistryHelper.SetValue("VelnoMex\\PicPasteToCell", "PicHeight", height)
        RegistryHelper.SetValue("VelnoMex\\PicPasteToCell", "LockScale", lockScale)
        RegistryHelper.SetValue("VelnoMex\\PicPasteToCell", "CellResize", cellResize)
        RegistryHelper.SetValue("VelnoMex\\PicPasteToCell", "ShowBoarder", showBoarder)
        RegistryHelper.SetValue("VelnoMex\\PicPasteToCell", "MarkPicName", markPicName)
        RegistryHelper.SetValue("VelnoMex\\PicPasteToCell", "FileNameType", fnType)
        RegistryHelper.SetValue("VelnoMex\\PicPasteToCell", "FileNameDir", fnDir)
        RegistryHelper.SetValue("VelnoMex\\PicPasteToCell", "NumberPerRow", numberPerRow)
        RegistryHelper.SetValue("VelnoMex\\PicPasteToCell", "IntervalRows", row)
        RegistryHelper.SetValue("VelnoMex\\PicPasteToCell", "IntervalCol", col)
    End Sub

    Public Shared Sub PasteToCell()
        ' Errors are skipped, so a failing step does not stop the sub: screen updating is still
        ' turned back on and Backup_DoOK still runs.
        On Error Resume Next

        ReadSettings()

        ' The backup is taken before any cell changes and is paired with Backup_DoOK at the end.
        Component.Backup.Backup_File(xlApp.ActiveWorkbook)

        xlApp.ScreenUpdating = False

        Dim rng As Excel.Range = xlApp.Selection
        ' Pictures are anchored at the selection's top-left cell even when several cells are
        ' selected.
        Dim first As Excel.Range = rng.Cells(1, 1)

        Dim iData As System.Windows.Forms.IDataObject = System.Windows.Forms.Clipboard.GetDataObject()
        ' A bitmap takes priority when both formats are present; with neither, nothing is pasted.
        If iData.GetDataPresent(DataFormats.Bitmap) Then
            picPasteFromClipboard(first, rng)
        Else
            If iData.GetDataPresent(DataFormats.FileDrop) Then
                picPasteFromClipboardPath(first, rng, iData)
            End If
        End If

        xlApp.ScreenUpdating = True
        Component.Backup.Backup_DoOK("图片粘贴到单元格")
    End Sub

    Private Shared Sub picPasteFromClipboard(first As Excel.Range, rng As Excel.Range)
        Dim ws As Excel.Worksheet = xlApp.ActiveSheet
        ' ws.Paste places the picture at first; GetRangeShpList then collects the shapes on that
        ' cell, and the first entry is taken as the pasted one.
        ws.Paste(first)

        Dim shpList As List(Of Excel.Shape) = ExcelPictureHelper.GetRangeShpList(first, True)
        Dim shape As Excel.Shape = shpList(0)

        ' With a border, the picture moves 1 point right and down and is later made 1 point
        ' smaller, so the cell's gridline stays visible.
        If showBoarder Then
            shape.Left += 1
            shape.Top += 1
        End If

        ' The aspect lock is released so the CellSize case can set width and height independently;
        ' the other cases lock it again before setting one side, so the other side scales with it.
        shape.LockAspectRatio = MsoTriState.msoFalse

        Dim ptRng As Excel.Range = first
        ' For a merged cell, the whole merge area sets the size, and labels are placed relative to
        ' its top-left cell.
        If first.MergeCells Then
            ptRng = first.MergeArea
            first = first.MergeArea.Cells(1, 1)
        End If
        If sizeType = ExcelPictureSizeType.FileSize Then
            shape.LockAspectRatio = MsoTriState.msoCTrue
            ' FileSize treats the pasted height as pixels and converts it to points; with the
            ' aspect locked, the width follows.
            shape.Height = UnitHelper.Px2Pound(shape.Height)
        ElseIf sizeType = ExcelPictureSizeType.CellSize Then
            ' Example: a 64 by 20 point cell with a border gives a 63 by 19 point picture.
            shape.Width = ptRng.Width - IIf(showBoarder, 1, 0)
            shape.Height = ptRng.Height - IIf(showBoarder, 1, 0)
        ElseIf sizeType = ExcelPictureSizeType.CellHeight Then
            shape.LockAspectRatio = MsoTriState.msoCTrue
            shape.Height = ptRng.Height - IIf(showBoarder, 1, 0)
        ElseIf sizeType = ExcelPictureSizeType.CellWidth Then
            shape.LockAspectRatio = MsoTriState.msoCTrue
            shape.Width = ptRng.Width - IIf(showBoarder, 1, 0)
        ElseIf sizeType = ExcelPictureSizeType.FixedSize Then
            ' With lockScale, only the height is applied and the width keeps the picture's
            ' proportions; otherwise both pixel sizes are converted separately.
            If lockScale Then
                shape.LockAspectRatio = MsoTriState.msoCTrue
                shape.Height = UnitHelper.Px2Pound(height)
            Else
                shape.Height = UnitHelper.Px2Pound(height)
                shape.Width = UnitHelper.Px2Pound(width)
            End If
        End If

        ' Cells are fitted to the picture plus 2 points when bordered. In a multi-cell selection
        ' the total is split evenly: a 100 point high picture with a border over 2 selected rows
        ' gives each row (100 + 2) / 2 = 51 points. Width is converted to column-width units
        ' before splitting.
        If cellResize Then
            If rng.Cells.Count >= 2 Then
                Dim h As Double = shape.Height + IIf(showBoarder, 2, 0)
                Dim w As Double = UnitHelper.Pound2ColumnWidth(shape.Width + IIf(showBoarder, 2, 0))

                For Each row As Excel.Range In rng.Rows
                    row.EntireRow.RowHeight = h / rng.Rows.Count
                Next
                For Each col As Excel.Range In rng.Columns
                    col.EntireColumn.ColumnWidth = w / rng.Columns.Count
                Next
            Else
                ' A single cell takes the whole height and the converted width.
                rng.EntireRow.RowHeight = shape.Height + IIf(showBoarder, 2, 0)
                rng.EntireColumn.ColumnWidth = UnitHelper.Pound2ColumnWidth(shape.Width + IIf(showBoarder, 2, 0))
            End If
        End If

        If markPicName Then
            ' A pasted bitmap has no file path, so the label is the shape's name whatever fnType
            ' is.
            Dim fileName As String = shape.Name

            If fnType = 0 Then
                fileName = shape.Name
            ElseIf fnType = 1 Then
                fileName = shape.Name
            ElseIf fnType = 2 Then
                fileName = shape.Name
            End If

            ' fnDir: 0 below, 1 above, 2 left, 3 right, 4 the picture's own cell. There is no
            ' cell above the first row or left of the first column, so no label is written there.
            If fnDir = 0 Then
                first.Offset(1, 0).Value = fileName
            ElseIf fnDir = 1 Then
                If first.Row > 1 Then first.Offset(-1, 0).Value = fileName
            ElseIf fnDir = 2 Then
                If first.Column > 1 Then first.Offset(0, -1).Value = fileName
            ElseIf fnDir = 3 Then
                first.Offset(0, 1).Value = fileName
            ElseIf fnDir = 4 Then
                first.Value = fileName
            End If
        End If
    End Sub

    ''' <summary>
    ''' Inserts each dropped file through DoInsertImageToMergeCell into a grid that starts at the
    ''' selection's top-left cell, labels each one as set, and then resizes the selected cells.
    ''' </summary>
    Private Shared Sub picPasteFromClipboardPath(first As Excel.Range, rng As Excel.Range, iData As System.Windows.Forms.IDataObject)
        ' A String() from Windows, a StringCollection from Mono's SetFileDropList.
        Dim paths As IEnumerable = iData.GetData(DataFormats.FileDrop)

        ' ptRng stays fixed as the grid origin while first moves to each picture's cell for
        ' insertion and labelling.
        Dim ptRng As Excel.Range = first.Cells(1, 1)
        Dim index As Integer = 0

        For Each path As String In paths
            ' i is the grid row and j the grid column. Example with numberPerRow 3, row 1 and col
            ' 0: index 4 gives i = 1 and j = 1, so the offset is (1 + 1, 1 + 0) = (2, 1).
            Dim i As Integer = index \ numberPerRow
            Dim j As Integer = index Mod numberPerRow
            index += 1

            first = ptRng.Offset(i + i * row, j + j * col)

            DoInsertImageToMergeCell(first, path, sizeType, height, width, lockScale, cellResize, showBoarder)

            If markPicName Then
                ' Unlike the bitmap path, the label here comes from the file path, shortened
                ' according to fnType.
                Dim fileName As String = path

                If fnType = 0 Then
                    fileName = path
                ElseIf fnType = 1 Then
                    fileName = IO.Path.GetFileName(path)
                ElseIf fnType = 2 Then
                    fileName = IO.Path.GetFileNameWithoutExtension(path)
                End If

                If fnDir = 0 Then
                    first.Offset(1, 0).Value = fileName
                ElseIf fnDir = 1 Then
                    If first.Row > 1 Then first.Offset(-1, 0).Value = fileName
                ElseIf fnDir = 2 Then
                    If first.Column > 1 Then first.Offset(0, -1).Value = fileName
                ElseIf fnDir = 3 Then
                    first.Offset(0, 1).Value = fileName
                ElseIf fnDir = 4 Then
                    first.Value = fileName
                End If
            End If

        Next

        ' Unlike the bitmap path, cells are resized from the selection's own height and width
        ' rather than from a picture. For example, two selected rows totalling 40 points with a
        ' border become (40 + 2) / 2 = 21 points each.
        If cellResize Then
            If rng.Cells.Count >= 2 Then
                Dim h As Double = rng.Height + IIf(showBoarder, 2, 0)
                Dim w As Double = UnitHelper.Pound2ColumnWidth(rng.Width + IIf(showBoarder, 2, 0))

                For Each row As Excel.Range In rng.Rows
                    row.EntireRow.RowHeight = h / rng.Rows.Count
                Next
                For Each col As Excel.Range In rng.Columns
                    col.EntireColumn.ColumnWidth = w / rng.Columns.Count
                Next
            Else
                rng.EntireRow.RowHeight = rng.Height + IIf(showBoarder, 2, 0)
                rng.EntireColumn.ColumnWidth = UnitHelper.Pound2ColumnWidth(rng.Width + IIf(showBoarder, 2, 0))
            End If
        End If

    End Sub

End Class
