Imports System.IO

Namespace VelnoMex
    ''' <summary>Reads the ribbon XML that is embedded in the add-in assembly.</summary>
    Friend Module UiXmlProvider
        Friend Const ResourceName As String = "VelnoMex.UserUI.xml"

        Friend Function ReadEmbedXml() As String
            Using s As Stream = GetType(UiXmlProvider).Assembly.GetManifestResourceStream(ResourceName)
                Using r As New StreamReader(s, System.Text.Encoding.UTF8)
                    Return r.ReadToEnd()
                End Using
            End Using
        End Function
    End Module
End Namespace
