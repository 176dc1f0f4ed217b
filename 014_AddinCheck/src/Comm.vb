''' <summary>
''' Passes text to the Windows OutputDebugString API for an attached debugger and ignores any
''' errors.
''' </summary>
Module Comm
#Region "DEBUG"
    Public Declare Sub OutputDebugString Lib "kernel32" Alias "OutputDebugStringA" (ByVal lpOutputString As String)
    Public Sub PR(ByVal dbgOutput As String)
        On Error Resume Next
        OutputDebugString(dbgOutput)
    End Sub
#End Region

End Module
