Namespace DebugLog
    ''' <summary>Trace lines of the panes and command handlers (debug output only).</summary>
    Friend NotInheritable Class DebugLog
        Friend Shared Sub Log(message As String)
            System.Diagnostics.Debug.WriteLine(message)
        End Sub

        Friend Shared Sub Write(message As String)
            Log(message)
        End Sub
    End Class
End Namespace
