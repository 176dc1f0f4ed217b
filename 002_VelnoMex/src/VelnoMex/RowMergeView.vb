Namespace VelnoMex
    ''' <summary>
    ''' A DataGridView whose column headers can carry one caption spanning several columns
    ''' (AddSpanHeader), drawn over the upper half of those headers.
    ''' </summary>
    Public Class RowMergeView
        Inherits System.Windows.Forms.DataGridView

        ''' <summary>
        ''' Each entry holds the first column index, the column count and the caption; entries are
        ''' only ever added, and overlapping spans all paint over the same header.
        ''' </summary>
        Private ReadOnly _spans As New List(Of Tuple(Of Integer, Integer, String))

        ''' <summary>Back colour of the spanning captions.</summary>
        Public Property MergeColumnHeaderBackColor As Color = SystemColors.Control

        ''' <summary>
        ''' Indexes are not checked here, but painting reads Columns(c) for every column in the
        ''' span, so each must exist.
        ''' </summary>
        Public Sub AddSpanHeader(firstColumn As Integer, columnCount As Integer, caption As String)
            _spans.Add(Tuple.Create(firstColumn, columnCount, caption))
            Invalidate()
        End Sub

        Protected Overrides Sub OnCellPainting(e As System.Windows.Forms.DataGridViewCellPaintingEventArgs)
            MyBase.OnCellPainting(e)
            ' Only column header cells pass; the top-left corner cell has ColumnIndex -1.
            If e.RowIndex <> -1 OrElse e.ColumnIndex < 0 Then Exit Sub
            For Each span In _spans
                If e.ColumnIndex < span.Item1 OrElse e.ColumnIndex >= span.Item1 + span.Item2 Then Continue For
                e.PaintBackground(e.CellBounds, False)
                ' A 41-pixel header gives a 20-pixel caption band and a 21-pixel lower band for
                ' the column's own text.
                Dim half As Integer = e.CellBounds.Height \ 2
                Dim lower As New Rectangle(e.CellBounds.X, e.CellBounds.Y + half, e.CellBounds.Width, e.CellBounds.Height - half)
                TextRenderer.DrawText(e.Graphics, CStr(e.FormattedValue), e.CellStyle.Font, lower, e.CellStyle.ForeColor)
                Dim left As Integer = GetColumnDisplayRectangle(span.Item1, True).X
                Dim width As Integer = 0
                For c As Integer = span.Item1 To span.Item1 + span.Item2 - 1
                    width += Columns(c).Width
                Next
                Dim upper As New Rectangle(left, e.CellBounds.Y, width, half)
                ' Upper spans all the columns, e.g. widths 60 and 80 give 140, but clipping lets
                ' each cell draw only its own slice, so the caption joins up across cells.
                e.Graphics.SetClip(e.CellBounds)
                Using b As New SolidBrush(MergeColumnHeaderBackColor)
                    e.Graphics.FillRectangle(b, upper)
                End Using
                TextRenderer.DrawText(e.Graphics, span.Item3, e.CellStyle.Font, upper, e.CellStyle.ForeColor)
                e.Graphics.ResetClip()
                ' Stops the default header painting from drawing over this.
                e.Handled = True
            Next
        End Sub
    End Class
End Namespace
