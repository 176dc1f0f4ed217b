Option Compare Text
' The lookup engine of the matching forms (MatchOneCol, MatchColsAdv): the target rows are matched
' against the source rows on the condition columns; each target row gets the source rows' values.
Imports Microsoft.Office.Interop.Excel

Namespace VelnoMex.AlgMatch

    Public Enum MatchCompreMode
        Complete    ' equal text
        Mohu        ' fuzzy: similar within the matcher's rate
        Shorter     ' the shorter text lies in the longer
        Contain     ' the source text contains the target text
    End Enum

    Public Class AlgMatcher
        ''' <summary>1-based columns of the target range that hold the conditions.</summary>
        Public Property WriteCond As New List(Of Integer)
        ''' <summary>Sheet column letters the results are written to, one per source result column.</summary>
        Public Property WriteRlt As New List(Of String)
        Public Property WriteColName As New List(Of String)
        ''' <summary>1-based columns of the source range that hold the conditions.</summary>
        Public Property SrcCond As New List(Of Integer)
        ''' <summary>1-based columns of the source range whose values are returned.</summary>
        Public Property SrcWrite As New List(Of Integer)
        Public ReadOnly Property TarWrt As Range
        Private ReadOnly Sources As New List(Of Range)
        Private ReadOnly Rate As Double

        Public Sub New(tar As Range, src As Range, rate As Double, Optional sheets As List(Of Worksheet) = Nothing)
            TarWrt = tar
            Me.Rate = rate
            Sources.Add(src)
            ' Multi-sheet matching reads the same source address on every chosen sheet.
            If sheets IsNot Nothing Then
                For Each sh In sheets
                    If sh.Name <> src.Worksheet.Name OrElse sh.Parent.Name <> src.Worksheet.Parent.Name Then Sources.Add(sh.Range(src.Address))
                Next
            End If
        End Sub

        ''' <summary>First match per target row: one list per result column, one value per target row.</summary>
        Public Function DoMatchSingle(mode As MatchCompreMode) As List(Of List(Of Object))
            Dim res As New List(Of List(Of Object))
            For Each t In DoMatchMul(mode)
                For i = 0 To SrcWrite.Count - 1
                    If res.Count <= i Then res.Add(New List(Of Object))
                    res(i).Add(If(t.Rows > 0, t.GetValue(0, i), Nothing))
                Next
            Next
            Return res
        End Function

        ''' <summary>All matches per target row: one table per target row, one column per result column.</summary>
        Public Function DoMatchMul(mode As MatchCompreMode) As List(Of DataTableEx)
            Dim srcRows As New List(Of Object())
            For Each s In Sources
                Dim v = ReadValues(s)
                For r = 1 To v.GetLength(0)
                    Dim row(v.GetLength(1)) As Object
                    For c = 1 To v.GetLength(1) : row(c) = v(r, c) : Next
                    srcRows.Add(row)
                Next
            Next
            Dim tar = ReadValues(TarWrt)
            Dim res As New List(Of DataTableEx)
            For r = 1 To tar.GetLength(0)
                Dim dt As New DataTableEx(SrcWrite.Count)
                Dim keys = WriteCond.Select(Function(c) CStr(If(tar(r, c), ""))).ToList()
                If keys.Any(Function(k) k <> "") Then
                    For Each row In srcRows
                        Dim ok = True
                        For k = 0 To keys.Count - 1
                            If Not IsMatch(keys(k), CStr(If(row(SrcCond(k)), "")), mode, Rate) Then ok = False : Exit For
                        Next
                        If ok Then dt.AddRow(SrcWrite.Select(Function(c) row(c)).ToArray())
                    Next
                End If
                res.Add(dt)
            Next
            Return res
        End Function

        Friend Shared Function IsMatch(tar As String, src As String, mode As MatchCompreMode, rate As Double) As Boolean
            Select Case mode
                Case MatchCompreMode.Contain : Return tar <> "" AndAlso src.IndexOf(tar, StringComparison.OrdinalIgnoreCase) >= 0
                Case MatchCompreMode.Shorter
                    Return tar <> "" AndAlso src <> "" AndAlso (src.IndexOf(tar, StringComparison.OrdinalIgnoreCase) >= 0 OrElse tar.IndexOf(src, StringComparison.OrdinalIgnoreCase) >= 0)
                Case MatchCompreMode.Mohu
                    Dim n = Math.Max(tar.Length, src.Length)
                    Return n > 0 AndAlso Distance(tar.ToLower(), src.ToLower()) <= n * rate
                Case Else : Return tar = src
            End Select
        End Function

        Private Shared Function Distance(a As String, b As String) As Integer
            Dim d(a.Length, b.Length) As Integer
            For i = 0 To a.Length : d(i, 0) = i : Next
            For j = 0 To b.Length : d(0, j) = j : Next
            For i = 1 To a.Length
                For j = 1 To b.Length
                    d(i, j) = Math.Min(Math.Min(d(i - 1, j) + 1, d(i, j - 1) + 1), d(i - 1, j - 1) + If(a(i - 1) = b(j - 1), 0, 1))
                Next
            Next
            Return d(a.Length, b.Length)
        End Function

        Friend Shared Function ReadValues(rng As Range) As Object(,)
            Dim v = rng.Value
            If TypeOf v Is Object(,) Then Return CType(v, Object(,))
            Dim one(,) As Object = CType(Array.CreateInstance(GetType(Object), {1, 1}, {1, 1}), Object(,))
            one(1, 1) = v
            Return one
        End Function
    End Class
End Namespace

Namespace VelnoMex
    ''' <summary>A small table of values (rows x columns, 0-based); made with its number of columns.</summary>
    Public Class DataTableEx
        Private ReadOnly Data As New List(Of Object())
        Public ReadOnly Property Cols As Integer

        Public Sub New(cols As Integer, Optional rows As Integer = 0)
            Me.Cols = cols
            For i = 1 To rows : Data.Add(New Object(cols - 1) {}) : Next
        End Sub

        Public ReadOnly Property Rows As Integer
            Get
                Return Data.Count
            End Get
        End Property

        Public Sub AddRow(values As Object())
            Data.Add(values)
        End Sub

        Public Function GetValue(row As Integer, col As Integer) As Object
            Return If(row < Data.Count AndAlso col < Data(row).Length, Data(row)(col), Nothing)
        End Function

        ''' <summary>The non-empty values of column i (0-based).</summary>
        Public Function GetOneColValueList(i As Integer) As List(Of Object)
            Return Data.Select(Function(r) r(i)).Where(Function(v) v IsNot Nothing AndAlso CStr(v) <> "").ToList()
        End Function

        ''' <summary>Writes the table from the cell downward, one table row per sheet row: rows are inserted
        ''' below the cell for the second and later rows.</summary>
        Public Sub WriteToRange_ResizeToOneRow(cell As Microsoft.Office.Interop.Excel.Range, numberFormat As String)
            If Rows > 1 Then cell.Offset(1, 0).Resize(Rows - 1, 1).EntireRow.Insert()
            Dim rng = cell.Resize(Rows, Cols)
            Dim v(Rows - 1, Cols - 1) As Object
            For r = 0 To Rows - 1
                For c = 0 To Cols - 1 : v(r, c) = Data(r)(c) : Next
            Next
            rng.NumberFormat = numberFormat
            rng.Value = v
        End Sub
    End Class
End Namespace
