' The icon sets that 010's WpsHelper asks for by name (the ribbon's image names). Both read this assembly's
' resources (OfficeMSO.Resources); a name the set does not hold gives Nothing.
Imports System.Drawing

Namespace OfficeMSO

    Public Class WpsMSO
        Public Function getImage(key As String) As Bitmap
            If String.IsNullOrEmpty(key) Then Return Nothing
            ' Names that are no valid identifier are kept with a leading "_" (e.g. _3DEffectsOnOffClassic).
            Dim obj As Object = My.Resources.ResourceManager.GetObject(key, My.Resources.Culture)
            If obj Is Nothing Then obj = My.Resources.ResourceManager.GetObject("_" & key, My.Resources.Culture)
            Return CType(obj, Bitmap)
        End Function
    End Class

    Public Class OfficeMSO2019
        Inherits WpsMSO
    End Class

End Namespace
