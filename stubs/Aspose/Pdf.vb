Imports System.IO
Imports System.Text.RegularExpressions

' Stand-in for Aspose.Pdf (paid). A PDF renderer can't be had here: Document counts the pages of
' the file, and PngDevice writes each page as a blank white A4 page image.
Namespace Aspose.Pdf
    Public Class Document
        Implements IDisposable

        Public ReadOnly Property Pages As New List(Of Page)

        Public Sub New(file As String)
            Dim text As String = System.Text.Encoding.ASCII.GetString(IO.File.ReadAllBytes(file))
            If Not text.StartsWith("%PDF") Then Throw New InvalidDataException("Not a PDF file.")
            Dim n As Integer = Regex.Matches(text, "/Type\s*/Page(?![a-zA-Z])").Count
            For i As Integer = 1 To n
                Pages.Add(New Page(i))
            Next
        End Sub

        ' The file is read whole in New, so there is nothing held to release.
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class Page
        Public ReadOnly Property Number As Integer

        Friend Sub New(number As Integer)
            Me.Number = number
        End Sub
    End Class
End Namespace

Namespace Aspose.Pdf.Devices
    Public Class Resolution
        Public ReadOnly Property X As Integer
        Public ReadOnly Property Y As Integer

        Public Sub New(dpi As Integer)
            X = dpi
            Y = dpi
        End Sub
    End Class

    Public Class PngDevice
        Private ReadOnly _res As Resolution

        Public Sub New()
            Me.New(New Resolution(96))
        End Sub

        Public Sub New(resolution As Resolution)
            _res = resolution
        End Sub

        Public Sub Process(page As Page, output As Stream)
            Using bmp As New System.Drawing.Bitmap(CInt(8.27 * _res.X), CInt(11.69 * _res.Y))
                Using g = System.Drawing.Graphics.FromImage(bmp)
                    g.Clear(System.Drawing.Color.White)
                End Using
                bmp.Save(output, System.Drawing.Imaging.ImageFormat.Png)
            End Using
        End Sub
    End Class
End Namespace
