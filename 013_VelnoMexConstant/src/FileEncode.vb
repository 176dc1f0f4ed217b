''' <summary>Names of the text encodings the suite hands to encoders (QR codes, files).</summary>
Public NotInheritable Class FileEncode
    Public Const UTF8 As String = "UTF-8"
    Public Const ISO_8859_1 As String = "ISO-8859-1"
End Class
