''' <summary>
''' Holds a title and forwards every wait-bar operation to Waiter, which is not a field of this
''' class, so all reports share one wait form, progress state and stop flag. ShowWait opens the
''' form, the UpdateWait and UpdateProgress overloads change its text or progress, and CloseWaitForm
''' closes it. Report calls CloseWaitForm before it shows its result dialog.
''' </summary>
Public Class ReportBase
    Public Sub New()

    End Sub
    ''' <summary>
    ''' 标题
    ''' </summary>
    Public Property Title As String = ""

    ''' <summary>
    ''' Reads and writes Waiter.IsStop directly, so the value is whatever Waiter currently holds,
    ''' not state kept on this object.
    ''' </summary>
    Public Property IsWaitStop As Boolean
        Set(value As Boolean)
            Waiter.IsStop = value

        End Set
        Get
            Return Waiter.IsStop

        End Get
    End Property
    ''' <summary>
    ''' 显示等待条
    ''' </summary>
    Public Sub ShowWait(waitMsg As String, Optional title As String = "",
                        Optional showForm As Boolean = True, Optional maxCount As Long = 0,
                        Optional showProgess As Boolean = False, Optional showCancel As Boolean = False)
        ' Title is stored first so it matches the caption passed to Waiter.
        Me.Title = title
        Waiter.ShowMsg(waitMsg, title, showForm, maxCount, showProgess, showCancel)

    End Sub
    ''' <summary>
    ''' 更新等待条
    ''' </summary>
    Public Sub UpdateWait(ByVal waitMsg As String)

        Waiter.UpdateMsg(waitMsg)

    End Sub
    Public Sub UpdateWait(ByVal waitMsg As String, showCancel As Boolean)

        Waiter.UpdateMsg(waitMsg, showCancel)

    End Sub
    Public Sub UpdateWait(ByVal waitMsg As String, showPercents As Boolean, showCancel As Boolean)

        Waiter.UpdateMsg(waitMsg, showPercents, showCancel)

    End Sub
    Public Sub UpdateProgress(ByVal waitMsg As String, maxCount As Long)

        Waiter.UpdateMsg(waitMsg, maxCount)

    End Sub
    Public Sub UpdateProgress(progressCount As Long)

        Waiter.UpdateProgress(progressCount)

    End Sub
    Public Sub SetWaitFormVisible(bVisible As Boolean)

        Waiter.SetVisible(bVisible)

    End Sub
    Public Sub CloseWaitForm()

        Waiter.CloseForm()

    End Sub
End Class
