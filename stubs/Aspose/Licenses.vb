Imports System.IO

' Stand-in for the licence classes of Aspose (Cells, Words, Pdf, Imaging). Like the real ones,
' SetLicense fails when the licence file is not there; no licence is made or checked otherwise.
Namespace Aspose
    Public MustInherit Class LicenseBase
        Public Sub SetLicense(licenseName As String)
            Dim p As String = licenseName
            If Not Path.IsPathRooted(p) AndAlso Not File.Exists(p) Then p = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, licenseName)
            If Not File.Exists(p) Then Throw New FileNotFoundException("Licence file not found.", licenseName)
        End Sub
    End Class
End Namespace

Namespace Aspose.Cells
    Public Class License
        Inherits Global.Aspose.LicenseBase
    End Class
End Namespace

Namespace Aspose.Words
    Public Class License
        Inherits Global.Aspose.LicenseBase
    End Class
End Namespace

Namespace Aspose.Pdf
    Public Class License
        Inherits Global.Aspose.LicenseBase
    End Class
End Namespace

Namespace Aspose.Imaging
    Public Class License
        Inherits Global.Aspose.LicenseBase
    End Class
End Namespace
