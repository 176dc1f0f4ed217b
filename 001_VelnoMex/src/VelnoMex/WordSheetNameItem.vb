' Holds a name and a map from sheet names to replacement names, and converts both to and from one
' line of text. GenToOneLineString writes "name=" plus the name, then each key=value pair, all
' joined by "¤". PharseOneLineString clears the object and rebuilds it from such a line.
Namespace VelnoMex
    Public Class WordSheetNameItem
        Public name As String
        Public SheetNameMap As New Dictionary(Of String, String)
        Public Function GenToOneLineString() As String
            On Error Resume Next
            Dim namePart As String
            namePart = "name=" & name
            Dim mapPart As String = ""
            For Each pair As KeyValuePair(Of String, String) In SheetNameMap
                If mapPart = "" Then
                    mapPart = pair.Key & "=" & pair.Value
                Else
                    mapPart = mapPart & "¤" & pair.Key & "=" & pair.Value
                End If
            Next

            Return namePart & "¤" & mapPart
        End Function
        ''' <summary>
        ''' Returns False when the line has fewer than two "¤" parts, when the first part does not
        ''' start with "name=", or when no valid pair is found. The name may already be set when it
        ''' fails. A part without exactly one "=" is skipped, and a repeated key keeps its first
        ''' value. For example, "name=X¤" from an empty map parses to no pairs and returns False.
        ''' </summary>
        Public Function PharseOneLineString(ByVal txt As String) As Boolean
            On Error Resume Next
            name = ""
            SheetNameMap.Clear()

            Dim arr() As String = System.Text.RegularExpressions.Regex.Split(txt, "¤")
            If arr.Length < 2 Then
                Return False
            End If

            If arr(0).IndexOf("name=") = 0 Then
                name = arr(0).Replace("name=", "")
            Else
                Return False
            End If
            For i As Integer = 1 To arr.Length - 1
                Dim ln As String = arr(i)
                Dim pairParts As String() = System.Text.RegularExpressions.Regex.Split(ln, "=")
                If pairParts.Length = 2 Then
                    Dim k As String = pairParts(0)
                    Dim v As String = pairParts(1)
                    If SheetNameMap.ContainsKey(k) = False Then
                        SheetNameMap.Add(k, v)
                    End If

                End If
            Next
            If SheetNameMap.Count <= 0 Then
                Return False
            End If
            Return True
        End Function
    End Class
End Namespace
