' Images the code asks for by these names; the .resx is generated at build (blank placeholders, see VelnoMexComponent.vbproj).
Namespace My.Resources

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Icons
        Private resourceMan As Global.System.Resources.ResourceManager
        Private resourceCulture As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then resourceMan = New Global.System.Resources.ResourceManager("VelnoMex.Component.Icons", GetType(Icons).Assembly)
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property icon_ws() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon_ws", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
    End Module

End Namespace
