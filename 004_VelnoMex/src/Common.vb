Imports Microsoft.Office.Interop

Namespace VelnoMex
''' <summary>
''' Argument helpers of the worksheet functions: a function's argument is either a cell reference
''' (Range) or a typed value.
''' </summary>
Friend Module Common
    ''' <summary>
    ''' True when the argument is a cell reference.
    ''' </summary>
    Public Function isRangeRef(ByVal v As Object) As Boolean
        Return TypeOf v Is Excel.Range
    End Function

    ''' <summary>
    ''' The text of a value, or of a reference's first cell: its value when isValue, else its
    ''' displayed text. Nothing gives "".
    ''' </summary>
    Public Function RngorStr(ByVal v As Object, ByVal isValue As Boolean) As String
        If isRangeRef(v) Then
            Dim c As Excel.Range = CType(v, Excel.Range).Cells(1, 1)
            Return If(isValue, CStr(If(c.Value, "")), CStr(c.Text))
        End If
        If v Is Nothing OrElse TypeOf v Is System.Reflection.Missing Then Return ""
        Return CStr(v)
    End Function
End Module
End Namespace
