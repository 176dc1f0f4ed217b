Namespace Resources2
    ''' <summary>
    ''' The add-in's images and a few texts. The images are not part of the sources: each is a blank
    ''' placeholder of the size its control shows.
    ''' </summary>
    Friend NotInheritable Class ImageResources
        ''' <summary>
        ''' Each property below calls this on every read, so each read yields a new Bitmap object of
        ''' size by size pixels. Callers never share one instance, and disposing one leaves the
        ''' others usable.
        ''' </summary>
        Private Shared Function Blank(ByVal size As Integer) As Bitmap
            Return New Bitmap(size, size)
        End Function

        ''' <summary>
        ''' This property and the next five return 32 by 32 images. Add, save, musicnote128, menu
        ''' and download return 16 by 16, and slider_3 alone returns 48 by 48.
        ''' </summary>
        Friend Shared ReadOnly Property bitmap_new_sheet As Bitmap
            Get
                Return Blank(32)
            End Get
        End Property
        Friend Shared ReadOnly Property User_Family As Bitmap
            Get
                Return Blank(32)
            End Get
        End Property
        Friend Shared ReadOnly Property ConfigEmail As Bitmap
            Get
                Return Blank(32)
            End Get
        End Property
        Friend Shared ReadOnly Property Notepad As Bitmap
            Get
                Return Blank(32)
            End Get
        End Property
        Friend Shared ReadOnly Property Text_Document As Bitmap
            Get
                Return Blank(32)
            End Get
        End Property
        Friend Shared ReadOnly Property Calculator As Bitmap
            Get
                Return Blank(32)
            End Get
        End Property
        Friend Shared ReadOnly Property Add As Bitmap
            Get
                Return Blank(16)
            End Get
        End Property
        Friend Shared ReadOnly Property save As Bitmap
            Get
                Return Blank(16)
            End Get
        End Property
        Friend Shared ReadOnly Property musicnote128 As Bitmap
            Get
                Return Blank(16)
            End Get
        End Property
        Friend Shared ReadOnly Property menu As Bitmap
            Get
                Return Blank(16)
            End Get
        End Property
        Friend Shared ReadOnly Property slider_3 As Bitmap
            Get
                Return Blank(48)
            End Get
        End Property
        Friend Shared ReadOnly Property download As Bitmap
            Get
                Return Blank(16)
            End Get
        End Property

        ''' <summary>
        ''' Returns a fixed Chinese message saying that too many cells were selected. No culture
        ''' lookup is involved, so the text is the same whatever the UI language.
        ''' </summary>
        Friend Shared Function TooManyCellsText() As String
            Return "选择的单元格太多。"
        End Function

        ''' <summary>
        ''' Despite the general name, the text returned says that the selected range must not be
        ''' empty. It is fixed in the same way as the text from TooManyCellsText.
        ''' </summary>
        Friend Shared Function GetMessageText() As String
            Return "选择区域不能为空"
        End Function
    End Class
End Namespace
