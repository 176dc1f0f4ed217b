Imports System.IO
Imports VelnoMex.Constant

Namespace FileTools
''' <summary>The default text that FileTextReader.LoadDefaultText hands out: Config/DefaultText.txt, or empty when there is none.</summary>
Friend Module ContentProvider
    Public Function GetDefaultText() As String
        Dim file As String = Path.Combine(GLB.ConfigPath, "DefaultText.txt")
        If Not IO.File.Exists(file) Then Return ""
        Return FileTextReader.ReadFileText(file)
    End Function
End Module
End Namespace
