Option Strict On
Option Explicit On

Imports System

Namespace App.Images
    Partial Friend Module ImageResources

        '''<summary>
        '''  查找类似 (Bitmap) 的本地化资源。
        '''</summary>
        Friend ReadOnly Property Image01() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(Global.ResourceStrings.StringTable.DecodeString(3712), _resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 (Bitmap) 的本地化资源。
        '''</summary>
        Friend ReadOnly Property Image02() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(Global.ResourceStrings.StringTable.DecodeString(3728), _resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 (Bitmap) 的本地化资源。
        '''</summary>
        Friend ReadOnly Property Image03() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(Global.ResourceStrings.StringTable.DecodeString(3744), _resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 (Bitmap) 的本地化资源。
        '''</summary>
        Friend ReadOnly Property Image04() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(Global.ResourceStrings.StringTable.DecodeString(3760), _resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 (Bitmap) 的本地化资源。
        '''</summary>
        Friend ReadOnly Property Image05() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(Global.ResourceStrings.StringTable.DecodeString(3792), _resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 (Bitmap) 的本地化资源。
        '''</summary>
        Friend ReadOnly Property Image06() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(Global.ResourceStrings.StringTable.DecodeString(3814), _resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 (Bitmap) 的本地化资源。
        '''</summary>
        Friend ReadOnly Property Image07() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(Global.ResourceStrings.StringTable.DecodeString(3832), _resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 (Bitmap) 的本地化资源。
        '''</summary>
        Friend ReadOnly Property Image08() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(Global.ResourceStrings.StringTable.DecodeString(3844), _resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 (Bitmap) 的本地化资源。
        '''</summary>
        Friend ReadOnly Property Image09() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(Global.ResourceStrings.StringTable.DecodeString(3880), _resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 (Bitmap) 的本地化资源。
        '''</summary>
        Friend ReadOnly Property Image10() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(Global.ResourceStrings.StringTable.DecodeString(3912), _resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 (Bitmap) 的本地化资源。
        '''</summary>
        Friend ReadOnly Property Image11() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(Global.ResourceStrings.StringTable.DecodeString(3936), _resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 (Bitmap) 的本地化资源。
        '''</summary>
        Friend ReadOnly Property Image12() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(Global.ResourceStrings.StringTable.DecodeString(3960), _resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 (Bitmap) 的本地化资源。
        '''</summary>
        Friend ReadOnly Property Image13() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(Global.ResourceStrings.StringTable.DecodeString(3986), _resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 (Bitmap) 的本地化资源。
        '''</summary>
        Friend ReadOnly Property Image14() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(Global.ResourceStrings.StringTable.DecodeString(4004), _resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 (Bitmap) 的本地化资源。
        '''</summary>
        Friend ReadOnly Property Image15() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(Global.ResourceStrings.StringTable.DecodeString(4016), _resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 (Bitmap) 的本地化资源。
        '''</summary>
        Friend ReadOnly Property Image16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(Global.ResourceStrings.StringTable.DecodeString(4028), _resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 (Bitmap) 的本地化资源。
        '''</summary>
        Friend ReadOnly Property Image17() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(Global.ResourceStrings.StringTable.DecodeString(4040), _resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 (Bitmap) 的本地化资源。
        '''</summary>
        Friend ReadOnly Property Image18() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(Global.ResourceStrings.StringTable.DecodeString(4052), _resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 (Bitmap) 的本地化资源。
        '''</summary>
        Friend ReadOnly Property Image19() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(Global.ResourceStrings.StringTable.DecodeString(4064), _resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 (Bitmap) 的本地化资源。
        '''</summary>
        Friend ReadOnly Property Image20() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(Global.ResourceStrings.StringTable.DecodeString(4076), _resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 (Bitmap) 的本地化资源。
        '''</summary>
        Friend ReadOnly Property Image21() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(Global.ResourceStrings.StringTable.DecodeString(4088), _resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 (Bitmap) 的本地化资源。
        '''</summary>
        Friend ReadOnly Property Image22() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(Global.ResourceStrings.StringTable.DecodeString(4100), _resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 (Bitmap) 的本地化资源。
        '''</summary>
        Friend ReadOnly Property Image23() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(Global.ResourceStrings.StringTable.DecodeString(4112), _resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 (Bitmap) 的本地化资源。
        '''</summary>
        Friend ReadOnly Property Image24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(Global.ResourceStrings.StringTable.DecodeString(4126), _resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 (Bitmap) 的本地化资源。
        '''</summary>
        Friend ReadOnly Property Image25() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(Global.ResourceStrings.StringTable.DecodeString(4140), _resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 (Bitmap) 的本地化资源。
        '''</summary>
        Friend ReadOnly Property Image26() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(Global.ResourceStrings.StringTable.DecodeString(4170), _resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 (Bitmap) 的本地化资源。
        '''</summary>
        Friend ReadOnly Property Image27() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(Global.ResourceStrings.StringTable.DecodeString(4184), _resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 (Bitmap) 的本地化资源。
        '''</summary>
        Friend ReadOnly Property Image28() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(Global.ResourceStrings.StringTable.DecodeString(4210), _resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 (Bitmap) 的本地化资源。
        '''</summary>
        Friend ReadOnly Property Image29() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(Global.ResourceStrings.StringTable.DecodeString(4240), _resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 (Bitmap) 的本地化资源。
        '''</summary>
        Friend ReadOnly Property Image30() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(Global.ResourceStrings.StringTable.DecodeString(4272), _resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 (Bitmap) 的本地化资源。
        '''</summary>
        Friend ReadOnly Property Image31() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(Global.ResourceStrings.StringTable.DecodeString(4308), _resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 (Bitmap) 的本地化资源。
        '''</summary>
        Friend ReadOnly Property Image32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(Global.ResourceStrings.StringTable.DecodeString(4336), _resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 (Bitmap) 的本地化资源。
        '''</summary>
        Friend ReadOnly Property Image33() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(Global.ResourceStrings.StringTable.DecodeString(4354), _resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 (Bitmap) 的本地化资源。
        '''</summary>
        Friend ReadOnly Property Image34() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(Global.ResourceStrings.StringTable.DecodeString(4376), _resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 (Bitmap) 的本地化资源。
        '''</summary>
        Friend ReadOnly Property Image35() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(Global.ResourceStrings.StringTable.DecodeString(4394), _resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 (Bitmap) 的本地化资源。
        '''</summary>
        Friend ReadOnly Property Image36() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(Global.ResourceStrings.StringTable.DecodeString(4414), _resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 (Bitmap) 的本地化资源。
        '''</summary>
        Friend ReadOnly Property Image37() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(Global.ResourceStrings.StringTable.DecodeString(4430), _resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 (Bitmap) 的本地化资源。
        '''</summary>
        Friend ReadOnly Property Image38() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(Global.ResourceStrings.StringTable.DecodeString(4480), _resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 (Bitmap) 的本地化资源。
        '''</summary>
        Friend ReadOnly Property Image39() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(Global.ResourceStrings.StringTable.DecodeString(4492), _resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 (Bitmap) 的本地化资源。
        '''</summary>
        Friend ReadOnly Property Image40() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(Global.ResourceStrings.StringTable.DecodeString(4506), _resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 (Bitmap) 的本地化资源。
        '''</summary>
        Friend ReadOnly Property Menu() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(Global.ResourceStrings.StringTable.DecodeString(4528), _resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 (Bitmap) 的本地化资源。
        '''</summary>
        Friend ReadOnly Property Image42() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(Global.ResourceStrings.StringTable.DecodeString(4540), _resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 (Bitmap) 的本地化资源。
        '''</summary>
        Friend ReadOnly Property Image43() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(Global.ResourceStrings.StringTable.DecodeString(4564), _resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 (Bitmap) 的本地化资源。
        '''</summary>
        Friend ReadOnly Property Image44() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(Global.ResourceStrings.StringTable.DecodeString(4596), _resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 (Bitmap) 的本地化资源。
        '''</summary>
        Friend ReadOnly Property Image45() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(Global.ResourceStrings.StringTable.DecodeString(4632), _resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 (Bitmap) 的本地化资源。
        '''</summary>
        Friend ReadOnly Property Image46() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(Global.ResourceStrings.StringTable.DecodeString(4668), _resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 (Bitmap) 的本地化资源。
        '''</summary>
        Friend ReadOnly Property Image47() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(Global.ResourceStrings.StringTable.DecodeString(4706), _resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 (Bitmap) 的本地化资源。
        '''</summary>
        Friend ReadOnly Property Image48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(Global.ResourceStrings.StringTable.DecodeString(4744), _resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 (Bitmap) 的本地化资源。
        '''</summary>
        Friend ReadOnly Property Image49() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(Global.ResourceStrings.StringTable.DecodeString(4762), _resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 (Bitmap) 的本地化资源。
        '''</summary>
        Friend ReadOnly Property Image50() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(Global.ResourceStrings.StringTable.DecodeString(4774), _resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 (Bitmap) 的本地化资源。
        '''</summary>
        Friend ReadOnly Property Image51() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(Global.ResourceStrings.StringTable.DecodeString(4786), _resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 (Bitmap) 的本地化资源。
        '''</summary>
        Friend ReadOnly Property Image52() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(Global.ResourceStrings.StringTable.DecodeString(4798), _resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找类似 (Icon) 的本地化资源。
        '''</summary>
        Friend ReadOnly Property Image53() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(Global.ResourceStrings.StringTable.DecodeString(4810), _resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  查找类似 (Bitmap) 的本地化资源。
        '''</summary>
        Friend ReadOnly Property Image54() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(Global.ResourceStrings.StringTable.DecodeString(4824), _resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
