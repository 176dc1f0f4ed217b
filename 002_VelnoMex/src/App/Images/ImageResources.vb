Namespace App.Images
Partial Friend Module ImageResources

    ''' <summary>
    ''' Each property passes a number to ResourceStrings.StringTable.DecodeString to get a key. It
    ''' then looks that key up in the embedded resources and casts the result to Bitmap. Only the
    ''' number decides which image comes back, so renaming or reordering properties changes no
    ''' image. Pointing a property at a different image means changing its number.
    ''' </summary>
    Friend ReadOnly Property GetBitmap01() As System.Drawing.Bitmap
        Get
            ' GetObject searches the culture fallback chain: the requested culture, then its
            ' parent cultures, then the neutral resources. It returns the first match it finds. If
            ' no culture in the chain holds the key, it returns Nothing instead of throwing. If no
            ' resource set can be found at all, it throws MissingManifestResourceException. If the
            ' key is Nothing, it throws ArgumentNullException.
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(2574), _resourceCulture)
            ' CType on Nothing gives Nothing, so a key that is not found reaches the caller as a
            ' Nothing bitmap, and callers must allow for that. If the value stored under the key
            ' is not a Bitmap, this cast throws InvalidCastException.
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    ''' <summary>
    ''' This and every later property repeat the steps of GetBitmap01 with their own number. The
    ''' same rules for Nothing, a missing resource set and a wrong type apply to each.
    ''' </summary>
    Friend ReadOnly Property GetBitmap02() As System.Drawing.Bitmap
        Get
            ' Only the argument 2596 separates this getter from GetBitmap01, which passes 2574.
            ' Swapping the two numbers would swap the images the two properties return.
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(2596), _resourceCulture)
            ' No field holds the result, so each read of GetBitmap02 runs DecodeString and
            ' GetObject again and returns whatever the lookup gives at that moment.
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    ''' <summary>
    ''' GetBitmap03 passes 2608. Across the module the numbers rise with property order, from 2574
    ''' in GetBitmap01 to 3696 in GetBitmap53, and no two properties pass the same number.
    ''' </summary>
    Friend ReadOnly Property GetBitmap03() As System.Drawing.Bitmap
        Get
            ' When _resourceCulture is Nothing, GetObject uses the calling thread's
            ' CurrentUICulture. The same property can then return images from different cultures
            ' on threads whose UI cultures differ.
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(2608), _resourceCulture)
            ' No getter here has a Try block, so an exception from DecodeString, GetObject or the
            ' cast reaches the caller unchanged.
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    ''' <summary>
    ''' GetBitmap04 passes 2644. The steps between neighbours are uneven, 12 from GetBitmap02 to
    ''' GetBitmap03 and then 36 to here, so no property's number can be worked out from its
    ''' neighbour's by a fixed step.
    ''' </summary>
    Friend ReadOnly Property GetBitmap04() As System.Drawing.Bitmap
        Get
            ' DecodeString runs before GetObject because its result is an argument to it. If
            ' DecodeString throws, no resource lookup happens.
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(2644), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property GetBitmap05() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(2664), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    ''' <summary>
    ''' Module members are implicitly Shared, so this property and every other one here are read
    ''' without an instance. Friend limits callers to the same assembly.
    ''' </summary>
    Friend ReadOnly Property GetBitmap06() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(2692), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    ''' <summary>
    ''' The empty parentheses in each declaration change nothing for callers, who may read
    ''' GetBitmap07 with or without ().
    ''' </summary>
    Friend ReadOnly Property GetBitmap07() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(2720), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property GetBitmap08() As System.Drawing.Bitmap
        Get
            ' GetBitmap08 passes 2732, 12 above GetBitmap07's 2720. Moving this property above
            ' GetBitmap07 in the file would leave both images as they are, because the key comes
            ' from the number and not from position.
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(2732), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    ''' <summary>
    ''' Each property is ReadOnly, so no code can assign a bitmap through it. A different image
    ''' needs either a different number here or a different resource stored under the same key.
    ''' </summary>
    Friend ReadOnly Property GetBitmap09() As System.Drawing.Bitmap
        Get
            ' obj is typed Object because GetObject returns Object. The CType on the next line is
            ' the only conversion made.
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(2756), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property GetBitmap10() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(2778), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property GetBitmap11() As System.Drawing.Bitmap
        Get
            ' GetBitmap11 passes 2824, 46 above GetBitmap10's 2778. This is the largest step
            ' between neighbouring properties in the module.
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(2824), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property GetBitmap12() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(2842), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property GetBitmap13() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(2860), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property GetBitmap14() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(2892), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property GetBitmap15() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(2914), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property GetBitmap16() As System.Drawing.Bitmap
        Get
            ' Every getter passes the same _resourceCulture, so the culture used is set in one
            ' place for all 54 properties. A caller cannot request a particular culture through
            ' these properties.
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(2926), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property GetBitmap17() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(2942), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property GetBitmap18() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(2960), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property GetBitmap19() As System.Drawing.Bitmap
        Get
            ' GetBitmap19 passes 2968, only 8 above GetBitmap18's 2960. The same smallest step
            ' appears between GetBitmap22's 3048 and GetBitmap23's 3056.
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(2968), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property GetBitmap20() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(2986), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property GetBitmap21() As System.Drawing.Bitmap
        Get
            ' GetBitmap21 passes 3014. Giving it GetBitmap20's 2986 instead would make both
            ' properties return the same image, since the key depends only on the number.
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(3014), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property GetBitmap22() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(3048), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property GetBitmap23() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(3056), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property GetBitmap24() As System.Drawing.Bitmap
        Get
            ' GetBitmap24, GetBitmap25 and GetBitmap27 each sit 32 above the property before them:
            ' 3056 to 3088, 3088 to 3120 and 3138 to 3170.
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(3088), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property GetBitmap25() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(3120), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property GetBitmap26() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(3138), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property GetBitmap27() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(3170), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property GetBitmap28() As System.Drawing.Bitmap
        Get
            ' GetBitmap28 passes 3200, 30 above GetBitmap27's 3170 and 32 below GetBitmap29's
            ' 3232, which keeps the rising order intact.
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(3200), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property GetBitmap29() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(3232), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property GetBitmap30() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(3254), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property GetBitmap31() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(3288), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property GetBitmap32() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(3304), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property GetBitmap33() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(3318), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property GetBitmap34() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(3334), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property GetBitmap35() As System.Drawing.Bitmap
        Get
            ' GetBitmap35 passes 3356. Adding a property between two existing ones needs no change
            ' to its neighbours, because no getter refers to another.
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(3356), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property GetBitmap36() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(3382), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property GetBitmap37() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(3408), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property GetBitmap38() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(3424), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    ''' <summary>
    ''' This uses the same lookup as the numbered properties, and only its name differs. Its place
    ''' among them does not affect the key, which depends only on the number passed to DecodeString.
    ''' </summary>
    Friend ReadOnly Property FormImage() As System.Drawing.Bitmap
        Get
            ' 3440 lies between GetBitmap38's 3424 and GetBitmap39's 3450. The rising sequence
            ' therefore holds across the one property whose name carries no number.
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(3440), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property GetBitmap39() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(3450), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property GetBitmap40() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(3464), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property GetBitmap41() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(3478), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property GetBitmap42() As System.Drawing.Bitmap
        Get
            ' GetBitmap42 passes 3502, 24 above GetBitmap41's 3478 and 18 below GetBitmap43's
            ' 3520.
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(3502), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property GetBitmap43() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(3520), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property GetBitmap44() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(3538), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property GetBitmap45() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(3550), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property GetBitmap46() As System.Drawing.Bitmap
        Get
            ' The getter does not resize or convert the image beyond the cast, so the bitmap has
            ' whatever dimensions the resource entry holds.
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(3566), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property GetBitmap47() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(3578), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property GetBitmap48() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(3592), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property GetBitmap49() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(3620), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property GetBitmap50() As System.Drawing.Bitmap
        Get
            ' GetBitmap50 passes 3648. Like GetBitmap49's 3620, it sits 28 above the property
            ' before it.
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(3648), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property GetBitmap51() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(3664), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property GetBitmap52() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(3680), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property GetBitmap53() As System.Drawing.Bitmap
        Get
            ' GetBitmap53 passes 3696, the largest number in the module. The module holds 54
            ' properties, GetBitmap01 through GetBitmap53 plus FormImage, and each has its own
            ' number.
            Dim obj As Object = ResourceManagerInstance.GetObject(ResourceStrings.StringTable.DecodeString(3696), _resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

End Module
End Namespace
