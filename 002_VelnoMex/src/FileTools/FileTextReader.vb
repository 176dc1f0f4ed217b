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

    ''' <summary>
    ''' A missing or unreadable path throws, and nothing catches it here.
    ''' </summary>
    Public Function ReadFileText(ByVal b As String) As String
        ' Encoding.Default is this machine's ANSI code page, so decoding can differ between
        ' systems; a byte order mark in the file overrides it.
        Using streamWriter = New System.IO.StreamReader(b, Encoding.Default)
            If Not streamWriter Is Nothing Then
                Return streamWriter.ReadToEnd()
            End If
            Return Nothing
        End Using
    End Function

    Public Function LoadDefaultText() As String
        Dim str As String = ""
        str = ContentProvider.GetDefaultText()
        Return str
    End Function

End Module
End Namespace
