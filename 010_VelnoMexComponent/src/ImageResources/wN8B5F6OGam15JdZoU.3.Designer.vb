Option Strict On
Option Explicit On


Imports VelnoMex.Component
Namespace ImageResources
Partial Friend Module wN8B5F6OGam15JdZoU

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend ReadOnly Property T6q8lJOP9H() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("T6q8lJOP9H", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend ReadOnly Property EXE8FGIrIf() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("EXE8FGIrIf", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend ReadOnly Property KWt8vP4qmf() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("KWt8vP4qmf", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend ReadOnly Property gJQ8r9rc2S() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("gJQ8r9rc2S", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend ReadOnly Property qwZ8pebcDT() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("qwZ8pebcDT", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend ReadOnly Property VGF8q3dios() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("VGF8q3dios", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend ReadOnly Property YDS82VXBog() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("YDS82VXBog", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend ReadOnly Property PiR86eXjyt() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("PiR86eXjyt", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend ReadOnly Property wnf8xgPZDe() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("wnf8xgPZDe", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend ReadOnly Property hnm8Z6ES4g() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("hnm8Z6ES4g", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend ReadOnly Property cFtEw1VwJZ() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("cFtEw1VwJZ", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend ReadOnly Property htEEgbYbH7() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("htEEgbYbH7", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend ReadOnly Property jgMEDH73Td() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("jgMEDH73Td", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend ReadOnly Property zKsE4W9DKd() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("zKsE4W9DKd", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend ReadOnly Property sMkE1a91ox() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("sMkE1a91ox", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend ReadOnly Property PpgE8ojV51() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("PpgE8ojV51", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend ReadOnly Property cfiEQHJr57() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("cfiEQHJr57", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend ReadOnly Property yL4Eoisa9i() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("yL4Eoisa9i", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend ReadOnly Property yN0EIoNDs9() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("yN0EIoNDs9", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend ReadOnly Property xPPEM4LYEp() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("xPPEM4LYEp", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend ReadOnly Property vCaE5VsXDJ() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("vCaE5VsXDJ", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend ReadOnly Property lMLEHOApaB() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("lMLEHOApaB", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend ReadOnly Property R6vEtNdiD9() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("R6vEtNdiD9", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend ReadOnly Property Ml8EbriOPW() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Ml8EbriOPW", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend ReadOnly Property SlqEaloPhe() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("SlqEaloPhe", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend ReadOnly Property YALEkJRqkZ() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("YALEkJRqkZ", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend ReadOnly Property VOkEGgqHn4() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("VOkEGgqHn4", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend ReadOnly Property RSLEhJTG81() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("RSLEhJTG81", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend ReadOnly Property jV3EiaL2oN() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("jV3EiaL2oN", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend ReadOnly Property M0uEP99ov8() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("M0uEP99ov8", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend ReadOnly Property vdUEJGLsWR() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("vdUEJGLsWR", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend ReadOnly Property KgaElHREGg() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("KgaElHREGg", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend ReadOnly Property k7oEFb4YQ0() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("k7oEFb4YQ0", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend ReadOnly Property fOgEvFk0f8() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("fOgEvFk0f8", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend ReadOnly Property PxSErEtnr1() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("PxSErEtnr1", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend ReadOnly Property rpFEp3lhVo() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("rpFEp3lhVo", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend ReadOnly Property in2Equqf5Y() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("in2Equqf5Y", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend ReadOnly Property jZYE2lIKCS() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("jZYE2lIKCS", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend ReadOnly Property z1vE6ZRxm4() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("z1vE6ZRxm4", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend ReadOnly Property B4hExIDS8X() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("B4hExIDS8X", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend ReadOnly Property e7OEZTwWRv() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("e7OEZTwWRv", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend ReadOnly Property W77QwrkQLF() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("W77QwrkQLF", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend ReadOnly Property K9YQghHPxD() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("K9YQghHPxD", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
End Module
End Namespace
