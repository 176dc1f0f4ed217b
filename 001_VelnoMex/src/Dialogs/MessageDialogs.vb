Namespace Dialogs
    ''' <summary>
    ''' The add-in's message boxes. A prompt that is a hidden string (its table is not shipped, so it
    ''' reads empty) shows no box and answers OK.
    ''' </summary>
    Module MessageDialogs
        ''' <summary>
        ''' Every message helper below funnels through here. A null or empty prompt returns Ok
        ''' without showing a box, so callers that branch on the answer take the OK path.
        ''' Interaction.MsgBox is written out in full because this module defines its own MsgBox,
        ''' which would otherwise be called and loop back here.
        ''' </summary>
        Public Function ShowMessage(ByVal prompt As String, Optional ByVal buttons As MsgBoxStyle = MsgBoxStyle.OkOnly, Optional ByVal title As String = "") As MsgBoxResult
            If String.IsNullOrEmpty(prompt) Then Return MsgBoxResult.Ok
            Return Interaction.MsgBox(prompt, buttons, title)
        End Function

        ''' <summary>
        ''' MsgBox, MsgBoxEx, ShowMsg and TipInfo have the same signature, and each passes its
        ''' arguments to ShowMessage unchanged.
        ''' </summary>
        Public Function MsgBox(ByVal prompt As String, Optional ByVal buttons As MsgBoxStyle = MsgBoxStyle.OkOnly, Optional ByVal title As String = "") As MsgBoxResult
            Return ShowMessage(prompt, buttons, title)
        End Function

        Public Function MsgBoxEx(ByVal prompt As String, Optional ByVal buttons As MsgBoxStyle = MsgBoxStyle.OkOnly, Optional ByVal title As String = "") As MsgBoxResult
            Return ShowMessage(prompt, buttons, title)
        End Function

        Public Function ShowMsg(ByVal prompt As String, Optional ByVal buttons As MsgBoxStyle = MsgBoxStyle.OkOnly, Optional ByVal title As String = "") As MsgBoxResult
            Return ShowMessage(prompt, buttons, title)
        End Function

        Public Function TipInfo(ByVal prompt As String, Optional ByVal buttons As MsgBoxStyle = MsgBoxStyle.OkOnly, Optional ByVal title As String = "") As MsgBoxResult
            Return ShowMessage(prompt, buttons, title)
        End Function

        ''' <summary>
        ''' The answer is thrown away, so the Critical style only changes the icon shown.
        ''' </summary>
        Public Sub ShowError(ByVal prompt As String)
            ShowMessage(prompt, MsgBoxStyle.Critical, "")
        End Sub

        ''' <summary>True while a debugger is attached: extra help and trace output are shown then.</summary>
        Public Function Debugger() As Boolean
            Return System.Diagnostics.Debugger.IsAttached
        End Function

        ''' <summary>
        ''' The text goes to the configured trace listeners, such as the debugger's output window
        ''' when a debugger is attached.
        ''' </summary>
        Public Sub DebugPrint(ByVal text As String)
            System.Diagnostics.Trace.WriteLine(text)
        End Sub

        ''' <summary>
        ''' FromOle takes an Integer, so the Long is narrowed with CInt. Values outside the Int32
        ''' range raise an OverflowException. ToOle's Integer widens to Long without loss.
        ''' </summary>
        Public Function OleToColor(ByVal oleColor As Long) As Color
            Return ColorTranslator.FromOle(CInt(oleColor))
        End Function

        Public Function ColorToOle(ByVal c As Color) As Long
            Return ColorTranslator.ToOle(c)
        End Function
    End Module
End Namespace
