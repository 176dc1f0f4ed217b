' Images the code asks for by these names; the .resx is generated at build (blank placeholders, see VelnoMexComponent.vbproj).
Namespace My.Resources

    Partial Friend Module Resources
        ''' <summary>
        ''' Each property calls GetObject on every read with its literal name and the module's
        ''' resourceCulture. When that culture is Nothing, ResourceManager uses the current UI
        ''' culture.
        ''' </summary>
        Friend ReadOnly Property All_16() As System.Drawing.Bitmap
            Get
                ' A missing name gives Nothing. An entry that is not a Bitmap makes CType throw
                ' InvalidCastException, so the stored type must match the cast.
                Return CType(ResourceManager.GetObject("All_16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        ''' <summary>
        ''' The literal, not the property name, is the resource key, so renaming a property alone
        ''' leaves the lookup unchanged.
        ''' </summary>
        Friend ReadOnly Property Application_Edit() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Application_Edit", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Find_and_Replace_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Find_and_Replace_16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        ''' <summary>
        ''' ResourceManager compares names case-sensitively by default, so "Midsearch_16" would not
        ''' find an entry stored with different casing.
        ''' </summary>
        Friend ReadOnly Property Midsearch_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Midsearch_16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        ''' <summary>
        ''' The key is matched exactly as spelled here, "MulitSelect".
        ''' </summary>
        Friend ReadOnly Property MulitSelect() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("MulitSelect", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property OpenFile_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("OpenFile_16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Reload_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Reload_16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        ''' <summary>
        ''' "Start_16pxt" is matched as written, including its suffix.
        ''' </summary>
        Friend ReadOnly Property Start_16pxt() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Start_16pxt", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        ''' <summary>
        ''' The one-letter name is both the property and the key, so this reads the resource named
        ''' "U".
        ''' </summary>
        Friend ReadOnly Property U() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("U", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        ''' <summary>
        ''' "Warn", "warning" and "warningtri" are three separate keys, each read on its own.
        ''' </summary>
        Friend ReadOnly Property Warn() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Warn", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        ''' <summary>
        ''' A VB identifier cannot start with a digit, hence the underscore in the property name.
        ''' The key keeps that underscore too, so the stored resource must be named "_14".
        ''' </summary>
        Friend ReadOnly Property _14() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_14", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property _15() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_15", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        ''' <summary>
        ''' The key is "_error" with its underscore. "erro", "error16" and "error_32" below are
        ''' separate entries.
        ''' </summary>
        Friend ReadOnly Property _error() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_error", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        ''' <summary>
        ''' The four bullet_ball_glass properties differ only in the colour suffix of their keys.
        ''' </summary>
        Friend ReadOnly Property bullet_ball_glass_blue() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("bullet_ball_glass_blue", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property bullet_ball_glass_green() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("bullet_ball_glass_green", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property bullet_ball_glass_red() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("bullet_ball_glass_red", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property bullet_ball_glass_yellow() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("bullet_ball_glass_yellow", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property composite() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("composite", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        ''' <summary>
        ''' "down" and "download" are distinct keys, and a lookup never falls back from one to the
        ''' other.
        ''' </summary>
        Friend ReadOnly Property down() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("down", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property download() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("download", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property erro() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("erro", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property error16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("error16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property error_32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("error_32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property excel16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("excel16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property icon5() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon5", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property info() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("info", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property nFilter() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("nFilter", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property nSticky() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("nSticky", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        ''' <summary>
        ''' "noramlSquare" is matched exactly as spelled.
        ''' </summary>
        Friend ReadOnly Property noramlSquare() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("noramlSquare", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property note_file() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("note_file", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        ''' <summary>
        ''' "ok16" and "ok_32" follow different suffix patterns, as do "error16" and "error_32", so
        ''' each key must be copied as written.
        ''' </summary>
        Friend ReadOnly Property ok16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ok16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property ok_32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ok_32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        ''' <summary>
        ''' The whole "properties_software_64px_14" string is the key; no part of it is parsed for
        ''' size or index.
        ''' </summary>
        Friend ReadOnly Property properties_software_64px_14() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("properties_software_64px_14", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property range() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("range", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property refresh3_16px() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("refresh3_16px", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property select_16px() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("select_16px", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property table_select_cell() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("table_select_cell", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property toGlobal_16px() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("toGlobal_16px", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property warning() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("warning", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property warningtri() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("warningtri", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        ''' <summary>
        ''' Chinese names work as keys the same way, and the literal must equal the stored name.
        ''' </summary>
        Friend ReadOnly Property 不再需要() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("不再需要", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        ''' <summary>
        ''' 图标_勾选 and 图标_不勾选 differ by one character and read separate images.
        ''' </summary>
        Friend ReadOnly Property 图标_勾选() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("图标_勾选", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property 图标_不勾选() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("图标_不勾选", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property 查询() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("查询", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property 应用() As System.Drawing.Bitmap
            Get
                ' Nothing is cached in this module, so every read, including this last one,
                ' repeats the lookup through ResourceManager.
                Return CType(ResourceManager.GetObject("应用", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
    End Module

End Namespace
