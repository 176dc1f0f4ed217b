Namespace Resources
    ''' <summary>
    ''' The add-in's hidden string table. The table itself is not part of the sources, so every
    ''' lookup yields an empty string.
    ''' </summary>
    Friend NotInheritable Class StringTable
        Private Shared ReadOnly table As New Dictionary(Of Integer, String)

        Friend Shared Function GetString(ByVal id As Integer) As String
            Dim s As String = Nothing
            If table.TryGetValue(id, s) Then Return s
            Return ""
        End Function
    End Class
End Namespace
