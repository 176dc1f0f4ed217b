Module CmdExec
    ''' <summary>
    ''' 命令行敲一个命令并获取输出
    ''' </summary>
    Public Function CmdExecute(command As String, seconds As Integer) As String
        Dim output As String = "" '输出字符串
        Dim oProcess As New Process()
        Dim oStartInfo As New ProcessStartInfo("cmd.exe", "/C " & command)
        oStartInfo.UseShellExecute = False
        oStartInfo.RedirectStandardInput = False
        oStartInfo.RedirectStandardOutput = True
        oStartInfo.CreateNoWindow = True
        oProcess.StartInfo = oStartInfo
        Try
            ' Returns an empty string when the process fails to start or any error occurs, since
            ' the catch is empty.
            If oProcess.Start Then
                Dim readTask As Threading.Tasks.Task(Of String) = oProcess.StandardOutput.ReadToEndAsync()
                If seconds = 0 Then
                    oProcess.WaitForExit()
                Else
                    ' Zero waits without limit; otherwise the seconds are turned into the
                    ' milliseconds that WaitForExit counts, and a process still running then is
                    ' ended.
                    If Not oProcess.WaitForExit(seconds * 1000) Then oProcess.Kill()
                End If
                ' Only standard output is captured; error output is not redirected.
                If readTask.Wait(If(seconds = 0, Threading.Timeout.Infinite, seconds * 1000)) Then output = readTask.Result
            End If
        Catch ex As Exception
        Finally
            If oProcess IsNot Nothing Then oProcess.Close()
        End Try
        Return output
    End Function
End Module
