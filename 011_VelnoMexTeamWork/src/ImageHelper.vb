''' <summary>
''' Two pictures of ranges joined into one: below each other (vertical) or side by side.
''' </summary>
Public Class ImageHelper
    Public Shared Function MergeBitmap(bp1 As Bitmap, bp2 As Bitmap, vertical As Boolean) As Bitmap
        If bp1 Is Nothing OrElse bp2 Is Nothing Then Return Nothing
        Dim w = If(vertical, Math.Max(bp1.Width, bp2.Width), bp1.Width + bp2.Width)
        Dim h = If(vertical, bp1.Height + bp2.Height, Math.Max(bp1.Height, bp2.Height))
        Dim bmp As New Bitmap(w, h)
        Using g = Graphics.FromImage(bmp)
            g.Clear(Color.White)
            g.DrawImage(bp1, 0, 0, bp1.Width, bp1.Height)
            If vertical Then
                g.DrawImage(bp2, 0, bp1.Height, bp2.Width, bp2.Height)
            Else
                g.DrawImage(bp2, bp1.Width, 0, bp2.Width, bp2.Height)
            End If
        End Using
        Return bmp
    End Function
End Class
