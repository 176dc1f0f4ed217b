' Shows a modal WaitForm on its own background thread while the calling code keeps working. The
' caller changes the dialog's message, progress bar, cancel button and visibility through
' WaitFormSafeMethod calls. All state is Shared, so there is one dialog per process, and _lockForm
' guards that state between the caller and the dialog thread. ShowMsg with showForm True opens a
' session. The update calls reach the form only while a session is open, and CloseForm, or ShowMsg
' with showForm False, ends it. Despite its name, _isStop is True while a session is open.
Imports System.Threading
Imports VelnoMex.Constant
Imports VelnoMex.Utils


Public Class Waiter

    Private Shared ReadOnly _lockForm As New Object
    Private Shared _thread As Thread = Nothing

    ''' <summary>
    ''' Set True when ShowMsg opens a dialog and cleared by CloseForm or by a non-showing ShowMsg.
    ''' Every update method checks it before touching the form.
    ''' </summary>
    Private Shared _isStop As Boolean = False
    Private Shared _isShowForm As Boolean = False
    Private Shared _isUserCancel As Boolean = False
    Private Shared _isShowCancel As Boolean = False
    Private Shared _isShowPercents As Boolean = False

#Region "IsStop 属性赋值过程中 需要加锁"

#Enable Warning BC42105 ' 未在所有路径上返回值
    ''' <summary>
    ''' Reads and writes the inverse of _isStop, so reading True means no session is open. Setting
    ''' False marks a session as open without starting any thread.
    ''' </summary>
    Public Shared Property IsStop As Boolean
        Get
            SyncLock _lockForm
                Return Not _isStop
            End SyncLock
        End Get
        Set(Value As Boolean)
            SyncLock _lockForm
                _isStop = Not Value
            End SyncLock
        End Set
    End Property

    Public Shared Property IsUserCancel As Boolean
        Get
            SyncLock _lockForm
                Return _isUserCancel
            End SyncLock
        End Get
        Set(Value As Boolean)
            SyncLock _lockForm
                _isUserCancel = Value
            End SyncLock
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Foreground window captured just before the dialog thread starts; ShowThread_ gives focus
    ''' back to it, and 0 means there is none.
    ''' </summary>
    Private Shared _handle As Integer = 0
    Private Shared _form As WaitForm = Nothing

    Private Shared _title As String = ""
    Private Shared _msg As String = ""

    ''' <summary>
    ''' A value of 0 or less makes UpdateProgress ignore every call.
    ''' </summary>
    Private Shared _processMax As Long = 0

    ''' <summary>
    ''' Last progress value accepted. ShowMsg resets it to 0, so within a session the bar is
    ''' compared against the previous call.
    ''' </summary>
    Private Shared _processValue As Long = 0

    Public Shared Sub ShowMsg(msg As String,
                              Optional title As String = "",
                              Optional showForm As Boolean = False,
                              Optional processMax As Long = 0,
                              Optional showPercents As Boolean = False,
                              Optional showCancel As Boolean = False)

        ' These fields are written before the lock is taken, and ShowThread_ reads them when it
        ' builds the form.
        _msg = msg
        _processMax = processMax
        _processValue = 0
        _isShowPercents = showPercents
        _isShowCancel = showCancel
        _title = title
        _isShowForm = showForm

        SyncLock _lockForm
            ' With showForm False the call acts as a close: it shuts any open form and clears the
            ' session, so later updates no longer reach it.
            If Not showForm Then
                If _form IsNot Nothing Then
                    Try
                        WaitFormSafeMethod.CloseForm(_form)
                    Catch ex As Exception
                        Log.Err("【Waiter多线程】CloseForm异常2:" + ex.ToString)
                    End Try
                End If
                _isStop = True
                _isUserCancel = False
                _thread = Nothing
                _form = Nothing
                Exit Sub
            End If

            Try
                ' If a session with a dialog thread is already open, no second thread starts. The
                ' stored settings change, but the open dialog keeps what it was built with.
                If _isStop AndAlso _thread IsNot Nothing Then Exit Try
                ' The window in front is saved before the dialog takes focus, so it can be brought
                ' back when the dialog ends.
                ' Without user32 (this host) there is no window to hand focus back to; the dialog
                ' still starts.
                Try
                    _handle = WinAPI.GetForegroundWindow
                Catch ex As Exception
                    _handle = 0
                End Try

                ' _isStop is set after Start, but ShowThread_ begins by waiting on _lockForm,
                ' which this thread still holds. The form is therefore built only after the flags
                ' are in place.
                _thread = New Thread(AddressOf ShowThread_)
                _thread.Start()
                _isStop = True
                _isUserCancel = False
            Catch ex As Exception
                Log.Err("【Waiter多线程】开启多线程时异常" + ex.ToString)
            End Try

        End SyncLock


    End Sub

    ''' <summary>
    ''' Runs on the dialog thread. It builds the form from the stored settings under the lock, then
    ''' blocks in ShowDialog outside the lock, so update calls can take the lock until the form
    ''' closes.
    ''' </summary>
    Private Shared Sub ShowThread_()

        Try

            Try
                SyncLock _lockForm
                    ' If a close or a new open replaced _thread before this thread got the lock,
                    ' it exits without creating a form; the Finally block still runs.
                    If _thread IsNot Thread.CurrentThread Then Exit Sub
                    _form = New WaitForm

                    If Not String.IsNullOrEmpty(_title) Then
                        _form.Text = _title
                    End If
                    _form.IsShowPercents = _isShowPercents
                    _form.IsShowCancel = _isShowCancel
                    _form.Msg = _msg
                    _form.TopMost = True
                End SyncLock

                CommHelper.PR("【Waiter多线程】start")
                _form.ShowDialog()
                CommHelper.PR("【Waiter多线程】over")

            Catch thEx As ThreadAbortException

                ' On abort only the form reference is dropped; the runtime raises the abort again
                ' after this handler.
                _form = Nothing
            Catch ex As Exception
                Log.Err("【Waiter多线程】多线程运行异常" + ex.ToString)
            End Try
        Finally
            ' Focus returns to the window that was in front when ShowMsg opened the dialog,
            ' whether the dialog ended normally or by an error.
            If _handle > 0 Then
                Call WinAPI.SetForegroundWindow(_handle)
            End If

            CommHelper.PR("【Waiter多线程】多线程最终方法")

        End Try

    End Sub


    '更新消息
    Public Shared Sub UpdateMsg(msg As String)
        SyncLock _lockForm
            Try
                _msg = msg
                ' With no open session, or when the form is not shown, only the stored fields
                ' change.
                If Not _isStop Then Exit Try
                If Not _isShowForm Then Exit Try
                WaitFormSafeMethod.SetMsg(_form, _msg)
            Catch ex As Exception
                Log.Err("【Waiter多线程】UpdateMsg异常" + ex.ToString)
            End Try
        End SyncLock
    End Sub

    Public Shared Sub UpdateMsg(msg As String, showCancel As Boolean)
        SyncLock _lockForm
            Try
                _isShowCancel = showCancel
                _msg = msg
                If Not _isStop Then Exit Try
                If Not _isShowForm Then Exit Try
                ' The cancel button is updated before the message, both on the dialog through
                ' WaitFormSafeMethod.
                WaitFormSafeMethod.ShowCancel(_form, showCancel)
                WaitFormSafeMethod.SetMsg(_form, _msg)
            Catch ex As Exception
                Log.Err("【Waiter多线程】UpdateMsg异常" + ex.ToString)
            End Try
        End SyncLock
    End Sub

    Public Shared Sub UpdateMsg(msg As String, showPercents As Boolean, showCancel As Boolean)
        SyncLock _lockForm
            Try
                _msg = msg
                _isShowPercents = showPercents
                _isShowCancel = showCancel
                If Not _isStop Then Exit Try
                If Not _isShowForm Then Exit Try
                WaitFormSafeMethod.SetMsg(_form, _msg)
                WaitFormSafeMethod.ShowPercents(_form, _isShowPercents)
                WaitFormSafeMethod.ShowCancel(_form, _isShowCancel)
            Catch ex As Exception
                Log.Err("【Waiter多线程】UpdateMsg异常" + ex.ToString)
            End Try
        End SyncLock
    End Sub

    ''' <summary>
    ''' The new maximum is only stored for UpdateProgress; the form itself receives just the
    ''' message.
    ''' </summary>
    Public Shared Sub UpdateMsg(msg As String, processMax As Long)
        SyncLock _lockForm
            Try
                _msg = msg
                _processMax = processMax
                If Not _isStop Then Exit Try
                If Not _isShowForm Then Exit Try
                WaitFormSafeMethod.SetMsg(_form, _msg)
            Catch ex As Exception
                Log.Err("【Waiter多线程】UpdateMsg异常" + ex.ToString)
            End Try
        End SyncLock
    End Sub


    '更新进度
    Public Shared Sub UpdateProgress(msg As String, processValue As Long)
        ' The message and the progress value each take the lock separately, so another thread's
        ' call can run between the two.
        UpdateMsg(msg)
        UpdateProgress(processValue)
    End Sub

    Public Shared Sub UpdateProgress(processValue As Long)
        SyncLock _lockForm
            Try
                If _processMax <= 0 Then Exit Try

                If Not _isStop Then Exit Try
                If Not _isShowForm Then Exit Try

                ' Negative values are ignored and leave the stored value as it was.
                If processValue < 0 Then Exit Try

                Dim CurrentValue As Long = _processValue
                Dim vvalue As Long = processValue
                _processValue = processValue

                ' Any accepted value turns on both the cancel button and the percent display,
                ' whatever UpdateMsg set before.
                _isShowCancel = True
                _isShowPercents = True
                WaitFormSafeMethod.ShowCancel(_form, _isShowCancel)
                WaitFormSafeMethod.ShowPercents(_form, _isShowPercents)

                ' Percentages are truncated. For example, with _processMax 200, a previous value 3
                ' gives Fix(1.5)=1 and a new value 5 gives Fix(2.5)=2, so the bar moves to 2. A
                ' new value of 3 gives 1, and nothing is sent.
                Dim CurrentPercent As Integer = CInt(Fix(CurrentValue / _processMax * 100))
                Dim Percent As Integer = CInt(Fix(vvalue / _processMax * 100))

                ' The bar only moves forward: a smaller value is stored in _processValue but never
                ' lowers the display. Values above the maximum produce percentages over 100.
                If Percent > CurrentPercent Then WaitFormSafeMethod.SetProgressValue(_form, Percent)

            Catch ex As Exception
                Log.Err("【Waiter多线程】UpdateProgress系列异常" + ex.ToString)
            End Try
        End SyncLock

    End Sub


    Public Shared Sub SetVisible(b As Boolean)
        SyncLock _lockForm
            Try
                ' Hiding the form does not end the session; later updates still reach it.
                If Not _isStop Then Exit Try
                If Not _isShowForm Then Exit Try
                WaitFormSafeMethod.SetVisible(_form, b)
            Catch ex As Exception
                Log.Err("【Waiter多线程】SetVisible异常" + ex.ToString)
            End Try
        End SyncLock
    End Sub

    '关闭窗体
    Public Shared Sub CloseForm()
        SyncLock _lockForm
            Try
                If Not _isStop Then Exit Try
                If Not _isShowForm Then Exit Try
                WaitFormSafeMethod.CloseForm(_form)
            Catch thEx As ThreadAbortException
                Log.Err("【Waiter多线程】CloseForm异常1:" + thEx.ToString)
            Catch ex As Exception
                Log.Err("【Waiter多线程】CloseForm异常2:" + ex.ToString)
            Finally
                ' The session is cleared in every case, even when no form was shown or closing
                ' failed, so a following ShowMsg can start a new dialog thread.
                _isStop = False
                _thread = Nothing
                _form = Nothing
            End Try
        End SyncLock
    End Sub
End Class
