' Stand-in for NewMem.VipOfflineHelper, the outside licence's offline cache. This stand-in keeps no
' expiry date on this machine (VipRegHelper always refuses), so there is nothing to clear.
Namespace NewMem
    Public NotInheritable Class VipOfflineHelper
        Private Sub New()
        End Sub

        Public Shared Sub ClearLocalExpireDate()
        End Sub
    End Class
End Namespace
