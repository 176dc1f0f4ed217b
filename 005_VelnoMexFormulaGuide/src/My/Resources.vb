' The ribbon icons 005's CallBack names: blank placeholders (the image files are not in the repo).
Namespace My.Resources
    Friend Module Resources
        Private Function Blank(size As Integer) As Bitmap
            Return New Bitmap(size, size)
        End Function
        Friend ReadOnly Property query_32px As Bitmap = Blank(32)
        Friend ReadOnly Property AI_32px As Bitmap = Blank(32)
        Friend ReadOnly Property editor As Bitmap = Blank(32)
        Friend ReadOnly Property close2 As Bitmap = Blank(16)
        Friend ReadOnly Property bookmark_16px3 As Bitmap = Blank(16)
        Friend ReadOnly Property Application_Edit As Bitmap = Blank(16)
    End Module
End Namespace
