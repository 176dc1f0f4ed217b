Option Strict On
Option Explicit On

Imports System

Namespace App.Images
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "17.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Partial Friend Module ImageResources
        
        Private _resourceMan As Global.System.Resources.ResourceManager
        
        Private _resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManagerInstance() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(_resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager(ResourceStrings.StringTable.DecodeString(152), GetType(ImageResources).Assembly)
                    _resourceMan = temp
                End If
                Return _resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Property ResourceCulture() As Global.System.Globalization.CultureInfo
            Get
                Return _resourceCulture
            End Get
            Set
                _resourceCulture = value
            End Set
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property BitmapResource01() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(188), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property BitmapResource02() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(206), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property BitmapResource03() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(216), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property BitmapResource04() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(238), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property BitmapResource05() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(256), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property BitmapResource06() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(280), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property IconResource07() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(308), _resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property BitmapResource08() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(336), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property BitmapResource09() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(356), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property BitmapResource10() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(388), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property BitmapResource11() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(418), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property BitmapResource12() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(430), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property BitmapResource13() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(448), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property BitmapResource14() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(478), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property BitmapResource15() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(504), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property BitmapResource16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(554), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property BitmapResource17() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(586), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property BitmapResource18() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(596), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property BitmapResource19() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(610), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property BitmapResource20() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(626), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property BitmapResource21() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(642), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property BitmapResource22() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(656), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property BitmapResource23() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(672), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property BitmapResource24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(688), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property BitmapResource25() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(704), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property BitmapResource26() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(716), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property BitmapResource27() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(750), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property BitmapResource28() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(780), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property BitmapResource29() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(814), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property BitmapResource30() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(866), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property BitmapResource31() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(902), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property BitmapResource32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(936), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property BitmapResource33() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(954), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property BitmapResource34() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(972), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property BitmapResource35() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(984), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property BitmapResource36() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(1008), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property BitmapResource37() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(1030), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property BitmapResource38() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(1040), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property BitmapResource39() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(1050), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property BitmapResource40() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(1064), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property BitmapResource41() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(1078), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property BitmapResource42() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(1086), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property BitmapResource43() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(1104), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property BitmapResource44() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(1124), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property BitmapResource45() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(1148), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property BitmapResource46() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(1180), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property BitmapResource47() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(1190), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property BitmapResource48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(1202), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property BitmapResource49() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(1220), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property BitmapResource50() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(1238), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property BitmapResource51() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(1258), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property BitmapResource52() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(1302), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
