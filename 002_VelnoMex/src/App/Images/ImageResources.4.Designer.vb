Option Strict On
Option Explicit On

Imports System

Namespace App.Images

    '''<summary>
    '''  一个强类型的资源类，用于查找本地化的字符串等。
    '''</summary>
    Partial Friend Module ImageResources

        '''<summary>
        '''  查找类似 System.Drawing.Bitmap 的 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property GetBitmap4844() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(4844), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 System.Drawing.Bitmap 的 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property GetBitmap4856() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(4856), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 System.Drawing.Bitmap 的 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property GetBitmap4868() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(4868), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 System.Drawing.Bitmap 的 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property GetBitmap4880() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(4880), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 System.Drawing.Bitmap 的 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property GetBitmap4892() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(4892), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 System.Drawing.Bitmap 的 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property GetBitmap4904() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(4904), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 System.Drawing.Bitmap 的 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property GetBitmap4916() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(4916), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 System.Drawing.Bitmap 的 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property GetBitmap4944() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(4944), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 System.Drawing.Bitmap 的 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property GetBitmap4968() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(4968), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 System.Drawing.Bitmap 的 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property GetBitmap4992() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(4992), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 System.Drawing.Bitmap 的 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property GetBitmap5014() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(5014), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 System.Drawing.Bitmap 的 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property GetBitmap5040() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(5040), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 System.Drawing.Bitmap 的 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property GetBitmap5056() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(5056), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 System.Drawing.Bitmap 的 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property GetBitmap5070() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(5070), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 System.Drawing.Bitmap 的 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property GetBitmap5086() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(5086), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 System.Drawing.Bitmap 的 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property GetBitmap5100() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(5100), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 System.Drawing.Bitmap 的 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property GetBitmap5116() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(5116), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 System.Drawing.Bitmap 的 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property GetBitmap5130() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(5130), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 System.Drawing.Bitmap 的 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property GetBitmap5146() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(5146), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 System.Drawing.Bitmap 的 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property GetBitmap5160() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(5160), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 System.Drawing.Bitmap 的 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property GetBitmap5174() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(5174), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 System.Drawing.Bitmap 的 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property GetBitmap5188() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(5188), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 System.Drawing.Bitmap 的 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property GetBitmap5204() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(5204), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 System.Drawing.Bitmap 的 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property GetBitmap5218() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(5218), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 System.Drawing.Bitmap 的 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property GetBitmap5232() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(5232), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 System.Drawing.Bitmap 的 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property GetBitmap5256() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(5256), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 System.Drawing.Bitmap 的 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property GetBitmap5292() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(5292), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 System.Drawing.Bitmap 的 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property GetBitmap5328() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(5328), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 System.Drawing.Bitmap 的 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property GetBitmap5370() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(5370), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 System.Drawing.Bitmap 的 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property GetBitmap5412() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(5412), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 System.Drawing.Bitmap 的 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property GetBitmap5434() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(5434), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 System.Drawing.Bitmap 的 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property GetBitmap5456() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(5456), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 System.Drawing.Bitmap 的 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property GetBitmap5478() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(5478), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 System.Drawing.Bitmap 的 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property GetBitmap5500() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(5500), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 System.Drawing.Bitmap 的 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property GetBitmap5528() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(5528), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 System.Drawing.Bitmap 的 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property GetBitmap5548() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(5548), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 System.Drawing.Bitmap 的 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property GetBitmap5568() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(5568), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 System.Drawing.Bitmap 的 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property GetBitmap5588() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(5588), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 System.Drawing.Bitmap 的 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property GetBitmap5622() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(5622), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 System.Drawing.Bitmap 的 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property GetBitmap5656() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(5656), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 System.Drawing.Bitmap 的 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property GetBitmap5664() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(5664), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 System.Drawing.Bitmap 的 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property GetBitmap5674() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(5674), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 System.Drawing.Bitmap 的 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property GetBitmap5684() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(5684), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 System.Drawing.Bitmap 的 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property GetBitmap5694() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(5694), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 System.Drawing.Bitmap 的 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property GetBitmap5712() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(5712), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 System.Drawing.Bitmap 的 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property GetBitmap5762() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(5762), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 System.Drawing.Bitmap 的 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property GetBitmap5790() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(5790), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 System.Drawing.Bitmap 的 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property GetBitmap5820() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(5820), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 System.Drawing.Bitmap 的 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property GetBitmap5850() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(5850), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 System.Drawing.Bitmap 的 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property GetBitmap5868() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(5868), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 System.Drawing.Bitmap 的 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property GetBitmap5926() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(5926), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 System.Drawing.Bitmap 的 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property GetBitmap5942() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(5942), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 System.Drawing.Bitmap 的 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property GetBitmap5958() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(5958), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 System.Drawing.Bitmap 的 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property GetBitmap5974() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(5974), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
