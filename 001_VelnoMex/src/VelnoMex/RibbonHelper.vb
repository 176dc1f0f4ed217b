Imports System.Text.RegularExpressions
Namespace VelnoMex
Public Class RibbonHelper
    ''' <summary>
    ''' Collapses each run of whitespace into one hyphen, so "Save  As\tNew" becomes "Save-As-New".
    ''' </summary>
    Public Shared Function TransferToVaildString(ByVal v As String) As String
        Dim re As Regex
        Dim ret As String = ""

        re = New Regex("[\s]+")
        ret = re.Replace(v, "-")
        re = Nothing

        Return ret
    End Function

End Class
End Namespace
