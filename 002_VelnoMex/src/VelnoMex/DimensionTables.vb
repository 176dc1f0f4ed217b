' The value tables and the header walker that Dimension_Form's pivots build on (DataTableEx's
' first half is in AlgMatch/AlgMatcher.vb).
Namespace VelnoMex
    Partial Public Class DataTableEx
        Public Sub AddRow(values As List(Of Object))
            AddRow(values.ToArray())
        End Sub

        Public Sub RemoveRow(row As Integer)
            Data.RemoveAt(row)
        End Sub

        Protected Function RowLength(row As Integer) As Integer
            Return If(row < Data.Count, Data(row).Length, 0)
        End Function

        ''' <summary>The table as a DataTable as wide as its widest row; arr gets the same values (0-based).</summary>
        Public Function WriteToTable(ByRef arr(,) As Object) As DataTable
            Dim w = Math.Max(Cols, If(Rows = 0, 0, Data.Max(Function(r) r.Length)))
            ReDim arr(Rows - 1, w - 1)
            Dim dt As New DataTable
            For c = 1 To w : dt.Columns.Add("Column" & c, GetType(Object)) : Next
            For r = 0 To Rows - 1
                Dim vals(w - 1) As Object
                For c = 0 To Data(r).Length - 1 : vals(c) = Data(r)(c) : arr(r, c) = vals(c) : Next
                dt.Rows.Add(vals)
            Next
            Return dt
        End Function
    End Class

    ''' <summary>Rows of key values that grow to the right as values are put in.</summary>
    Public Class UnionAllDataTable
        Inherits DataTableEx
        Public Sub New()
            MyBase.New(0)
        End Sub

        Public Sub AddAset(values As List(Of Object))
            AddRow(values)
        End Sub

        Public Sub InputRU(row As Integer, value As Object)
            SetValue(row, RowLength(row), value)
        End Sub

        Public Function OutputTable(ByRef arr(,) As Object) As DataTable
            Return WriteToTable(arr)
        End Function
    End Class

    ''' <summary>Header columns that grow downward as values are appended.</summary>
    Public Class DyRowsDataTable
        Inherits DataTableEx
        Public Sub New(cols As Integer)
            MyBase.New(cols)
        End Sub

        Public Sub AppendValueToCol(col As Integer, value As Object)
            Dim r = Rows
            While r > 0 AndAlso GetValue(r - 1, col) Is Nothing : r -= 1 : End While
            SetValue(r, col, value)
        End Sub
    End Class

    ''' <summary>Steps through every combination of one value from each list, the last list fastest.</summary>
    Public Class DyIndex
        Private ReadOnly Lists As List(Of List(Of Object))
        Private ReadOnly Pos() As Integer
        Private Done As Boolean

        Public Sub New(lists As List(Of List(Of Object)))
            Me.Lists = lists
            ReDim Pos(lists.Count - 1)
        End Sub

        Public ReadOnly Property HasNextR As Boolean
            Get
                Return Not Done
            End Get
        End Property

        Public Function NextR() As List(Of Object)
            Dim r = Lists.Select(Function(l, i) l(Pos(i))).ToList()
            Dim k = Pos.Length - 1
            While k >= 0
                Pos(k) += 1
                If Pos(k) < Lists(k).Count Then Exit While
                Pos(k) = 0 : k -= 1
            End While
            Done = k < 0
            Return r
        End Function
    End Class
End Namespace
