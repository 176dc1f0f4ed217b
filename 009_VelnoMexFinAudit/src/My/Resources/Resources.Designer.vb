Option Strict On
Option Explicit On

Imports System

Namespace My.Resources

    ' A strongly-typed resource module, for looking up localized strings, etc.
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("VelnoMex.FinAudit.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property customUI() As String
            Get
                Return ResourceManager.GetString("customUI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property customUI_Wps() As Byte()
            Get
                Return CType(ResourceManager.GetObject("customUI_Wps", resourceCulture), Byte())
            End Get
        End Property

        Friend ReadOnly Property BorderTop() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("BorderTop", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property BorderTopAndBottom() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("BorderTopAndBottom", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property BorderTopAndDoubleBottom() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("BorderTopAndDoubleBottom", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bookmark_16px3() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("bookmark_16px3", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bran() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("bran", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property clipboard_paste_image_16px() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("clipboard_paste_image_16px", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property close2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("close2", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property image_add_16px() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("image_add_16px", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property kcolorchooser() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("kcolorchooser", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property reflash16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("reflash16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property setting_16px() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("setting_16px", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
