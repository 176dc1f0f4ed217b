Imports VelnoMex.Component
Namespace ImageResources
Partial Module wN8B5F6OGam15JdZoU

    Friend ReadOnly Property Icon6270() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(6270), XQgQUNdgtc)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon6298() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(6298), XQgQUNdgtc)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon6328() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(6328), XQgQUNdgtc)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon6358() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(6358), XQgQUNdgtc)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon6388() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(6388), XQgQUNdgtc)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon6446() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(6446), XQgQUNdgtc)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon6464() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(6464), XQgQUNdgtc)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon6482() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(6482), XQgQUNdgtc)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon6506() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(6506), XQgQUNdgtc)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon6530() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(6530), XQgQUNdgtc)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon6552() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(6552), XQgQUNdgtc)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon6570() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(6570), XQgQUNdgtc)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon6598() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(6598), XQgQUNdgtc)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon6634() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(6634), XQgQUNdgtc)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon6654() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(6654), XQgQUNdgtc)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon6674() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(6674), XQgQUNdgtc)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon6698() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(6698), XQgQUNdgtc)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon6720() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(6720), XQgQUNdgtc)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon6740() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(6740), XQgQUNdgtc)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon6762() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(6762), XQgQUNdgtc)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon6786() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(6786), XQgQUNdgtc)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon6796() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(6796), XQgQUNdgtc)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon6814() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(6814), XQgQUNdgtc)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon6832() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(6832), XQgQUNdgtc)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon6850() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(6850), XQgQUNdgtc)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon6868() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(6868), XQgQUNdgtc)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon6886() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(6886), XQgQUNdgtc)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon6908() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(6908), XQgQUNdgtc)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon6926() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(6926), XQgQUNdgtc)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon6966() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(6966), XQgQUNdgtc)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon6994() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(6994), XQgQUNdgtc)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon7020() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(7020), XQgQUNdgtc)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon7068() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(7068), XQgQUNdgtc)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon7092() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(7092), XQgQUNdgtc)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon7112() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(7112), XQgQUNdgtc)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon7138() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(7138), XQgQUNdgtc)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon7164() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(7164), XQgQUNdgtc)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon7202() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(7202), XQgQUNdgtc)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon7230() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(7230), XQgQUNdgtc)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon7254() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(7254), XQgQUNdgtc)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon7266() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(7266), XQgQUNdgtc)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon7292() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(7292), XQgQUNdgtc)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon7314() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(7314), XQgQUNdgtc)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon7342() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(7342), XQgQUNdgtc)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon7370() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(7370), XQgQUNdgtc)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon7398() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(7398), XQgQUNdgtc)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon7426() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(7426), XQgQUNdgtc)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon7454() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(7454), XQgQUNdgtc)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon7482() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(7482), XQgQUNdgtc)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon7506() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(7506), XQgQUNdgtc)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon7524() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(7524), XQgQUNdgtc)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon7540() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(7540), XQgQUNdgtc)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon7556() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(7556), XQgQUNdgtc)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon7572() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(7572), XQgQUNdgtc)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
End Module
End Namespace
