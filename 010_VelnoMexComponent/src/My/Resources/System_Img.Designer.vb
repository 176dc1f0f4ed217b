' Images the code asks for by these names; the .resx is generated at build (blank placeholders, see VelnoMexComponent.vbproj).
Namespace My.Resources

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module System_Img
        Private resourceMan As Global.System.Resources.ResourceManager
        Private resourceCulture As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then resourceMan = New Global.System.Resources.ResourceManager("VelnoMex.Component.System_Img", GetType(System_Img).Assembly)
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property _100() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_100", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property _125() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_125", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property _150() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_150", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property _175() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_175", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property _200() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_200", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
    End Module

End Namespace
