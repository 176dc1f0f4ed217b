Namespace App.Images
Partial Friend Module ImageResources

    Friend Function BitmapResource1338() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(1338), _resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function BitmapResource1350() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(1350), _resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function BitmapResource1366() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(1366), _resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function BitmapResource1390() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(1390), _resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function BitmapResource1406() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(1406), _resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function BitmapResource1422() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(1422), _resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function BitmapResource1438() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(1438), _resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function BitmapResource1454() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(1454), _resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function BitmapResource1480() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(1480), _resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function BitmapResource1500() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(1500), _resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function BitmapResource1528() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(1528), _resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function BitmapResource1552() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(1552), _resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function BitmapResource1582() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(1582), _resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function BitmapResource1614() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(1614), _resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function BitmapResource1634() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(1634), _resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function BitmapResource1658() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(1658), _resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function BitmapResource1682() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(1682), _resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function BitmapResource1714() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(1714), _resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function BitmapResource1734() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(1734), _resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function BitmapResource1752() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(1752), _resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function BitmapResource1778() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(1778), _resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function BitmapResource1824() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(1824), _resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function BitmapResource1880() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(1880), _resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function BitmapResource1898() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(1898), _resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend ReadOnly Property copy_cond() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(1916), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Function BitmapResource1938() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(1938), _resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend ReadOnly Property count() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(1958), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Function BitmapResource1972() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(1972), _resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function BitmapResource2008() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(2008), _resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function BitmapResource2026() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(2026), _resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function BitmapResource2048() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(2048), _resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function BitmapResource2068() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(2068), _resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function BitmapResource2092() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(2092), _resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function BitmapResource2112() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(2112), _resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function BitmapResource2136() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(2136), _resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function BitmapResource2160() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(2160), _resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function BitmapResource2178() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(2178), _resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function BitmapResource2198() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(2198), _resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function StringResource2228() As String
        Return ResourceManagerInstance.GetString(ResourceStrings.StringTable.DecodeString(2228), _resourceCulture)
    End Function

    Friend Function BitmapResource2248() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(2248), _resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function BitmapResource2266() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(2266), _resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function BitmapResource2284() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(2284), _resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function BitmapResource2304() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(2304), _resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function BitmapResource2330() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(2330), _resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function BitmapResource2356() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(2356), _resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend ReadOnly Property del_cond() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(2366), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Function BitmapResource2386() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(2386), _resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function BitmapResource2404() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(2404), _resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function BitmapResource2424() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(2424), _resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function BitmapResource2444() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(2444), _resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend ReadOnly Property delete() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(2466), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Function BitmapResource2482() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(2482), _resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function BitmapResource2506() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(2506), _resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function BitmapResource2530() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(2530), _resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function BitmapResource2556() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(2556), _resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function
End Module
End Namespace
