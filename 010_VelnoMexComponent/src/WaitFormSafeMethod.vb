''' <summary>
''' Marshals updates to a WaitForm onto the thread that owns its handle. Each public method returns
''' on a Nothing form, then, if InvokeRequired is true, runs a cached shared delegate through
''' Control.Invoke, which blocks the caller until the UI thread has run it; otherwise it calls the
''' same delegate directly. Most delegate targets first check that the form has a handle and is not
''' disposed, then set the matching WaitForm property, whose setter does the layout. Closing skips
''' that check and ends by disposing the form.
''' </summary>
Public Class WaitFormSafeMethod

    Private Delegate Sub SetBoolDelegate(frm As WaitForm, b As Boolean)
    Private Delegate Sub SetIntDelegate(frm As WaitForm, value As Integer)
    Private Delegate Sub SetStringDelegate(frm As WaitForm, txt As String)
    ''' <summary>
    ''' Declared ByRef so _closeForm can set its parameter to Nothing.
    ''' </summary>
    Private Delegate Sub CloseFormDelegate(ByRef frm As WaitForm)

    ''' <summary>
    ''' Each delegate is created once and shared by every call; its parameter list matches the
    ''' arguments passed to Invoke.
    ''' </summary>
    Private Shared m_setTextInvoker As SetStringDelegate = New SetStringDelegate(AddressOf _setText)
    Private Shared m_setMsgInvoker As SetStringDelegate = New SetStringDelegate(AddressOf _setMsg)
    Private Shared m_showCancelInvoker As SetBoolDelegate = New SetBoolDelegate(AddressOf _changeShowCancel)
    Private Shared m_showPercentsInvoker As SetBoolDelegate = New SetBoolDelegate(AddressOf _changeShowPercents)
    Private Shared m_progressValueInvoker As SetIntDelegate = New SetIntDelegate(AddressOf _changeProgressValue)
    Private Shared m_setVisibleInvoker As SetBoolDelegate = New SetBoolDelegate(AddressOf _changeVisible)
    Private Shared m_closeFormInvoker As CloseFormDelegate = New CloseFormDelegate(AddressOf _closeForm)

    Public Shared Sub SetText(frm As WaitForm, txt As String)
        If frm Is Nothing Then Return

        ' When no handle exists yet, InvokeRequired is false and the call runs directly, where the
        ' readiness check then makes it do nothing.
        If frm.InvokeRequired Then
            frm.Invoke(m_setTextInvoker, frm, txt)

        Else

            Call m_setTextInvoker(frm, txt)

        End If
    End Sub


    Public Shared Sub SetMsg(frm As WaitForm, txt As String)
        If frm Is Nothing Then Return

        If frm.InvokeRequired Then
            frm.Invoke(m_setMsgInvoker, frm, txt)

        Else

            Call m_setMsgInvoker(frm, txt)

        End If
    End Sub

    Public Shared Sub ShowCancel(frm As WaitForm, isShowCancel As Boolean)
        If frm Is Nothing Then Return

        If frm.InvokeRequired Then
            frm.Invoke(m_showCancelInvoker, frm, isShowCancel)
        Else
            Call m_showCancelInvoker(frm, isShowCancel)
        End If
    End Sub

    Public Shared Sub ShowPercents(frm As WaitForm, isShowPercents As Boolean)
        If frm Is Nothing Then Return

        If frm.InvokeRequired Then
            frm.Invoke(m_showPercentsInvoker, frm, isShowPercents)
        Else
            Call m_showPercentsInvoker(frm, isShowPercents)
        End If
    End Sub


    Public Shared Sub SetProgressValue(frm As WaitForm, value As Integer)
        If frm Is Nothing Then Return

        If frm.InvokeRequired Then
            frm.Invoke(m_progressValueInvoker, frm, value)
        Else
            Call m_progressValueInvoker(frm, value)
        End If
    End Sub


    Public Shared Sub SetVisible(frm As WaitForm, isVisible As Boolean)
        If frm Is Nothing Then Return

        If frm.InvokeRequired Then
            frm.Invoke(m_setVisibleInvoker, frm, isVisible)
        Else
            Call m_setVisibleInvoker(frm, isVisible)
        End If
    End Sub

    Public Shared Sub CloseForm(frm As WaitForm)
        If frm Is Nothing Then Return

        If frm.InvokeRequired Then
            frm.Invoke(m_closeFormInvoker, frm)
        Else
            Call m_closeFormInvoker(frm)
        End If
    End Sub

#Region "------------------------------------- 私有函数():一级委托，结合Invoke使用 ------------------------------------"

    Private Shared Sub _setText(ByVal frm As WaitForm, ByVal txt As String)
        '由于要传递参数，所以需要一个中间方法，用EventHandler 这种方式就不需要传递参数了
        If Not _SafeInvokeIsReady(frm) Then Return
        ' Sets the window caption, not the message label that SetMsg changes.
        frm.Text = txt
    End Sub
    Private Shared Sub _setMsg(ByVal frm As WaitForm, ByVal txt As String)
        '由于要传递参数，所以需要一个中间方法，用EventHandler 这种方式就不需要传递参数了
        If Not _SafeInvokeIsReady(frm) Then Return
        frm.Msg = txt
    End Sub


    Private Shared Sub _changeShowCancel(ByVal frm As WaitForm, ByVal isShowCancel As Boolean)
        '由于要传递参数，所以需要一个中间方法，用EventHandler 这种方式就不需要传递参数了
        If Not _SafeInvokeIsReady(frm) Then Return
        frm.IsShowCancel = isShowCancel
    End Sub

    Private Shared Sub _changeShowPercents(ByVal frm As WaitForm, ByVal isShowPercents As Boolean)
        '由于要传递参数，所以需要一个中间方法，用EventHandler 这种方式就不需要传递参数了
        If Not _SafeInvokeIsReady(frm) Then Return
        frm.IsShowPercents = isShowPercents
    End Sub


    Private Shared Sub _changeProgressValue(ByVal frm As WaitForm, ByVal value As Integer)
        '由于要传递参数，所以需要一个中间方法，用EventHandler 这种方式就不需要传递参数了
        If Not _SafeInvokeIsReady(frm) Then Return
        frm.ProgressValue = value
    End Sub


    Private Shared Sub _changeVisible(ByVal frm As WaitForm, ByVal isVisible As Boolean)
        '由于要传递参数，所以需要一个中间方法，用EventHandler 这种方式就不需要传递参数了
        If Not _SafeInvokeIsReady(frm) Then Return
        frm.SetVisible(isVisible)
    End Sub


    Private Shared Sub _closeForm(ByRef frm As WaitForm)
        If frm Is Nothing Then Return

        Try
            ' For a form shown with ShowDialog, setting DialogResult ends the modal loop; a
            ' modeless form is closed directly.
            If frm.Modal Then
                frm.DialogResult = DialogResult.OK
            Else
                frm.Close()
            End If

        Catch ex As Exception

        Finally
            '占用资源释放
            frm.Dispose()
            ' Dispose runs in Finally even if closing throws. Clearing frm affects only this
            ' method's reference: CloseForm takes its parameter by value, so the caller's own
            ' variable still points at the disposed form.
            frm = Nothing
        End Try

    End Sub

    Private Shared Function _SafeInvokeIsReady(ByVal frm As WaitForm) As Boolean
        Try
            ' Returns False for a missing handle or a disposed form, so an update that arrives
            ' after closing does nothing; if the check itself throws, the error is logged and True
            ' is returned.
            If frm Is Nothing OrElse Not frm.IsHandleCreated OrElse frm.IsDisposed Then Return False
        Catch ex As Exception
            Utils.Log.Err("_SafeInvokeIsReady()" & ex.ToString())
        End Try
        Return True
    End Function


#End Region


End Class
