' Images the code asks for by these names; the .resx is generated at build (blank placeholders, see VelnoMexComponent.vbproj).
Namespace My.Resources

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module VelnoMex_Mini
        Private resourceMan As Global.System.Resources.ResourceManager
        Private resourceCulture As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then resourceMan = New Global.System.Resources.ResourceManager("VelnoMex.Component.VelnoMex_Mini", GetType(VelnoMex_Mini).Assembly)
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property fullName() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("fullName", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property parent_node() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("parent_node", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property select2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("select2", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property reflesh1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("reflesh1", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property draft_delete() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("draft_delete", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property deleteAll() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("deleteAll", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property add1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("add1", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
    End Module

End Namespace
