' Adds, subtracts, multiplies or divides every numeric cell in the Excel selection by a number the
' user enters, either by overwriting the stored values or by rewriting each cell's formula text.
' Each public operation records its code (0 to 3) in lastOperation and passes it to DoOperation.
' DoOperation loads the calculation mode from application settings once, then sends the selection
' to ApplyToValues or ApplyToFormulas. Both prompt for the operand, take a backup, work area by
' area within the used range and finish with Backup_DoOK. Option Compare Text makes the string
' comparisons below case-insensitive.
Option Compare Text

Imports VelnoMex.Component
Imports VelnoMex.Constant
Imports VelnoMex.Utils
Imports Microsoft.Office.Interop

Namespace CellArithmetic
Module m_AuxAddMinusDivMulti
    ''' <summary>
    ''' Operation code shared by the four public operations and RepeatLastOperation; it also indexes
    ''' MsgTitle and DefaultText. It starts at 0, so repeating before any operation performs an
    ''' addition.
    ''' </summary>
    Private lastOperation% = 0
    ''' <summary>
    ''' Mode 1 rewrites formulas; any other value, including the default 0, overwrites values.
    ''' </summary>
    Private calcMode% = 0
    ''' <summary>
    ''' Lets DoOperation read the mode from settings once per session; LoadCalcMode rereads it
    ''' unconditionally.
    ''' </summary>
    Private modeLoaded As Boolean = False
    Private settingSection$ = nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(180100)
    Public Function GetLastOperation%()
        GetLastOperation = lastOperation
    End Function
    Public Sub RepeatLastOperation()
        ' Only the four operation subs assign lastOperation, so it stays within 0 to 3 and one
        ' branch always runs.
        Select Case lastOperation
            Case 0
                AddValue()
            Case 1
                MinusValue()
            Case 2
                MultiValue()
            Case 3
                DivValue()
        End Select
    End Sub
    Public Sub AddValue()
        lastOperation = 0
        DoOperation(lastOperation)
    End Sub
    Public Sub MinusValue()
        lastOperation = 1
        DoOperation(lastOperation)
    End Sub
    Public Sub MultiValue()
        lastOperation = 2
        DoOperation(lastOperation)
    End Sub
    Public Sub DivValue()
        lastOperation = 3
        DoOperation(lastOperation)
    End Sub
    Public Sub LoadCalcMode()
        On Error Resume Next
        modeLoaded = True
        calcMode = ReadCalcMode()
    End Sub
    Public Sub DoOperation(ByVal iOptn%)
        On Error Resume Next
        If modeLoaded = False Then
            modeLoaded = True
            calcMode = ReadCalcMode()
        End If

        Dim rngSele As Excel.Range
        ' If the selection is not a range, for example a shape, the assignment fails under On
        ' Error Resume Next and rngSele stays Nothing.
        rngSele = GLB.xlApp.Selection
        If rngSele Is Nothing Then
            CommHelper.MSGTT(Nq24gwLG8nXaoprOmf.CH7Xjc1qjUGAhTTkXY.zCq4m8A3OYf(), MsgBoxStyle.Information + MsgBoxStyle.OkOnly, nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(62406))
            Exit Sub
        End If
        If calcMode = 1 Then
            ApplyToFormulas(rngSele, iOptn)
        Else
            ApplyToValues(rngSele, iOptn)
        End If
    End Sub
    ''' <summary>
    ''' Works on a copy of each area's values in an array and writes the block back in one call.
    ''' </summary>
    Public Sub ApplyToValues(ByVal Rng As Excel.Range, ByVal idx%)
        On Error Resume Next
        ' Static arrays are built on the first call and then reused; idx must be 0 to 3 because it
        ' indexes them.
        Static MsgTitle As String() = New String() {nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(199624), nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(193650), nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(199054), nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(184908)}
        Static DefaultText As String() = New String() {Nq24gwLG8nXaoprOmf.CH7Xjc1qjUGAhTTkXY.t9N4WFH4duE(), Nq24gwLG8nXaoprOmf.CH7Xjc1qjUGAhTTkXY.Syw4WqVIOn4(), Nq24gwLG8nXaoprOmf.CH7Xjc1qjUGAhTTkXY.kIM4WZbeSa2(), Nq24gwLG8nXaoprOmf.CH7Xjc1qjUGAhTTkXY.HpD4WkxvDf8()}
        Dim num As Double
        num = 0
        Dim sinput As String
        sinput = ""
        ' Type 1 asks Excel's InputBox to accept a number only.
        sinput = GLB.xlApp.InputBox(MsgTitle(idx), DefaultText(idx), "", , , , , 1)
        If sinput = nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(296414) Then Exit Sub
        If sinput = "" Then Exit Sub
        ' If the conversion fails, the error is skipped and num keeps 0. The zero-divisor check
        ' below then ends a division, while the other operations apply 0.
        num = CDbl(sinput)

        If idx = 3 And num = 0 Then
            CommHelper.MSGTT(Nq24gwLG8nXaoprOmf.CH7Xjc1qjUGAhTTkXY.TmgolZUkngd(), MsgBoxStyle.OkOnly, nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(62406))
            Exit Sub
        End If
        GLB.xlApp.DisplayAlerts = False
        ' For several areas the whole workbook (the worksheet's Parent) is backed up; for a single
        ' area only the range values are.
        If Rng.Areas.Count > 1 Then
            Backup.Backup_File(Rng.Worksheet.Parent)
        Else
            Backup.Backup_RngValue(Rng)
        End If
        For Each area As Excel.Range In Rng.Areas
            ' Limits work to the used range; selecting all of column A when data ends at row 20
            ' processes A1:A20 only. Areas with no overlap become Nothing and are skipped.
            area = GLB.xlApp.Intersect(area, area.Worksheet.UsedRange)
            If area Is Nothing Then GoTo NextArea

            Dim arr(,) As Object = Nothing
            UnUseExcelHelper.ReadRange(area, arr)
            Dim rows&, cols&
            rows = area.Rows.Count
            cols = area.Columns.Count
            Dim r&, c&
            Dim cont As String
            For c = 1 To cols
                For r = 1 To rows
                    cont = arr(r, c)
                    If cont IsNot Nothing Then
                        ' Blank and text cells stay unchanged. For example, with cell 10,
                        ' subtraction and num 3 the cell becomes 7.
                        If IsNumeric(cont) And cont <> "" Then
                            Select Case idx
                                Case 0
                                    arr(r, c) = CDbl(cont) + num
                                Case 1
                                    arr(r, c) = CDbl(cont) - num
                                Case 2
                                    arr(r, c) = CDbl(cont) * num
                                Case 3
                                    arr(r, c) = CDbl(cont) / num
                            End Select
                        End If
                    End If
                Next
            Next
            ' Writes the whole block back, unchanged cells included.
            UnUseExcelHelper.WriteRange(area, arr, rows, cols)
NextArea:
        Next
        ' The operation's DefaultText entry labels the backup step.
        Backup.Backup_DoOK(DefaultText(idx))

        GLB.xlApp.DisplayAlerts = True

    End Sub
    ''' <summary>
    ''' Builds the new formula text from each cell's existing content and the operand, so the cell
    ''' stays a live formula.
    ''' </summary>
    Public Sub ApplyToFormulas(ByVal Rng As Excel.Range, ByVal idx%)
        On Error Resume Next
        Static MsgTitle As String() = New String() {nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(199624), nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(193650), nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(199054), nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(184908)}
        Static DefaultText As String() = New String() {Nq24gwLG8nXaoprOmf.CH7Xjc1qjUGAhTTkXY.t9N4WFH4duE(), Nq24gwLG8nXaoprOmf.CH7Xjc1qjUGAhTTkXY.Syw4WqVIOn4(), Nq24gwLG8nXaoprOmf.CH7Xjc1qjUGAhTTkXY.kIM4WZbeSa2(), Nq24gwLG8nXaoprOmf.CH7Xjc1qjUGAhTTkXY.HpD4WkxvDf8()}
        Dim num As Double
        num = 0
        Dim sinput As String
        sinput = ""
        sinput = GLB.xlApp.InputBox(MsgTitle(idx), DefaultText(idx), "", , , , , 1)
        If sinput = nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(296414) Then Exit Sub
        If sinput = "" Then Exit Sub
        num = CDbl(sinput)

        If idx = 3 And num = 0 Then
            CommHelper.MSGTT(Nq24gwLG8nXaoprOmf.CH7Xjc1qjUGAhTTkXY.TmgolZUkngd(), MsgBoxStyle.OkOnly, nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(62406))
            Exit Sub
        End If
        GLB.xlApp.DisplayAlerts = False
        If Rng.Areas.Count > 1 Then
            Backup.Backup_File(Rng.Worksheet.Parent)
        Else
            Backup.Backup_RngValue(Rng)
        End If
        For Each area As Excel.Range In Rng.Areas
            area = GLB.xlApp.Intersect(area, area.Worksheet.UsedRange)
            If area Is Nothing Then GoTo NextArea
            ' The two readers differ only in the flag. curd decides which cells are numeric, while
            ' wfmd supplies the text that is rewritten and written back with the same flag.
            Dim curd As New SingleAreaDatar
            curd.Read(area, False)
            Dim wfmd As New SingleAreaDatar
            wfmd.Read(area, True)
            Dim Vrows&, Vcols&
            ' Loop bounds come from wfmd, so curd is assumed to have the same shape.
            Vrows = wfmd.rows
            Vcols = wfmd.cols
            Dim cr&, cc&
            Dim cont As String
            For cc = 1 To Vcols
                For cr = 1 To Vrows
                    cont = curd.data(cr, cc)
                    If cont Is Nothing Then GoTo NextCell
                    If cont = "" Then GoTo NextCell
                    If Not IsNumeric(cont) Then GoTo NextCell
                    Dim acm As String = wfmd.data(cr, cc)
                    If acm = "" Then GoTo NextCell
                    ' A leading marker that matches the resource string is stripped once so it is
                    ' not repeated when the prefix is added back below. Other text is used whole.
                    If acm.Substring(0, 1) <> nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(195228) Then GoTo BuildFormula

                    acm = acm.Substring(1)

BuildFormula:
                    Select Case idx
                        Case 0
                            ' The number is concatenated with the current culture's
                            ' Double-to-string conversion, so its decimal separator follows that
                            ' culture.
                            wfmd.data(cr, cc) = nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(195228) & acm & nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(199624) & num
                        Case 1
                            wfmd.data(cr, cc) = nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(195228) & acm & nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(193650) & num
                        Case 2
                            ' Multiplication and division use a different prefix and separator
                            ' from addition and subtraction.
                            wfmd.data(cr, cc) = nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(199616) & acm & nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(296428) & num
                        Case 3
                            wfmd.data(cr, cc) = nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(199616) & acm & nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(266504) & num
                    End Select
NextCell:
                Next
            Next
            wfmd.Write(area, True)
NextArea:
        Next
        Backup.Backup_DoOK(DefaultText(idx))

        GLB.xlApp.DisplayAlerts = True

    End Sub
    ''' <summary>
    ''' Only persists the mode. The cached calcMode is unchanged until LoadCalcMode runs.
    ''' </summary>
    Public Sub SaveCalcMode(ByVal idx%)
        On Error Resume Next
        AppSettingHelper.SetValue(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(180100), nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(296436), idx.ToString())
    End Sub
    ''' <summary>
    ''' A missing or non-numeric setting yields 0. A numeric string that Convert.ToInt32 rejects,
    ''' such as "1.5", fails silently and also leaves 0.
    ''' </summary>
    Public Function ReadCalcMode%()
        On Error Resume Next
        Dim SvD$
        SvD = AppSettingHelper.GetValue(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(180100), nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(296436), nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(202500))
        If IsNumeric(SvD) Then
            ReadCalcMode = Convert.ToInt32(SvD)
        Else
            ReadCalcMode = 0
        End If
    End Function

End Module
End Namespace
