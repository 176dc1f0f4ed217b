' Applies one of three stored Excel number formats to the part of the current selection that lies
' inside its sheet's used range. Each change is wrapped in a format backup and an undo
' registration. The three format strings are kept with VB's GetSetting/SaveSetting under one
' application name and section. They are cached in a module-level list, which is loaded lazily on
' first use and replaced by ReloadSettings.
Imports System.Windows.Forms
Imports Microsoft.Office.Interop
Imports Excel = Microsoft.Office.Interop.Excel

Namespace ExcelNumberFormats
Friend Module NumberFormatter
    ''' <summary>
    ''' Cached format strings, indexed 0 to 2; Nothing until EnsureLoaded or ReloadSettings first
    ''' runs.
    ''' </summary>
    Private Formats As List(Of String) = Nothing
    Private AppName As String = "xk2017"

    Private Sub EnsureLoaded()
        On Error Resume Next

        ' Loads only once, so values saved later are not seen until ReloadSettings replaces the
        ' cache.
        If Formats Is Nothing Then Formats = LoadSettings()
    End Sub

    Public Sub ReloadSettings()
        On Error Resume Next

        Formats = LoadSettings()
    End Sub

    Public Sub ApplyFirstNumberFormat()
        On Error Resume Next

        EnsureLoaded()
        If (Formats.Count <> 3) Then Exit Sub

        Dim targetRng As Excel.Range
        Dim numberFormat As String = Formats(0)
        ' A key never saved reads back as the empty default, so this built-in format is used
        ' instead.
        If numberFormat = "" Then numberFormat = "(#)Mpemba"

        targetRng = AddInGlobals.AddInState._excelApp.Selection
        With targetRng.Worksheet
            ' Intersecting with UsedRange keeps the change to cells already holding content or
            ' formatting; a selection wholly outside it gives Nothing.
            targetRng = AddInGlobals.AddInState._excelApp.Intersect(.UsedRange, targetRng)
        End With
        If (targetRng Is Nothing) Then
            ' Vietnamese prompt asking the user to select the cells to enter data, titled as a
            ' notice.
            Dialogs.MessageDialogs.MsgBox("Vui lòng chọn ô cần nhập dữ liệu", MsgBoxStyle.OkOnly, "Thông báo")
            Exit Sub
        End If

        AddInGlobals.AddInState._excelApp.ScreenUpdating = False

        ' The backup must come before the assignment so that the undo registered after it can
        ' restore the earlier formats.
        WorkbookBackup.BackupManager.BackupRangeFormat(targetRng)

        targetRng.NumberFormat = numberFormat

        WorkbookBackup.BackupManager.RegisterUndo("SetFormat")

        ' On Error Resume Next means a failure in the steps above still reaches this line, so
        ' screen updating is turned back on.
        AddInGlobals.AddInState._excelApp.ScreenUpdating = True
    End Sub

    Public Sub ApplySecondNumberFormat()
        On Error Resume Next

        EnsureLoaded()
        If (Formats.Count <> 3) Then Exit Sub

        Dim targetRng As Excel.Range
        Dim numberFormat As String = Formats(1)
        If numberFormat = "" Then numberFormat = "(#)Double"

        targetRng = AddInGlobals.AddInState._excelApp.Selection
        With targetRng.Worksheet
            targetRng = AddInGlobals.AddInState._excelApp.Intersect(.UsedRange, targetRng)
        End With
        If (targetRng Is Nothing) Then
            Dialogs.MessageDialogs.MsgBox("Vui lòng chọn ô cần nhập dữ liệu", MsgBoxStyle.OkOnly, "Thông báo")
            Exit Sub
        End If

        AddInGlobals.AddInState._excelApp.ScreenUpdating = False

        WorkbookBackup.BackupManager.BackupRangeFormat(targetRng)

        targetRng.NumberFormat = numberFormat

        WorkbookBackup.BackupManager.RegisterUndo("SetFormat")

        AddInGlobals.AddInState._excelApp.ScreenUpdating = True
    End Sub

    Public Sub ApplyThirdNumberFormat()
        On Error Resume Next

        EnsureLoaded()
        If (Formats.Count <> 3) Then Exit Sub

        Dim targetRng As Excel.Range
        Dim numberFormat As String = Formats(2)
        If numberFormat = "" Then numberFormat = "[Blue](#)0"

        targetRng = AddInGlobals.AddInState._excelApp.Selection
        With targetRng.Worksheet
            targetRng = AddInGlobals.AddInState._excelApp.Intersect(.UsedRange, targetRng)
        End With
        If (targetRng Is Nothing) Then
            Dialogs.MessageDialogs.MsgBox("Vui lòng chọn ô cần nhập dữ liệu", MsgBoxStyle.OkOnly, "Thông báo")
            Exit Sub
        End If

        AddInGlobals.AddInState._excelApp.ScreenUpdating = False

        WorkbookBackup.BackupManager.BackupRangeFormat(targetRng)

        targetRng.NumberFormat = numberFormat

        WorkbookBackup.BackupManager.RegisterUndo("SetFormat")

        AddInGlobals.AddInState._excelApp.ScreenUpdating = True
    End Sub

    ''' <summary>
    ''' Builds a list with one entry per key, in slot order 0, 1, 2; a missing key contributes an
    ''' empty string rather than being skipped.
    ''' </summary>
    Public Function LoadSettings() As List(Of String)
        On Error Resume Next

        Dim lst As List(Of String)

        Dim format0 As String = GetSetting(AppName, "1## Select Format", "Format 0", "")
        Dim format1 As String = GetSetting(AppName, "1## Select Format", "Format 1", "")
        Dim format2 As String = GetSetting(AppName, "1## Select Format", "Format 2", "")

        lst = New List(Of String)
        lst.Add(format0)
        lst.Add(format1)
        lst.Add(format2)

        Return lst
    End Function

    Public Function SaveSettings(ByVal lst As List(Of String)) As Object
        On Error Resume Next

        ' A list that does not have exactly three entries writes nothing and returns False;
        ' otherwise all three slots are written and True is returned.
        If lst.Count <> 3 Then Return False

        SaveSetting(AppName, "1## Select Format", "Format 0", lst(0))
        SaveSetting(AppName, "1## Select Format", "Format 1", lst(1))
        SaveSetting(AppName, "1## Select Format", "Format 2", lst(2))

        Return True
    End Function
End Module
End Namespace
