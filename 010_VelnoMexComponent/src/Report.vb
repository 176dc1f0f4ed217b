''' <summary>
''' Collects typed result messages (success, tip, warning, error) during a long-running operation,
''' times it with a stopwatch, and at the end decides whether to show them in a modal Report_Form.
''' Callers construct the report or call Init, optionally start the timer, add messages through the
''' Add* overloads, update DealCount and TotalCount, and finally call ShowReportDialog. Every public
''' Add* overload goes through AddItem, which clamps the level and caps the list. The count
''' properties and success checks rescan MsgLst on each read. ShowReportDialog closes the inherited
''' wait form and appends the elapsed time before it decides.
''' </summary>
Public Class Report
    Inherits ReportBase

    ''' <summary>
    ''' Owner form set by the constructors or Init; when it is Nothing, the dialog opens only if
    ''' some message is not a success.
    ''' </summary>
    Private rptForm As Form = Nothing
    Public Property Msg As String = ""
    Public Property MsgLst As New List(Of ReportMessageItem)
    Public Property TotalCount As Long = 0
    Public Property DealCount As Long = 0
    ''' <summary>
    ''' Shared by all timing methods; it is created once and afterwards only reset, started,
    ''' restarted or stopped.
    ''' </summary>
    Dim stpW As New Stopwatch
    Public Sub New()
        MyBase.New
    End Sub
    Public Sub New(startTicker As Boolean)
        MyBase.New()
        ' Passing True starts timing at once, so ShowReportDialog later adds an elapsed-time
        ' entry.
        If startTicker Then StartTick()
    End Sub
    Public Sub New(curFunForm As Form, startTicker As Boolean)
        MyBase.New()
        Me.rptForm = curFunForm
        If startTicker Then StartTick()
    End Sub
    Public Sub New(curFunForm As Form)
        MyBase.New()
        Me.rptForm = curFunForm
    End Sub
    ''' <summary>
    ''' Prepares the report for reuse with a new form: clears messages, counters and Msg and zeroes
    ''' the stopwatch; Reset also stops it, so StartTick must be called again if timing is wanted.
    ''' </summary>
    Public Sub Init(thisFunForm As MyForm)
        MsgLst.Clear()
        DealCount = 0
        TotalCount = 0
        rptForm = thisFunForm
        Msg = ""
        If Not stpW Is Nothing Then
            stpW.Reset()
        End If
    End Sub
    ''' <summary>
    ''' The default step is 1; a negative count lowers DealCount.
    ''' </summary>
    Public Sub AddDealCount(Optional ByVal count As Long = 1)
        DealCount += count
    End Sub
    Public Sub ShowReportDialog()

        ' The wait form is closed first so it is gone before any report dialog appears.
        CloseWaitForm()
        ' Only a running stopwatch produces an elapsed entry; it is added through AddItemOnly as a
        ' Success item, so it skips the 5000-item cap and cannot by itself force the dialog open.
        If stpW.IsRunning Then
            stpW.Stop()
            AddItemOnly("Elapsed: " & ElapsedTime())
        End If

        ' The dialog opens when reporting is enabled and an owner form exists, or whenever any
        ' message is a tip, warning or error; e.g. IsShowReport False with one warning still shows
        ' it.
        Dim isShowFlg As Boolean = False
        If ReportManage.IsShowReport Then
            isShowFlg = True
            If rptForm Is Nothing Then
                isShowFlg = False
            End If
        End If
        If NotAllSuccessMsg() Then
            isShowFlg = True
        End If
        ' Pending window messages are processed before the modal dialog opens.
        Application.DoEvents()
        If isShowFlg Then
            ' Using disposes the form once the modal dialog returns.
            Using rptFrm As New Report_Form(Me)
                rptFrm.ShowDialog()
            End Using
        Else
        End If


    End Sub
    ''' <summary>
    ''' Each count property scans all of MsgLst on every read, so the cost grows with the list,
    ''' which AddItem caps at 5000 entries.
    ''' </summary>
    Public ReadOnly Property SuccessMsgCount As Integer
        Get
            Dim cnt As Integer = 0
            For i As Integer = 0 To Me.MsgLst.Count - 1
                If Me.MsgLst(i).lv = ReportMsgType.Success Then
                    cnt = cnt + 1
                End If
            Next
            Return cnt
        End Get
    End Property
    Public ReadOnly Property InfoMsgCount As Integer
        Get
            Dim cnt As Integer = 0
            For i As Integer = 0 To Me.MsgLst.Count - 1
                If Me.MsgLst(i).lv = ReportMsgType.Tip Then
                    cnt = cnt + 1
                End If
            Next
            Return cnt
        End Get
    End Property
    Public ReadOnly Property WarningMsgCount As Integer
        Get
            Dim cnt As Integer = 0
            For i As Integer = 0 To Me.MsgLst.Count - 1
                If Me.MsgLst(i).lv = ReportMsgType.Warning Then
                    cnt = cnt + 1
                End If
            Next
            Return cnt
        End Get
    End Property
    Public ReadOnly Property ErrorMsgCount As Integer
        Get
            Dim cnt As Integer = 0
            For i As Integer = 0 To Me.MsgLst.Count - 1
                If Me.MsgLst(i).lv = ReportMsgType.Err Then
                    cnt = cnt + 1
                End If
            Next
            Return cnt
        End Get
    End Property
    ''' <summary>
    ''' Also True for an empty list, because the loop finds no non-success item.
    ''' </summary>
    Public ReadOnly Property IsAllSuccessMsg As Boolean
        Get
            For i As Integer = 0 To Me.MsgLst.Count - 1
                If Not (Me.MsgLst(i).lv = ReportMsgType.Success) Then
                    Return False
                End If
            Next
            Return True
        End Get
    End Property
    ''' <summary>
    ''' Exact negation of IsAllSuccessMsg, so it is False for an empty list.
    ''' </summary>
    Private Function NotAllSuccessMsg() As Boolean
        For i As Integer = 0 To Me.MsgLst.Count - 1
            If Not (Me.MsgLst(i).lv = ReportMsgType.Success) Then
                Return True
            End If
        Next
        Return False
    End Function
    Private Function IsNoMsg() As Boolean
        If Me.MsgLst.Count > 0 Then
            Return False
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' Overloads that take sn pass it through unchanged; the others number the item as the current
    ''' count plus one, converted to String, e.g. with 3 items the new sn is 4.
    ''' </summary>
    Public Sub AddSuccess(sn As String, info As String, wsAndRange As String, filePath As String)
        AddItem(ReportMsgType.Success, sn, info, wsAndRange, filePath)
    End Sub
    Public Sub AddSuccess(info As String, wsAndRange As String, filePath As String)
        AddItem(ReportMsgType.Success, Me.MsgLst.Count + 1, info, wsAndRange, filePath)
    End Sub
    ''' <summary>
    ''' For a Range, the location is the sheet name and the relative address joined by "!", e.g.
    ''' Sheet1!A1:B3, and the file is the owning workbook's full path; a Nothing range leaves both
    ''' empty.
    ''' </summary>
    Public Sub AddSuccess(info As String, rng As Microsoft.Office.Interop.Excel.Range)
        If rng Is Nothing Then
            AddItem(ReportMsgType.Success, Me.MsgLst.Count + 1, info, "", "")
        Else
            Dim wb As Microsoft.Office.Interop.Excel.Workbook = rng.Worksheet.Parent
            AddItem(ReportMsgType.Success, Me.MsgLst.Count + 1, info, rng.Worksheet.Name & "!" & rng.Address(False, False), wb.FullName)
        End If
    End Sub
    ''' <summary>
    ''' ReportCellInfo yields the same sheet!address and file form from stored values, without
    ''' reading Excel objects.
    ''' </summary>
    Public Sub AddSuccess(info As String, rci As ReportCellInfo)
        If rci Is Nothing Then
            AddItem(ReportMsgType.Success, Me.MsgLst.Count + 1, info, "", "")
        Else
            AddItem(ReportMsgType.Success, Me.MsgLst.Count + 1, info, rci.WsName & "!" & rci.CellAddress, rci.FilePath)
        End If
    End Sub
    Public Sub AddSuccess(info As String)
        AddItem(ReportMsgType.Success, Me.MsgLst.Count + 1, info, "", "")
    End Sub
    ''' <summary>
    ''' The Tip, Warning and Error overloads mirror the Success ones and differ only in the level
    ''' passed to AddItem.
    ''' </summary>
    Public Sub AddTip(sn As String, info As String, wsAndRange As String, filePath As String)
        AddItem(ReportMsgType.Tip, sn, info, wsAndRange, filePath)
    End Sub
    Public Sub AddTip(info As String, wsAndRange As String, filePath As String)
        AddItem(ReportMsgType.Tip, Me.MsgLst.Count + 1, info, wsAndRange, filePath)
    End Sub
    Public Sub AddTip(info As String, rng As Microsoft.Office.Interop.Excel.Range)
        If rng Is Nothing Then
            AddItem(ReportMsgType.Tip, Me.MsgLst.Count + 1, info, "", "")
        Else
            Dim wb As Microsoft.Office.Interop.Excel.Workbook = rng.Worksheet.Parent
            AddItem(ReportMsgType.Tip, Me.MsgLst.Count + 1, info, rng.Worksheet.Name & "!" & rng.Address(False, False), wb.FullName)
        End If
    End Sub
    Public Sub AddTip(info As String, rci As ReportCellInfo)
        If rci Is Nothing Then
            AddItem(ReportMsgType.Tip, Me.MsgLst.Count + 1, info, "", "")
        Else
            AddItem(ReportMsgType.Tip, Me.MsgLst.Count + 1, info, rci.WsName & "!" & rci.CellAddress, rci.FilePath)
        End If
    End Sub
    Public Sub AddTip(info As String)
        AddItem(ReportMsgType.Tip, Me.MsgLst.Count + 1, info, "", "")
    End Sub
    Public Sub AddWarning(sn As String, info As String, wsAndRange As String, filePath As String)
        AddItem(ReportMsgType.Warning, sn, info, wsAndRange, filePath)
    End Sub
    Public Sub AddWarning(info As String, wsAndRange As String, filePath As String)
        AddItem(ReportMsgType.Warning, Me.MsgLst.Count + 1, info, wsAndRange, filePath)
    End Sub
    Public Sub AddWarning(info As String, rng As Microsoft.Office.Interop.Excel.Range)
        If rng Is Nothing Then
            AddItem(ReportMsgType.Warning, Me.MsgLst.Count + 1, info, "", "")
        Else
            Dim wb As Microsoft.Office.Interop.Excel.Workbook = rng.Worksheet.Parent
            AddItem(ReportMsgType.Warning, Me.MsgLst.Count + 1, info, rng.Worksheet.Name & "!" & rng.Address(False, False), wb.FullName)
        End If
    End Sub
    Public Sub AddWarning(info As String, rci As ReportCellInfo)
        If rci Is Nothing Then
            AddItem(ReportMsgType.Warning, Me.MsgLst.Count + 1, info, "", "")
        Else
            AddItem(ReportMsgType.Warning, Me.MsgLst.Count + 1, info, rci.WsName & "!" & rci.CellAddress, rci.FilePath)
        End If
    End Sub
    Public Sub AddWarning(info As String)
        AddItem(ReportMsgType.Warning, Me.MsgLst.Count + 1, info, "", "")
    End Sub
    Public Sub AddError(sn As String, info As String, wsAndRange As String, filePath As String)
        AddItem(ReportMsgType.Err, sn, info, wsAndRange, filePath)
    End Sub
    Public Sub AddError(info As String, wsAndRange As String, filePath As String)
        AddItem(ReportMsgType.Err, Me.MsgLst.Count + 1, info, wsAndRange, filePath)
    End Sub
    Public Sub AddError(info As String, rng As Microsoft.Office.Interop.Excel.Range)
        If rng Is Nothing Then
            AddItem(ReportMsgType.Err, Me.MsgLst.Count + 1, info, "", "")
        Else
            Dim wb As Microsoft.Office.Interop.Excel.Workbook = rng.Worksheet.Parent
            AddItem(ReportMsgType.Err, Me.MsgLst.Count + 1, info, rng.Worksheet.Name & "!" & rng.Address(False, False), wb.FullName)
        End If
    End Sub
    Public Sub AddError(info As String, rci As ReportCellInfo)
        If rci Is Nothing Then
            AddItem(ReportMsgType.Err, Me.MsgLst.Count + 1, info, "", "")
        Else
            AddItem(ReportMsgType.Err, Me.MsgLst.Count + 1, info, rci.WsName & "!" & rci.CellAddress, rci.FilePath)
        End If
    End Sub
    Public Sub AddError(info As String)
        AddItem(ReportMsgType.Err, Me.MsgLst.Count + 1, info, "", "")
    End Sub
    Public Sub AddItem(lv As ReportMsgType, sn As String, info As String, range As String, file As String)
        ' Out-of-range levels are clamped: a value above 3 becomes Err and a value below 0 becomes
        ' Success.
        If lv > 3 Then lv = ReportMsgType.Err
        If lv < 0 Then lv = ReportMsgType.Success
        Dim item As New ReportMessageItem
        item.lv = lv
        item.sn = sn
        item.info = info
        item.range = range
        item.file = file
        ' Only the first 5000 items are kept and later ones are dropped, but auto-numbered callers
        ' still compute sn from the list's current count.
        If Me.MsgLst.Count < 5000 Then
            Me.MsgLst.Add(item)
        Else

        End If
    End Sub
    ''' <summary>
    ''' Adds a Success item without the level clamp or the 5000 cap; ShowReportDialog uses it for
    ''' the elapsed-time line.
    ''' </summary>
    Private Sub AddItemOnly(info As String)
        Dim item As New ReportMessageItem
        item.lv = ReportMsgType.Success
        item.sn = Me.MsgLst.Count + 1
        item.info = info
        item.range = ""
        item.file = ""
        Me.MsgLst.Add(item)
    End Sub
    ''' <summary>
    ''' Clears messages only; the counters, Msg and the stopwatch keep their values.
    ''' </summary>
    Public Sub ClearMsgList()
        Me.MsgLst.Clear()
    End Sub

    '' <summary>
    '' 时间函数
    '' </summary>
    Public Function ElapsedSeconds() As Double
        ' Works whether the stopwatch is running or stopped, and reads zero right after Reset.
        Return stpW.Elapsed.TotalSeconds
    End Function
    ''' <summary>
    ''' Chooses the unit by size: under 60 s it rounds seconds to 2 decimals, under 3600 s it rounds
    ''' minutes to 1 decimal, otherwise hours to 1 decimal; e.g. 90 s gives 1.5 minutes and 5400 s
    ''' gives 1.5 hours.
    ''' </summary>
    Public Function ElapsedTime() As String
        Dim seconds As Double = stpW.Elapsed.TotalSeconds
        If seconds >= 60 Then
            If seconds >= 3600 Then
                Return Math.Round(seconds / 3600, 1) & "小时"
            Else
                Return Math.Round(seconds / 60, 1) & "分钟"
            End If

        Else
            Return Math.Round(seconds, 2) & "秒"
        End If

    End Function
    Public Sub StartTick()
        ' Resetting before Start makes each call begin from zero, even when the stopwatch is
        ' already running.
        stpW.Reset()
        stpW.Start()

    End Sub
    Public Sub RestartTick()
        ' Both branches leave the stopwatch running from zero.
        If stpW.IsRunning Then
            stpW.Restart()
        Else
            stpW.Reset()
            stpW.Start()
        End If

    End Sub
    Public Sub StopTick()
        ' The elapsed value is kept, but ShowReportDialog then adds no elapsed entry, because the
        ' stopwatch is no longer running.
        stpW.Stop()
    End Sub

End Class
