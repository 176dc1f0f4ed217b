' Images the code asks for by these names; the .resx is generated at build (blank placeholders, see VelnoMexComponent.vbproj).
Namespace My.Resources

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Partial Friend Module Img
        Private resourceMan As Global.System.Resources.ResourceManager
        Private resourceCulture As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then resourceMan = New Global.System.Resources.ResourceManager("VelnoMex.Component.Img", GetType(Img).Assembly)
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property system_software_installer_3_64px() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("system_software_installer_3_64px", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property arrow_down_download_16px() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("arrow_down_download_16px", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property properties_software_64px_14() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("properties_software_64px_14", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
    End Module

End Namespace
