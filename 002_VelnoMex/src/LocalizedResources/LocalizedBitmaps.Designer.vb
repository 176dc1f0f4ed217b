Option Strict On
Option Explicit On

Imports System

Namespace LocalizedResources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "17.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Class LocalizedBitmaps
        
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo
        
        Friend Sub New()
            MyBase.New()
        End Sub
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared ReadOnly Property Resources() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager(ResourceStrings.StringTable.DecodeString(8038), GetType(LocalizedBitmaps).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        Friend Shared Function LoadLocalizedBitmap01() As Global.System.Drawing.Bitmap
            Dim obj As Object = Resources.GetObject(ResourceStrings.StringTable.DecodeString(8066), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Function
        
        Friend Shared Function LoadLocalizedBitmap02() As Global.System.Drawing.Bitmap
            Dim obj As Object = Resources.GetObject(ResourceStrings.StringTable.DecodeString(8076), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Function
        
        Friend Shared Function LoadLocalizedBitmap03() As Global.System.Drawing.Bitmap
            Dim obj As Object = Resources.GetObject(ResourceStrings.StringTable.DecodeString(8088), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Function
        
        Friend Shared Function LoadLocalizedBitmap04() As Global.System.Drawing.Bitmap
            Dim obj As Object = Resources.GetObject(ResourceStrings.StringTable.DecodeString(8102), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Function
        
        Friend Shared Function LoadLocalizedBitmap05() As Global.System.Drawing.Bitmap
            Dim obj As Object = Resources.GetObject(ResourceStrings.StringTable.DecodeString(8116), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Function
        
        Friend Shared Function LoadLocalizedBitmap06() As Global.System.Drawing.Bitmap
            Dim obj As Object = Resources.GetObject(ResourceStrings.StringTable.DecodeString(8128), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Function
        
        Friend Shared Function LoadLocalizedBitmap07() As Global.System.Drawing.Bitmap
            Dim obj As Object = Resources.GetObject(ResourceStrings.StringTable.DecodeString(8142), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Function
        
        Friend Shared Function LoadLocalizedBitmap08() As Global.System.Drawing.Bitmap
            Dim obj As Object = Resources.GetObject(ResourceStrings.StringTable.DecodeString(8160), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Function
        
        Friend Shared Function LoadLocalizedBitmap09() As Global.System.Drawing.Bitmap
            Dim obj As Object = Resources.GetObject(ResourceStrings.StringTable.DecodeString(8178), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Function
        
        Friend Shared Function LoadLocalizedBitmap10() As Global.System.Drawing.Bitmap
            Dim obj As Object = Resources.GetObject(ResourceStrings.StringTable.DecodeString(8186), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Function
        
        Friend Shared Function LoadLocalizedBitmap11() As Global.System.Drawing.Bitmap
            Dim obj As Object = Resources.GetObject(ResourceStrings.StringTable.DecodeString(8196), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Function
        
        Friend Shared Function LoadLocalizedBitmap12() As Global.System.Drawing.Bitmap
            Dim obj As Object = Resources.GetObject(ResourceStrings.StringTable.DecodeString(8204), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Function
    End Class
End Namespace
