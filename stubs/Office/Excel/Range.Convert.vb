' Stand-in for Excel's default member of Range (its Value): late-bound code compares a Range as its value's text.
Namespace Microsoft.Office.Interop.Excel.Impl
    Partial Public Class Range
        Public Shared Narrowing Operator CType(r As Range) As String
            Return CStr(r.Value)
        End Operator
    End Class
End Namespace
