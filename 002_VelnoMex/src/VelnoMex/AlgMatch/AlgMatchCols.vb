Option Compare Text
' The column matcher of MatchColsAdv's multi-sheet and batch tabs. Each pair is {source columns, target
' columns} as sheet letters ("A,B"): the search pairs are the keys, the replace pairs carry the values of
' the matched source rows into the target columns. The pair lists are read when a source range is searched.
Imports Microsoft.Office.Interop.Excel

Namespace VelnoMex.AlgMatch

    Public Class AlgMatchCols
        Private ReadOnly Tar As Range
        Private ReadOnly Search, Repl As List(Of String())
        Private ReadOnly TarFormula(,) As Object
        ''' <summary>1-based like the target range; a result cell holds a List(Of Object()) of {value, source cell}.</summary>
        Private ReadOnly Rlt(,) As Object

        Public Sub New(tar As Range, search As List(Of String()), repl As List(Of String()))
            Me.Tar = tar : Me.Search = search : Me.Repl = repl
            ' The target's formulas (constants as text) are written back around the result cells.
            TarFormula = AlgMatcher.ReadValues(tar)
            Dim f = tar.Formula
            If TypeOf f Is Object(,) Then TarFormula = CType(f, Object(,)) Else TarFormula(1, 1) = f
            ReDim Rlt(TarFormula.GetLength(0), TarFormula.GetLength(1))
        End Sub

        Private Function Cols(rng As Range, letters As String) As List(Of Integer)
            Return letters.Split(","c).Where(Function(l) l.Trim() <> "").Select(Function(l) rng.Worksheet.Range(l.Trim() & "1").Column - rng.Column + 1).ToList()
        End Function

        Private Shared Function Key(v(,) As Object, r As Integer, cols As List(Of Integer)) As String
            Return String.Join(vbTab, cols.Select(Function(c) If(c >= 1 AndAlso c <= v.GetLength(1), CStr(If(v(r, c), "")), "")))
        End Function

        Public Sub FindInReadRng(src As Range, mode As MatchCompreMode)
            If src Is Nothing OrElse Search.Count = 0 Then Exit Sub
            Dim sv = AlgMatcher.ReadValues(src), tv = AlgMatcher.ReadValues(Tar)
            For r = 1 To tv.GetLength(0)
                Dim keys = Search.Select(Function(p) Key(tv, r, Cols(Tar, p(1)))).ToList()
                If keys.All(Function(k) k.Replace(vbTab, "") = "") Then Continue For
                For s = 1 To sv.GetLength(0)
                    Dim ok = True
                    For k = 0 To Search.Count - 1
                        If Not AlgMatcher.IsMatch(keys(k), Key(sv, s, Cols(src, Search(k)(0))), mode, 0.2) Then ok = False : Exit For
                    Next
                    If Not ok Then Continue For
                    For Each p In Repl
                        Dim sc = Cols(src, p(0)), tc = Cols(Tar, p(1))
                        For i = 0 To Math.Min(sc.Count, tc.Count) - 1
                            If tc(i) < 1 OrElse tc(i) > Rlt.GetUpperBound(1) Then Continue For
                            If Rlt(r, tc(i)) Is Nothing Then Rlt(r, tc(i)) = New List(Of Object())
                            Dim v = If(sc(i) >= 1 AndAlso sc(i) <= sv.GetLength(1), sv(s, sc(i)), Nothing)
                            CType(Rlt(r, tc(i)), List(Of Object())).Add({v, src.Cells(s, sc(i))})
                        Next
                    Next
                Next
            Next
        End Sub

        Public Function GetRltObj() As Object(,)
            Return Rlt
        End Function

        ''' <summary>The number of target columns the replace pairs write.</summary>
        Public Function GetWriteColCount() As Integer
            Return Repl.SelectMany(Function(p) Cols(Tar, p(1))).Distinct().Count()
        End Function

        ''' <summary>The target range's content (0-based) with each result cell set: its first match, all matches
        ''' joined (multi) or a link to the first match's source cell; unmatched result cells become empty.</summary>
        Public Function GetRltData(link As Boolean, mul As Boolean) As Object(,)
            Dim rows = TarFormula.GetLength(0), cl = TarFormula.GetLength(1)
            Dim resCols = Repl.SelectMany(Function(p) Cols(Tar, p(1))).ToList()
            Dim d(rows - 1, cl - 1) As Object
            For r = 1 To rows
                For c = 1 To cl
                    d(r - 1, c - 1) = TarFormula(r, c)
                    If Not resCols.Contains(c) Then Continue For
                    Dim lst = CType(Rlt(r, c), List(Of Object()))
                    If lst Is Nothing Then
                        d(r - 1, c - 1) = Nothing
                    ElseIf link Then
                        Dim sc = CType(lst(0)(1), Range)
                        d(r - 1, c - 1) = $"=HYPERLINK(""#'{sc.Worksheet.Name}'!{sc.Address(False, False)}"",""{lst(0)(0)}"")"
                    ElseIf mul Then
                        d(r - 1, c - 1) = String.Join(",", lst.Select(Function(o) o(0)))
                    Else
                        d(r - 1, c - 1) = lst(0)(0)
                    End If
                Next
            Next
            Return d
        End Function
    End Class
End Namespace
