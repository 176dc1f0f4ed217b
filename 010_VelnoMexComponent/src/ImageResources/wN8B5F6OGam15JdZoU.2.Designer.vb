Imports VelnoMex.Component
Namespace ImageResources
Partial Module wN8B5F6OGam15JdZoU

    Friend ReadOnly Property Icon6270() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(6270), resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon6298() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(6298), resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon6328() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(6328), resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon6358() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(6358), resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon6388() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(6388), resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon6446() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(6446), resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon6464() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(6464), resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon6482() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(6482), resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon6506() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(6506), resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon6530() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(6530), resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon6552() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(6552), resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon6570() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(6570), resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon6598() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(6598), resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon6634() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(6634), resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon6654() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(6654), resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon6674() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(6674), resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon6698() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(6698), resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon6720() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(6720), resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon6740() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(6740), resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon6762() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(6762), resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon6786() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(6786), resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon6796() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(6796), resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon6814() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(6814), resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon6832() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(6832), resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon6850() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(6850), resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon6868() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(6868), resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon6886() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(6886), resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon6908() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(6908), resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon6926() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(6926), resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon6966() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(6966), resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon6994() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(6994), resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon7020() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(7020), resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon7068() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(7068), resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon7092() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(7092), resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon7112() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(7112), resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon7138() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(7138), resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon7164() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(7164), resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon7202() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(7202), resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon7230() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(7230), resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon7254() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(7254), resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon7266() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(7266), resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon7292() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(7292), resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon7314() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(7314), resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon7342() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(7342), resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon7370() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(7370), resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon7398() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(7398), resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon7426() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(7426), resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon7454() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(7454), resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon7482() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(7482), resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon7506() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(7506), resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon7524() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(7524), resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon7540() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(7540), resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon7556() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(7556), resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon7572() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(7572), resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
End Module
End Namespace
