Namespace Global.VelnoMex.Utils
    ''' <summary>
    ''' The icon the system shows for a file or folder (the file pane and cloud lists' image keys).
    ''' </summary>
    Friend Class GetSystemIcon
        Public Shared Function GetIconByFileName(fileName As String) As Icon
            Try
                If IO.File.Exists(fileName) Then
                    Dim ico = Icon.ExtractAssociatedIcon(fileName)
                    If ico IsNot Nothing Then Return ico
                End If
            Catch
            End Try
            Return SystemIcons.WinLogo
        End Function
    End Class

    ''' <summary>
    ''' Random whole numbers for new favourite ids.
    ''' </summary>
    Friend Class CRandom
        Private Shared ReadOnly rnd As New Random()

        Public Shared Function GetRndInteger(min As Integer, max As Integer) As Integer
            Return rnd.Next(Math.Min(min, max), Math.Max(min, max) + 1)
        End Function
    End Class
End Namespace
