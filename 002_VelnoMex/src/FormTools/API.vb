' Finds, creates and shows WinForms forms by name, runs a wait dialog on its own thread, strips
' characters from file names and opens help pages for forms. ShowForm relies on GetForm, which
' searches Application.OpenForms and otherwise builds a form through reflection. SetWaitMessage
' and CloseWaitForm share the WaitForm field. The first message finds or starts the dialog, and
' closing clears the field so the next message starts a new one.
Namespace FormTools
Module API
    ''' <summary>
    ''' Nothing means no dialog is known, so the next SetWaitMessage searches for one or creates
    ''' one.
    ''' </summary>
    Public WaitForm As VelnoMex.Component.WaitForm

    Public Sub ShowForm(formType As Type, Optional withOwner As Boolean = False)
        Dim formName = formType.Name
        ' Only the simple type name is passed, so GetForm resolves it against the executing
        ' assembly's root name.
        Dim frm = GetForm(formName)
        If withOwner Then
            frm.Show(VelnoMex.Constant.GLB.xlAppWin)
        Else
            frm.Show()
            frm.Activate()
        End If
    End Sub

    Public Function SetWaitMessage(message As String)
        If WaitForm Is Nothing Then
            Dim frm As Form = Nothing
            For Each frm In Application.OpenForms
                If frm.Name = ResourceStrings.StringTable.DecodeString(43630) And Not frm.IsDisposed Then
                    WaitForm = frm
                    Exit For
                End If
            Next

            If WaitForm Is Nothing Then
                WaitForm = New VelnoMex.Component.WaitForm()
                Dim waitThread As New System.Threading.Thread(AddressOf ShowWaitDialog)
                waitThread.Start(WaitForm)
                ' Polls every 10 ms until the dialog's handle exists so Invoke below has a target;
                ' the IsAlive check ends the wait if the thread stops first.
                Do Until WaitForm.IsHandleCreated OrElse Not waitThread.IsAlive
                    System.Threading.Thread.Sleep(10)
                Loop
            End If
        End If
        ' A dialog created here lives on its own thread, so the message is marshalled there.
        If WaitForm.InvokeRequired Then
            Dim target As VelnoMex.Component.WaitForm = WaitForm
            target.Invoke(New Action(Sub() target.Msg = message))
        Else
            WaitForm.Msg = message
        End If
        ' Lets a caller's loop see whether the dialog asked to stop.
        Return WaitForm.isStop
    End Function

    Private Sub ShowWaitDialog(dialog As VelnoMex.Component.WaitForm)
        ' ShowDialog blocks this thread and pumps its messages until the dialog closes.
        dialog.ShowDialog()
    End Sub

    Public Sub CloseWaitForm()
        If WaitForm IsNot Nothing Then
            If WaitForm.InvokeRequired Then
                WaitForm.Invoke(New Action(AddressOf WaitForm.Close))
            Else
                WaitForm.Close()
            End If
        End If
        ' Cleared in every case, so the next SetWaitMessage starts with the search again.
        WaitForm = Nothing
    End Sub

    Public Function SanitizeFileName(path As String, Optional isFullPath As Boolean = False)
        Dim result As String = path
        If isFullPath Then
            ' For a full path only the file name is filtered, then rejoined with the original
            ' directory, so separators are kept.
            result = IO.Path.GetFileName(path)
        End If
        Dim pattern As New System.Text.RegularExpressions.Regex(ResourceStrings.StringTable.DecodeString(43652))
        result = pattern.Replace(result, "")
        If isFullPath Then
            result = IO.Path.Combine(IO.Path.GetDirectoryName(path), result)
        End If

        Return result
    End Function

    ''' <summary>
    ''' 打开,应用程序中的窗体
    ''' </summary>
    ''' <param name="formName">窗体名称,比如ClsMain.FrmTest</param>
    ''' <param name="mode">select查找模式:0从打开窗体中查找第一个，1关闭打开的窗体中找到的最后一个并新建一个，2强制新建一个，不从打开的窗体中查找，3 从打开的窗体中查找最后一个</param>
    Public Function GetForm(formName As String, Optional mode As Integer = 0) As Form
        If String.IsNullOrEmpty(formName) Then
            Return Nothing
        End If

        Dim found As Form = Nothing

        If mode <> 2 Then
            For Each openForm As Form In Application.OpenForms
                ' Forms owned by another thread are skipped rather than read across threads.
                If openForm.InvokeRequired Then

                Else
                    ' Only the text after the last dot is compared, e.g. "ClsMain.FrmTest" matches
                    ' a form named "FrmTest".
                    If openForm.Name = formName.Split(".").Last() Then
                        If mode = 0 Then
                            Return openForm
                        Else
                            found = openForm
                        End If
                    End If
                End If
            Next

            ' Mode 3 returns the last match, or Nothing, and never creates a form.
            If mode = 3 Then
                Return found
            End If

            ' For mode 1 the last match is closed and disposed before a fresh instance is built.
            If found IsNot Nothing Then
                found.Close()
                found.Dispose()
            End If
        End If


        Dim asm = Reflection.Assembly.GetExecutingAssembly()
        ' The type name is the assembly name, a separator and formName as given, so formName must
        ' carry any namespace below the root.
        Dim formType As Type = asm.GetType(asm.GetName().Name & ResourceStrings.StringTable.DecodeString(20108) & formName)
        If formType Is Nothing Then
            Return Nothing
        End If
        found = Activator.CreateInstance(formType)
        Return found
    End Function


    Public Sub OpenFormHelp(formName As String)
        Try
            Dim helpUrl = VelnoMex.Component.Tip.GetHelpUrl_ByFormName(formName)
            ' An empty URL means the form has no help entry, so an information box is shown
            ' instead.
            If helpUrl = "" Then
                Call MsgBox(ResourceStrings.StringTable.DecodeString(24156), vbInformation, ResourceStrings.StringTable.DecodeString(21224))
            Else
                Process.Start(helpUrl)
            End If
        Catch ex As Exception

        End Try
    End Sub

End Module

End Namespace
