Namespace VelnoMex
    Partial Public Class Lan
        ''' <summary>The text of a language key (TemplateFill_FormV2's keys); a key with no text reads as itself.</summary>
        Public Shared Function GetText(key As String) As String
            Return TextLookup.Lookup(key)
        End Function
    End Class
End Namespace
