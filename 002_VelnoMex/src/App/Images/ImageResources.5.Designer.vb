Namespace App.Images

    Partial Friend Module ImageResources

        '''<summary>
        '''  返回类型为 System.Drawing.Bitmap 的本地化资源。
        '''</summary>
        Friend Function LoadBitmap012() As System.Drawing.Bitmap
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(5998), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Function

        '''<summary>
        '''  返回类型为 System.Drawing.Bitmap 的本地化资源。
        '''</summary>
        Friend Function LoadBitmap022() As System.Drawing.Bitmap
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(6022), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Function

        '''<summary>
        '''  返回类型为 System.Drawing.Bitmap 的本地化资源。
        '''</summary>
        Friend Function LoadBitmap032() As System.Drawing.Bitmap
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(6044), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Function

        '''<summary>
        '''  返回类型为 System.Drawing.Bitmap 的本地化资源。
        '''</summary>
        Friend Function LoadBitmap042() As System.Drawing.Bitmap
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(6062), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Function

        '''<summary>
        '''  返回类型为 System.Drawing.Bitmap 的本地化资源。
        '''</summary>
        Friend Function LoadBitmap052() As System.Drawing.Bitmap
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(6090), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Function

        '''<summary>
        '''  返回类型为 System.Drawing.Bitmap 的本地化资源。
        '''</summary>
        Friend Function LoadBitmap062() As System.Drawing.Bitmap
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(6126), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Function

        '''<summary>
        '''  查找 System.Drawing.Icon 类型的本地化资源。
        '''</summary>
        Friend Function LoadIcon013() As System.Drawing.Icon
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(6146), _resourceCulture)
            Return CType(obj, System.Drawing.Icon)
        End Function

        '''<summary>
        '''  返回类型为 System.Drawing.Bitmap 的本地化资源。
        '''</summary>
        Friend Function LoadBitmap07() As System.Drawing.Bitmap
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(6166), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Function

        '''<summary>
        '''  返回类型为 System.Drawing.Bitmap 的本地化资源。
        '''</summary>
        Friend Function LoadBitmap082() As System.Drawing.Bitmap
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(6186), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Function

        '''<summary>
        '''  返回类型为 System.Drawing.Bitmap 的本地化资源。
        '''</summary>
        Friend Function LoadBitmap092() As System.Drawing.Bitmap
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(6208), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Function

        '''<summary>
        '''  返回类型为 System.Drawing.Bitmap 的本地化资源。
        '''</summary>
        Friend Function LoadBitmap10() As System.Drawing.Bitmap
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(6224), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Function

        '''<summary>
        '''  返回类型为 System.Drawing.Bitmap 的本地化资源。
        '''</summary>
        Friend Function LoadBitmap11() As System.Drawing.Bitmap
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(6248), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Function

        '''<summary>
        '''  查找 System.Drawing.Icon 类型的本地化资源。
        '''</summary>
        Friend Function LoadIcon02() As System.Drawing.Icon
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(6272), _resourceCulture)
            Return CType(obj, System.Drawing.Icon)
        End Function

        '''<summary>
        '''  返回类型为 System.Drawing.Bitmap 的本地化资源。
        '''</summary>
        Friend Function LoadBitmap122() As System.Drawing.Bitmap
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(6282), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Function

        '''<summary>
        '''  返回类型为 System.Drawing.Bitmap 的本地化资源。
        '''</summary>
        Friend Function LoadBitmap132() As System.Drawing.Bitmap
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(6298), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Function

        '''<summary>
        '''  返回类型为 System.Drawing.Bitmap 的本地化资源。
        '''</summary>
        Friend Function LoadBitmap142() As System.Drawing.Bitmap
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(6322), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Function

        '''<summary>
        '''  返回类型为 System.Drawing.Bitmap 的本地化资源。
        '''</summary>
        Friend Function LoadBitmap153() As System.Drawing.Bitmap
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(6346), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Function

        '''<summary>
        '''  返回类型为 System.Drawing.Bitmap 的本地化资源。
        '''</summary>
        Friend Function LoadBitmap163() As System.Drawing.Bitmap
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(6370), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Function

        '''<summary>
        '''  返回类型为 System.Drawing.Bitmap 的本地化资源。
        '''</summary>
        Friend Function LoadBitmap17() As System.Drawing.Bitmap
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(6394), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Function

        '''<summary>
        '''  返回类型为 System.Drawing.Bitmap 的本地化资源。
        '''</summary>
        Friend Function LoadBitmap18() As System.Drawing.Bitmap
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(6416), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Function

        '''<summary>
        '''  返回类型为 System.Drawing.Bitmap 的本地化资源。
        '''</summary>
        Friend Function LoadBitmap19() As System.Drawing.Bitmap
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(6434), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Function

        '''<summary>
        '''  返回类型为 System.Drawing.Bitmap 的本地化资源。
        '''</summary>
        Friend Function LoadBitmap202() As System.Drawing.Bitmap
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(6462), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Function

        '''<summary>
        '''  返回类型为 System.Drawing.Bitmap 的本地化资源。
        '''</summary>
        Friend Function LoadBitmap21() As System.Drawing.Bitmap
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(6476), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Function

        '''<summary>
        '''  返回类型为 System.Drawing.Bitmap 的本地化资源。
        '''</summary>
        Friend Function LoadBitmap222() As System.Drawing.Bitmap
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(6516), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Function

        '''<summary>
        '''  返回类型为 System.Drawing.Bitmap 的本地化资源。
        '''</summary>
        Friend Function LoadBitmap232() As System.Drawing.Bitmap
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(6544), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Function

        '''<summary>
        '''  返回类型为 System.Drawing.Bitmap 的本地化资源。
        '''</summary>
        Friend Function LoadBitmap24() As System.Drawing.Bitmap
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(6564), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Function

        '''<summary>
        '''  返回类型为 System.Drawing.Bitmap 的本地化资源。
        '''</summary>
        Friend Function LoadBitmap25() As System.Drawing.Bitmap
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(6590), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Function

        '''<summary>
        '''  返回类型为 System.Drawing.Bitmap 的本地化资源。
        '''</summary>
        Friend Function LoadBitmap263() As System.Drawing.Bitmap
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(6628), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Function

        '''<summary>
        '''  返回类型为 System.Drawing.Bitmap 的本地化资源。
        '''</summary>
        Friend Function LoadBitmap27() As System.Drawing.Bitmap
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(6656), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Function

        '''<summary>
        '''  返回类型为 System.Drawing.Bitmap 的本地化资源。
        '''</summary>
        Friend Function LoadBitmap282() As System.Drawing.Bitmap
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(6680), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Function

        '''<summary>
        '''  返回类型为 System.Drawing.Bitmap 的本地化资源。
        '''</summary>
        Friend Function LoadBitmap293() As System.Drawing.Bitmap
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(6692), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Function

        '''<summary>
        '''  返回类型为 System.Drawing.Bitmap 的本地化资源。
        '''</summary>
        Friend Function LoadBitmap30() As System.Drawing.Bitmap
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(6712), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Function

        '''<summary>
        '''  返回类型为 System.Drawing.Bitmap 的本地化资源。
        '''</summary>
        Friend Function LoadBitmap31() As System.Drawing.Bitmap
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(6738), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Function

        '''<summary>
        '''  返回类型为 System.Drawing.Bitmap 的本地化资源。
        '''</summary>
        Friend Function LoadBitmap32() As System.Drawing.Bitmap
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(6760), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Function

        '''<summary>
        '''  返回类型为 System.Drawing.Bitmap 的本地化资源。
        '''</summary>
        Friend Function LoadBitmap33() As System.Drawing.Bitmap
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(6780), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Function

        '''<summary>
        '''  返回类型为 System.Drawing.Bitmap 的本地化资源。
        '''</summary>
        Friend Function LoadBitmap34() As System.Drawing.Bitmap
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(6804), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Function

        '''<summary>
        '''  返回类型为 System.Drawing.Bitmap 的本地化资源。
        '''</summary>
        Friend Function LoadBitmap35() As System.Drawing.Bitmap
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(6828), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Function

        '''<summary>
        '''  返回类型为 System.Drawing.Bitmap 的本地化资源。
        '''</summary>
        Friend Function LoadBitmap36() As System.Drawing.Bitmap
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(6852), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Function

        '''<summary>
        '''  返回类型为 System.Drawing.Bitmap 的本地化资源。
        '''</summary>
        Friend Function LoadBitmap37() As System.Drawing.Bitmap
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(6870), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Function

        '''<summary>
        '''  返回类型为 System.Drawing.Bitmap 的本地化资源。
        '''</summary>
        Friend Function LoadBitmap38() As System.Drawing.Bitmap
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(6886), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Function

        '''<summary>
        '''  返回类型为 System.Drawing.Bitmap 的本地化资源。
        '''</summary>
        Friend Function LoadBitmap39() As System.Drawing.Bitmap
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(6902), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Function

        '''<summary>
        '''  返回类型为 System.Drawing.Bitmap 的本地化资源。
        '''</summary>
        Friend Function LoadBitmap40() As System.Drawing.Bitmap
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(6918), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Function

        '''<summary>
        '''  返回类型为 System.Drawing.Bitmap 的本地化资源。
        '''</summary>
        Friend Function LoadBitmap41() As System.Drawing.Bitmap
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(6934), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Function

        '''<summary>
        '''  返回类型为 System.Drawing.Bitmap 的本地化资源。
        '''</summary>
        Friend Function LoadBitmap42() As System.Drawing.Bitmap
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(6950), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Function

        '''<summary>
        '''  返回类型为 System.Drawing.Bitmap 的本地化资源。
        '''</summary>
        Friend Function LoadBitmap43() As System.Drawing.Bitmap
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(6970), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Function

        '''<summary>
        '''  返回类型为 System.Drawing.Bitmap 的本地化资源。
        '''</summary>
        Friend ReadOnly Property DefaultBitmap() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(6990), _resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  返回类型为 System.Drawing.Bitmap 的本地化资源。
        '''</summary>
        Friend Function LoadBitmap44() As System.Drawing.Bitmap
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(6998), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Function

        '''<summary>
        '''  返回类型为 System.Drawing.Bitmap 的本地化资源。
        '''</summary>
        Friend Function LoadBitmap45() As System.Drawing.Bitmap
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(7066), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Function

        '''<summary>
        '''  返回类型为 System.Drawing.Bitmap 的本地化资源。
        '''</summary>
        Friend Function LoadBitmap46() As System.Drawing.Bitmap
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(7090), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Function

        '''<summary>
        '''  返回类型为 System.Drawing.Bitmap 的本地化资源。
        '''</summary>
        Friend Function LoadBitmap47() As System.Drawing.Bitmap
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(7116), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Function

        '''<summary>
        '''  返回类型为 System.Drawing.Bitmap 的本地化资源。
        '''</summary>
        Friend Function LoadBitmap48() As System.Drawing.Bitmap
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(7142), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Function

        '''<summary>
        '''  返回类型为 System.Drawing.Bitmap 的本地化资源。
        '''</summary>
        Friend Function LoadBitmap49() As System.Drawing.Bitmap
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(7162), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Function

        '''<summary>
        '''  返回类型为 System.Drawing.Bitmap 的本地化资源。
        '''</summary>
        Friend Function LoadBitmap50() As System.Drawing.Bitmap
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(7220), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Function

        '''<summary>
        '''  返回类型为 System.Drawing.Bitmap 的本地化资源。
        '''</summary>
        Friend Function LoadBitmap51() As System.Drawing.Bitmap
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(7252), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Function

    End Module
End Namespace
