Namespace App.Images
Partial Friend Module ImageResources

    Friend Function LoadBitmap01() As Global.System.Drawing.Bitmap
        Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(7284), _resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function LoadBitmap02() As Global.System.Drawing.Bitmap
        Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(7316), _resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function LoadBitmap03() As Global.System.Drawing.Bitmap
        Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(7346), _resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function LoadBitmap04() As Global.System.Drawing.Bitmap
        Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(7382), _resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function LoadBitmap05() As Global.System.Drawing.Bitmap
        Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(7414), _resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function LoadBitmap06() As Global.System.Drawing.Bitmap
        Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(7452), _resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function LoadBitmap072() As Global.System.Drawing.Bitmap
        Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(7476), _resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend ReadOnly Property TimeExtract As Global.System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(7502), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Function LoadBitmap08() As Global.System.Drawing.Bitmap
        Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(7528), _resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function LoadBitmap09() As Global.System.Drawing.Bitmap
        Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(7564), _resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function LoadBitmap102() As Global.System.Drawing.Bitmap
        Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(7584), _resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function LoadBitmap112() As Global.System.Drawing.Bitmap
        Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(7592), _resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function LoadBitmap12() As Global.System.Drawing.Bitmap
        Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(7602), _resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function LoadBitmap13() As Global.System.Drawing.Bitmap
        Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(7620), _resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function LoadBitmap14() As Global.System.Drawing.Bitmap
        Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(7640), _resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function LoadBitmap15() As Global.System.Drawing.Bitmap
        Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(7652), _resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function LoadBitmap16() As Global.System.Drawing.Bitmap
        Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(7670), _resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function LoadBitmap172() As Global.System.Drawing.Bitmap
        Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(7704), _resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function LoadBitmap182() As Global.System.Drawing.Bitmap
        Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(7738), _resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function LoadBitmap192() As Global.System.Drawing.Bitmap
        Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(7758), _resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function LoadBitmap20() As Global.System.Drawing.Bitmap
        Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(7778), _resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function LoadBitmap212() As Global.System.Drawing.Bitmap
        Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(7786), _resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function LoadBitmap22() As Global.System.Drawing.Bitmap
        Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(7794), _resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function LoadBitmap23() As Global.System.Drawing.Bitmap
        Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(7802), _resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function LoadBitmap242() As Global.System.Drawing.Bitmap
        Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(7810), _resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function LoadBitmap252() As Global.System.Drawing.Bitmap
        Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(7832), _resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function LoadBitmap26() As Global.System.Drawing.Bitmap
        Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(7844), _resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function LoadBitmap272() As Global.System.Drawing.Bitmap
        Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(7866), _resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function LoadBitmap28() As Global.System.Drawing.Bitmap
        Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(7884), _resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function LoadBitmap29() As Global.System.Drawing.Bitmap
        Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(7902), _resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function
End Module
End Namespace
