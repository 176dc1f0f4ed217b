Namespace My.Resources
    ''' <summary>The project's images; not part of the sources, each is a blank placeholder.</summary>
    Partial Friend Module Resources
        ''' <summary>
        ''' Each read builds a new 16 by 16 bitmap, so every caller gets its own object.
        ''' </summary>
        Friend ReadOnly Property _85 As Bitmap
            Get
                Return New Bitmap(16, 16)
            End Get
        End Property
    End Module

    Friend Module Resource1
        ''' <summary>
        ''' Each read builds a new 240 by 120 bitmap.
        ''' </summary>
        Friend ReadOnly Property GoCheckSumCell20150114 As Bitmap
            Get
                Return New Bitmap(240, 120)
            End Get
        End Property
    End Module

    Friend Module Langs
        ''' <summary>
        ''' The text returned is the property's own name.
        ''' </summary>
        Friend ReadOnly Property Gif演示 As String
            Get
                Return "Gif演示"
            End Get
        End Property
    End Module
End Namespace
