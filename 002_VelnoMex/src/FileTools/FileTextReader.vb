' Reads a file's whole contents as text, and hands back the default text from ContentProvider
' without changing it.
Imports System.Data.SqlClient
Imports System.IO
Imports System.Text
Imports Newtonsoft.Json
Imports Office = Microsoft.Office.Core
Imports Microsoft.Office.Tools.Ribbon
Imports ICSharpCode.SharpZipLib.Zip
Imports System.net
Imports Microsoft.Vbe.Interop
Imports Microsoft.Office.Interop.Excel

Namespace FileTools
Friend Module FileTextReader

    Public Function ReadFileText(ByVal path As String) As String
        ' Bytes are decoded with Encoding.Default; a missing file makes the StreamReader
        ' constructor throw, so the error reaches the caller.
        Using streamReader = New System.IO.StreamReader(path, Encoding.Default)
            If Not streamReader Is Nothing Then
                Return streamReader.ReadToEnd()
            End If
            Return Nothing
        End Using
    End Function

    ''' <summary>
    ''' The caller gets exactly what GetDefaultText returns.
    ''' </summary>
    Public Function LoadDefaultText() As String
        Return ContentProvider.GetDefaultText()
    End Function

End Module
End Namespace
