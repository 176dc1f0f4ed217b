' 007's resources: the ribbon XML (Ribbon.xml, embedded) and blank placeholders for the icons
' (the image files are not in the repo).
Namespace My.Resources
    Friend Module Resources
        ''' <summary>
        ''' Each call creates a new empty 32 by 32 bitmap, so every icon below is its own object.
        ''' </summary>
        Private Function Blank() As Bitmap
            Return New Bitmap(32, 32)
        End Function
        ''' <summary>
        ''' Each Get opens the embedded stream again and rereads the whole text; a resource name
        ''' that does not match leaves the stream Nothing, and the StreamReader throws.
        ''' </summary>
        Friend ReadOnly Property customUI As String
            Get
                Using s = GetType(Resources).Assembly.GetManifestResourceStream("VelnoMex.PictureTool.Ribbon.xml"), r As New IO.StreamReader(s)
                    Return r.ReadToEnd()
                End Using
            End Get
        End Property
        ''' <summary>
        ''' Encodes the same XML as UTF-8 bytes, so both forms of the ribbon markup always agree.
        ''' </summary>
        Friend ReadOnly Property customUI_Wps As Byte()
            Get
                Return Text.Encoding.UTF8.GetBytes(customUI)
            End Get
        End Property
        ''' <summary>
        ''' The property initialisers run once, when the module is first used, so every caller gets
        ''' the same Bitmap instance, and disposing it would affect all other users.
        ''' </summary>
        Friend ReadOnly Property AddWaterMark As Bitmap = Blank()
        Friend ReadOnly Property ExtractPicHyperlink As Bitmap = Blank()
        Friend ReadOnly Property Folder_Image As Bitmap = Blank()
        Friend ReadOnly Property Image_Add As Bitmap = Blank()
        Friend ReadOnly Property Image_AddByText As Bitmap = Blank()
        Friend ReadOnly Property Image_AddToComment As Bitmap = Blank()
        Friend ReadOnly Property Image_Link As Bitmap = Blank()
        Friend ReadOnly Property Image_download As Bitmap = Blank()
        Friend ReadOnly Property Photo_32px As Bitmap = Blank()
        Friend ReadOnly Property PicPasteToCell As Bitmap = Blank()
        Friend ReadOnly Property Picture_Delete As Bitmap = Blank()
        Friend ReadOnly Property Picture_Edit As Bitmap = Blank()
        Friend ReadOnly Property Picture_Empty As Bitmap = Blank()
        Friend ReadOnly Property Pictures_32px As Bitmap = Blank()
        Friend ReadOnly Property Rose As Bitmap = Blank()
        Friend ReadOnly Property ScreenShot As Bitmap = Blank()
        Friend ReadOnly Property bar102 As Bitmap = Blank()
        Friend ReadOnly Property bar202 As Bitmap = Blank()
        Friend ReadOnly Property close2 As Bitmap = Blank()
        Friend ReadOnly Property more As Bitmap = Blank()
        Friend ReadOnly Property qr1 As Bitmap = Blank()
        Friend ReadOnly Property qr2 As Bitmap = Blank()
        Friend ReadOnly Property qr3 As Bitmap = Blank()
        Friend ReadOnly Property video_32px As Bitmap = Blank()
    End Module
End Namespace
