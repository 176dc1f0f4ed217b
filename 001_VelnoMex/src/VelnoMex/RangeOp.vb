' RangeOp wraps one Excel range and caches its values and formulas as 2D arrays through
' ExcelHelper, along with the row and column counts. Read must succeed before Write, which returns
' False while Formulas is Nothing or either count is 0.
Namespace VelnoMex

Public Class RangeOp
    Public data(,) As Object = Nothing
    Public Formulas(,) As Object = Nothing
    Public rows As Long = 0
    Public cols As Long = 0

    Private m_Tar As Microsoft.Office.Interop.Excel.Range = Nothing

    Public Sub New(ByVal tar As Microsoft.Office.Interop.Excel.Range)
        If tar IsNot Nothing Then
            m_Tar = tar
        End If
    End Sub

    Public Function Read() As Boolean
        If m_Tar Is Nothing Then
            Return False
        End If
        ExcelHelper.ReadRange(m_Tar, data)
        ExcelHelper.ReadRangeFormula(m_Tar, Formulas)

        rows = m_Tar.Rows.Count
        cols = m_Tar.Columns.Count

        Return True
    End Function

    Public Function Write(ByVal isFormula As Boolean) As Boolean
        If m_Tar Is Nothing Then
            Return False
        End If
        ' Formulas is checked even when writing plain values, so any Write needs a prior
        ' successful Read.
        If Formulas Is Nothing Then
            Return False
        End If

        If rows = 0 Or cols = 0 Then
            Return False
        End If

        If isFormula Then
            ExcelHelper.WriteRangeFormula(m_Tar, Formulas, rows, cols)
        Else
            ExcelHelper.WriteRange(m_Tar, data, rows, cols)
        End If
        Return True
    End Function

    Public Shared Function isFormula(ByVal formula As String) As Boolean
        If formula Is Nothing Then
            Return False
        End If

        ' Only the first character counts: "=A1+1" gives True, " =A1" with a leading space gives
        ' False, and an empty string gives False.
        If formula.Length > 0 AndAlso formula.Substring(0, 1) = "=" Then '确保第一个字符是等号
            Return True
        End If
        Return False
    End Function
End Class

End Namespace
