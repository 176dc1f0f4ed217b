' The resource managers these two resource modules read through (their .resx is generated at build, blank placeholders).
Namespace ImageResources

    Partial Friend Module Resources
        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                ' Created on first read and reused after that. It reads resources embedded under
                ' this base name in the module's own assembly.
                If resourceMan Is Nothing Then resourceMan = New Global.System.Resources.ResourceManager("BDxx7Gc7joKnAoeWm9.Resources", GetType(Resources).Assembly)
                Return resourceMan
            End Get
        End Property
    End Module

    Partial Friend Module wN8B5F6OGam15JdZoU
        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                ' Uses the same lazy pattern with its own base name and cached field, so the two
                ' modules never share a manager.
                If resourceMan Is Nothing Then resourceMan = New Global.System.Resources.ResourceManager("BDxx7Gc7joKnAoeWm9.wN8B5F6OGam15JdZoU", GetType(wN8B5F6OGam15JdZoU).Assembly)
                Return resourceMan
            End Get
        End Property
    End Module

End Namespace
