Option Strict On
Option Explicit On


Namespace My.Resources
    Partial Module Resources

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property Image3622() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringProtection.StringTable.GetString(3622), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property Image3630() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringProtection.StringTable.GetString(3630), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property Image3648() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringProtection.StringTable.GetString(3648), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property Image3674() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringProtection.StringTable.GetString(3674), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property Image3702() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringProtection.StringTable.GetString(3702), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property Image3728() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringProtection.StringTable.GetString(3728), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property Image3746() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringProtection.StringTable.GetString(3746), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property Image3770() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringProtection.StringTable.GetString(3770), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property Image3788() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringProtection.StringTable.GetString(3788), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property Image3820() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringProtection.StringTable.GetString(3820), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property Image3848() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringProtection.StringTable.GetString(3848), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property Image3874() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringProtection.StringTable.GetString(3874), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property Image3906() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringProtection.StringTable.GetString(3906), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property Image3940() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringProtection.StringTable.GetString(3940), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property Image3954() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringProtection.StringTable.GetString(3954), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property Image3970() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringProtection.StringTable.GetString(3970), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property Image3996() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringProtection.StringTable.GetString(3996), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property Image4022() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringProtection.StringTable.GetString(4022), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property Image4038() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringProtection.StringTable.GetString(4038), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property Image4064() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringProtection.StringTable.GetString(4064), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property Image4088() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringProtection.StringTable.GetString(4088), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property Image4100() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringProtection.StringTable.GetString(4100), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property Image4114() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringProtection.StringTable.GetString(4114), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property Image4130() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringProtection.StringTable.GetString(4130), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property Image4144() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringProtection.StringTable.GetString(4144), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property Image4156() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringProtection.StringTable.GetString(4156), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property Image4176() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringProtection.StringTable.GetString(4176), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property Image4190() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringProtection.StringTable.GetString(4190), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property Image4222() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringProtection.StringTable.GetString(4222), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property Image4238() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringProtection.StringTable.GetString(4238), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property Image4260() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringProtection.StringTable.GetString(4260), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property Image4272() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringProtection.StringTable.GetString(4272), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property Image4288() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringProtection.StringTable.GetString(4288), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property Image4304() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringProtection.StringTable.GetString(4304), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property Image4340() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringProtection.StringTable.GetString(4340), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property Image4364() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringProtection.StringTable.GetString(4364), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property Image4396() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringProtection.StringTable.GetString(4396), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property Image4420() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringProtection.StringTable.GetString(4420), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property Image4444() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringProtection.StringTable.GetString(4444), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property Image4470() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringProtection.StringTable.GetString(4470), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property Image4488() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringProtection.StringTable.GetString(4488), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property Image4516() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringProtection.StringTable.GetString(4516), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property Image4546() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringProtection.StringTable.GetString(4546), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property Image4558() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringProtection.StringTable.GetString(4558), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property Image4570() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringProtection.StringTable.GetString(4570), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property Image4582() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringProtection.StringTable.GetString(4582), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property Image4594() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringProtection.StringTable.GetString(4594), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property Image4606() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringProtection.StringTable.GetString(4606), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property Image4618() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringProtection.StringTable.GetString(4618), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property Image4630() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringProtection.StringTable.GetString(4630), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property Image4642() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringProtection.StringTable.GetString(4642), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property Image4654() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringProtection.StringTable.GetString(4654), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property Image4668() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringProtection.StringTable.GetString(4668), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property Image4682() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringProtection.StringTable.GetString(4682), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
