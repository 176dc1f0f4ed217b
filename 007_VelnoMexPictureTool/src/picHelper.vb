' Maps an image's raw format to a lowercase file extension. The shared table is filled once, on
' first use of the class, from the public static ImageFormat properties, and GetExtension looks up
' each image's RawFormat Guid in it.
Imports System.Drawing
Imports System.Reflection
Imports VelnoMex.Constant
Friend Class picHelper
    '图片格式
    Public Shared _mapping As System.Collections.Generic.IDictionary(Of Guid, String)
    Shared Sub New()
        SyncLock GetType(picHelper)
            _mapping = GetImageFormatMapping()
        End SyncLock
    End Sub
    Public Shared Function GetImageFormatMapping() As System.Collections.Generic.IDictionary(Of Guid, String)
        Dim dt = New System.Collections.Generic.Dictionary(Of Guid, String)()

        Dim properties() As PropertyInfo = GetType(System.Drawing.Imaging.ImageFormat).GetProperties(BindingFlags.Static Or BindingFlags.[Public])
        For Each p In properties
            Dim format = TryCast(p.GetValue(Nothing, Nothing), System.Drawing.Imaging.ImageFormat)

            ' TryCast returns Nothing for static properties that are not ImageFormat values, so
            ' they are skipped.
            If format Is Nothing Then
                Continue For
            End If

            ' The property name becomes the extension, so Png gives ".png"; a repeated Guid
            ' overwrites the entry instead of throwing.
            dt(format.Guid) = "." & p.Name.ToLower()
        Next

        Return dt
    End Function

    Public Shared Function GetExtension(image As Image) As String
        Dim subtype As System.Drawing.Imaging.ImageFormat = image.RawFormat

        ' A format not in the table returns an empty string instead of failing.
        If _mapping.ContainsKey(subtype.Guid) Then
            Return _mapping(subtype.Guid)
        Else
            Return String.Empty
        End If
    End Function
End Class
