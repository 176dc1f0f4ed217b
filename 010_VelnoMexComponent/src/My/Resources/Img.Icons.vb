' Icons of the Img set (blank placeholders, see VelnoMexComponent.vbproj).
Namespace My.Resources

    Partial Friend Module Img
        Friend ReadOnly Property remove20() As System.Drawing.Icon
            Get
                ' Fetched again on every read. A missing name gives Nothing, and an entry that is
                ' not an Icon makes the cast throw InvalidCastException.
                Return CType(ResourceManager.GetObject("remove20", resourceCulture), System.Drawing.Icon)
            End Get
        End Property
        Friend ReadOnly Property add_circle20() As System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("add_circle20", resourceCulture), System.Drawing.Icon)
            End Get
        End Property
    End Module

End Namespace
