Namespace AppResourceStrings
    Partial Friend Class AppResources

        ''' <summary>
        ''' Never assigned in the code shown, so it stays Nothing; every GetString call below then
        ''' uses the current UI culture to pick the resource set.
        ''' </summary>
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo
        ''' <summary>
        ''' Holds the manager built on the first read of ResourceManager, and every text property
        ''' below reuses it. It is Nothing until that first read.
        ''' </summary>
        Private Shared resourceMan As Global.System.Resources.ResourceManager

        ' The class's resource table; the entries are not in the repository, so a lookup finds none.
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                ' The manager is created only on first use. Passing GetType(AppResources) makes it
                ' look up resources by this type's full name in the type's own assembly.
                If resourceMan Is Nothing Then resourceMan = New Global.System.Resources.ResourceManager(GetType(AppResources))
                Return resourceMan
            End Get
        End Property

        ''' <summary>
        ''' Each ResourceTextNN property returns the entry whose key is the same as its own name.
        ''' Renaming the property does not change the key string passed to GetString, so the two
        ''' must be kept in step by hand.
        ''' </summary>
        Friend Shared ReadOnly Property ResourceText01() As String
            Get
                ' GetString returns Nothing when no entry has this key, so callers receive Nothing
                ' rather than an exception for a missing text.
                Return ResourceManager.GetString("ResourceText01", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ResourceText02() As String
            Get
                Return ResourceManager.GetString("ResourceText02", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ResourceText03() As String
            Get
                Return ResourceManager.GetString("ResourceText03", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ResourceText04() As String
            Get
                Return ResourceManager.GetString("ResourceText04", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ResourceText05() As String
            Get
                Return ResourceManager.GetString("ResourceText05", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ResourceText06() As String
            Get
                ' Same lookup pattern as ResourceText01, keyed by "ResourceText06"; only the key
                ' string differs between these properties.
                Return ResourceManager.GetString("ResourceText06", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ResourceText07() As String
            Get
                Return ResourceManager.GetString("ResourceText07", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ResourceText08() As String
            Get
                Return ResourceManager.GetString("ResourceText08", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ResourceText09() As String
            Get
                Return ResourceManager.GetString("ResourceText09", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ResourceText10() As String
            Get
                ' Keys are matched exactly, so "ResourceText10" and "ResourceText1" would be
                ' different entries; the zero-padded names here keep one key per property.
                Return ResourceManager.GetString("ResourceText10", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ResourceText11() As String
            Get
                Return ResourceManager.GetString("ResourceText11", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ResourceText12() As String
            Get
                Return ResourceManager.GetString("ResourceText12", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ResourceText13() As String
            Get
                Return ResourceManager.GetString("ResourceText13", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ResourceText14() As String
            Get
                Return ResourceManager.GetString("ResourceText14", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ResourceText15() As String
            Get
                ' Reads the entry keyed "ResourceText15" through the shared cached manager, so no
                ' new manager is created per call.
                Return ResourceManager.GetString("ResourceText15", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ResourceText16() As String
            Get
                Return ResourceManager.GetString("ResourceText16", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ResourceText17() As String
            Get
                Return ResourceManager.GetString("ResourceText17", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ResourceText18() As String
            Get
                Return ResourceManager.GetString("ResourceText18", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ResourceText19() As String
            Get
                Return ResourceManager.GetString("ResourceText19", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ResourceText20() As String
            Get
                ' Last of the numbered properties; the twenty keys run from "ResourceText01" to
                ' "ResourceText20" without gaps.
                Return ResourceManager.GetString("ResourceText20", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The property name and key are non-ASCII, and VB allows Unicode identifiers. The resource
        ''' entry must use exactly the same characters for the lookup to succeed.
        ''' </summary>
        Friend Shared ReadOnly Property 高级查找() As String
            Get
                ' Uses the same culture rule as the other properties, so the current UI culture
                ' decides which localized value comes back.
                Return ResourceManager.GetString("高级查找", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
