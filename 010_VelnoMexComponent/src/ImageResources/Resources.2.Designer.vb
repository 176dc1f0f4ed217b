Option Strict On
Option Explicit On
Imports VelnoMex.Component
Imports Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn

Namespace ImageResources
Partial Module Resources

    Friend ReadOnly Property Image2360() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(fFuPdULTPO(2360), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Image2378() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(fFuPdULTPO(2378), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Image2404() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(fFuPdULTPO(2404), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Image2450() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(fFuPdULTPO(2450), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Image2472() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(fFuPdULTPO(2472), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Image2492() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(fFuPdULTPO(2492), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Image2510() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(fFuPdULTPO(2510), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Image2532() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(fFuPdULTPO(2532), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Image2552() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(fFuPdULTPO(2552), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Image2576() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(fFuPdULTPO(2576), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Image2596() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(fFuPdULTPO(2596), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Image2620() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(fFuPdULTPO(2620), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Image2644() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(fFuPdULTPO(2644), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Image2662() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(fFuPdULTPO(2662), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Image2682() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(fFuPdULTPO(2682), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Image2758() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(fFuPdULTPO(2758), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Image2788() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(fFuPdULTPO(2788), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Image2806() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(fFuPdULTPO(2806), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Image2834() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(fFuPdULTPO(2834), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Image2852() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(fFuPdULTPO(2852), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Image2880() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(fFuPdULTPO(2880), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Image2900() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(fFuPdULTPO(2900), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Image2930() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(fFuPdULTPO(2930), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Image2940() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(fFuPdULTPO(2940), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Image2960() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(fFuPdULTPO(2960), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Image2978() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(fFuPdULTPO(2978), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Image2998() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(fFuPdULTPO(2998), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Image3018() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(fFuPdULTPO(3018), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Image3040() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(fFuPdULTPO(3040), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Image3064() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(fFuPdULTPO(3064), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Image3088() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(fFuPdULTPO(3088), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Image3114() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(fFuPdULTPO(3114), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Image3126() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(fFuPdULTPO(3126), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Image3162() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(fFuPdULTPO(3162), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Image3182() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(fFuPdULTPO(3182), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Image3204() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(fFuPdULTPO(3204), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Image3228() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(fFuPdULTPO(3228), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Image3250() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(fFuPdULTPO(3250), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Image3288() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(fFuPdULTPO(3288), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Image3306() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(fFuPdULTPO(3306), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Image3324() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(fFuPdULTPO(3324), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Image3342() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(fFuPdULTPO(3342), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Image3356() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(fFuPdULTPO(3356), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Image3388() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(fFuPdULTPO(3388), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Image3408() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(fFuPdULTPO(3408), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Image3420() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(fFuPdULTPO(3420), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Image3438() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(fFuPdULTPO(3438), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Image3454() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(fFuPdULTPO(3454), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Image3470() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(fFuPdULTPO(3470), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Image3496() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(fFuPdULTPO(3496), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Image3504() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(fFuPdULTPO(3504), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Image3522() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(fFuPdULTPO(3522), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Image3550() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(fFuPdULTPO(3550), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Image3588() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(fFuPdULTPO(3588), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

End Module
End Namespace
