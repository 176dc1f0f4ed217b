Imports System.IO
Imports NPOI.SS.UserModel
Imports NPOI.XSSF.UserModel
Imports DImage = System.Drawing.Image
Imports DImageFormat = System.Drawing.Imaging.ImageFormat

' Stand-in for Aspose.Cells.Drawing and .Rendering (paid): the pictures of a sheet, read, replaced,
' added and removed through NPOI's drawing of .xlsx sheets, re-encoded with System.Drawing.
Namespace Aspose.Cells.Drawing
    Public Enum ImageType
        Unknown
        Bmp
        Gif
        Jpeg
        Png
        Tiff
        Emf
        Wmf
    End Enum

    ''' <summary>The crops of a picture, kept in its blip fill's source rectangle (thousandths of a percent).</summary>
    Public Class MsoFormatPicture
        Private ReadOnly _r As NPOI.OpenXmlFormats.Dml.CT_RelativeRect

        Friend Sub New(r As NPOI.OpenXmlFormats.Dml.CT_RelativeRect)
            _r = r
        End Sub

        Public Property LeftCrop As Double
            Get
                Return _r.l
            End Get
            Set(value As Double)
                _r.l = CInt(value)
            End Set
        End Property

        Public Property TopCrop As Double
            Get
                Return _r.t
            End Get
            Set(value As Double)
                _r.t = CInt(value)
            End Set
        End Property

        Public Property RightCrop As Double
            Get
                Return _r.r
            End Get
            Set(value As Double)
                _r.r = CInt(value)
            End Set
        End Property

        Public Property BottomCrop As Double
            Get
                Return _r.b
            End Get
            Set(value As Double)
                _r.b = CInt(value)
            End Set
        End Property
    End Class

    Public Class Picture
        Friend ReadOnly Pic As XSSFPicture
        Public ReadOnly Property Worksheet As Worksheet

        Friend Sub New(ws As Worksheet, pic As XSSFPicture)
            Worksheet = ws
            Me.Pic = pic
        End Sub

        Public ReadOnly Property ImageType As ImageType
            Get
                Select Case Pic.PictureData.PictureType
                    Case PictureType.PNG : Return ImageType.Png
                    Case PictureType.JPEG : Return ImageType.Jpeg
                    Case PictureType.GIF : Return ImageType.Gif
                    Case PictureType.BMP, PictureType.DIB : Return ImageType.Bmp
                    Case PictureType.TIFF : Return ImageType.Tiff
                    Case PictureType.EMF : Return ImageType.Emf
                    Case PictureType.WMF : Return ImageType.Wmf
                    Case Else : Return ImageType.Unknown
                End Select
            End Get
        End Property

        ''' <summary>The picture's image file; setting it replaces the image, the picture keeps its place and size.</summary>
        Public Property Data As Byte()
            Get
                Return Pic.PictureData.Data
            End Get
            Set(value As Byte())
                Using os = DirectCast(Pic.PictureData, XSSFPictureData).GetPackagePart().GetOutputStream()
                    os.Write(value, 0, value.Length)
                End Using
            End Set
        End Property

        ''' <summary>The crops; Nothing when the picture has no source rectangle, that is no crop.</summary>
        Public ReadOnly Property FormatPicture As MsoFormatPicture
            Get
                Dim bf = Pic.GetCTPicture().blipFill
                If bf Is Nothing OrElse bf.srcRect Is Nothing Then Return Nothing
                Return New MsoFormatPicture(bf.srcRect)
            End Get
        End Property

        Public Sub ToImage(stream As Stream, format As DImageFormat)
            Using img = DImage.FromStream(New MemoryStream(Data))
                img.Save(stream, format)
            End Using
        End Sub

        ''' <summary>The image resampled to the options' resolution, in their image type.</summary>
        Public Sub ToImage(stream As Stream, options As Rendering.ImageOrPrintOptions)
            Using img = DImage.FromStream(New MemoryStream(Data))
                Dim w = Math.Max(1, CInt(img.Width * options.HorizontalResolution / img.HorizontalResolution))
                Dim h = Math.Max(1, CInt(img.Height * options.VerticalResolution / img.VerticalResolution))
                Using bmp As New System.Drawing.Bitmap(w, h)
                    bmp.SetResolution(options.HorizontalResolution, options.VerticalResolution)
                    Using g = System.Drawing.Graphics.FromImage(bmp)
                        g.DrawImage(img, 0, 0, w, h)
                    End Using
                    bmp.Save(stream, ToFormat(options.ImageType))
                End Using
            End Using
        End Sub

        Friend Shared Function ToFormat(t As ImageType) As DImageFormat
            Select Case t
                Case ImageType.Bmp : Return DImageFormat.Bmp
                Case ImageType.Gif : Return DImageFormat.Gif
                Case ImageType.Jpeg : Return DImageFormat.Jpeg
                Case ImageType.Tiff : Return DImageFormat.Tiff
                ' Emf, Wmf and Png all come out as PNG here, so an EMF or WMF image type in the
                ' options does not give that format.
                Case Else : Return DImageFormat.Png
            End Select
        End Function
    End Class

    Public Class PictureCollection
        Private ReadOnly _ws As Worksheet
        Private ReadOnly _list As New List(Of Picture)

        Friend Sub New(ws As Worksheet)
            _ws = ws
            ' Only .xlsx drawings are read, so a sheet of an .xls workbook shows no pictures here,
            ' where Aspose lists them in both formats.
            Dim d = TryCast(ws.Sheet.DrawingPatriarch, XSSFDrawing)
            If d Is Nothing Then Return
            For Each s In d.GetShapes()
                Dim p = TryCast(s, XSSFPicture)
                If p IsNot Nothing Then _list.Add(New Picture(ws, p))
            Next
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return _list.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As Picture
            Get
                Return _list(index)
            End Get
        End Property

        ''' <summary>Adds the image at the cell's top left corner, in its own size; returns its index.</summary>
        Public Function Add(upperLeftRow As Integer, upperLeftColumn As Integer, stream As Stream) As Integer
            Dim bytes As Byte()
            Using ms As New MemoryStream()
                stream.Position = 0
                stream.CopyTo(ms)
                bytes = ms.ToArray()
            End Using
            Dim t As PictureType
            Using img = DImage.FromStream(New MemoryStream(bytes))
                t = If(img.RawFormat.Equals(DImageFormat.Jpeg), PictureType.JPEG, If(img.RawFormat.Equals(DImageFormat.Gif), PictureType.GIF,
                    If(img.RawFormat.Equals(DImageFormat.Bmp), PictureType.BMP, If(img.RawFormat.Equals(DImageFormat.Emf), PictureType.EMF, PictureType.PNG))))
            End Using
            Dim idx = _ws.Workbook.Book.AddPicture(bytes, t)
            Dim d = DirectCast(_ws.Sheet.CreateDrawingPatriarch(), XSSFDrawing)
            Dim anchor = d.CreateAnchor(0, 0, 0, 0, upperLeftColumn, upperLeftRow, upperLeftColumn + 1, upperLeftRow + 1)
            Dim p = DirectCast(d.CreatePicture(anchor, idx), XSSFPicture)
            p.Resize()
            _list.Add(New Picture(_ws, p))
            Return _list.Count - 1
        End Function

        Public Sub RemoveAt(index As Integer)
            Dim ct = _list(index).Pic.GetCTPicture()
            DirectCast(_ws.Sheet.DrawingPatriarch, XSSFDrawing).GetCTDrawing().CellAnchors.RemoveAll(Function(a) a.picture Is ct)
            _list.RemoveAt(index)
        End Sub

        Public Sub Clear()
            For i As Integer = _list.Count - 1 To 0 Step -1
                RemoveAt(i)
            Next
        End Sub
    End Class
End Namespace

Namespace Aspose.Cells.Rendering
    Public Class ImageOrPrintOptions
        Public Property ImageType As Drawing.ImageType = Drawing.ImageType.Png
        Public Property HorizontalResolution As Integer = 96
        Public Property VerticalResolution As Integer = 96
    End Class
End Namespace
