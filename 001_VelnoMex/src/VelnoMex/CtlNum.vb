Imports System.Drawing.Drawing2D

Namespace VelnoMex
Public Class CtlNum
    Inherits Label

    Public Sub New()
        Me.BackColor = Color.Transparent
        Me.AutoSize = False
    End Sub

    ''' <summary>
    ''' Replaces the label's text drawing without calling the base OnPaint: ShapeNum is scaled to
    ''' 19x19 at (1,1) and Text is drawn over it in white bold Arial 11 at (4,2).
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        Dim brShadow As Brush = New SolidBrush(Color.FromArgb(228, 108, 10))
        e.Graphics.DrawImage(My.Resources.ShapeNum, 1, 1, 19, 19)
        Dim f As New Font("Arial", 11, FontStyle.Bold)
        e.Graphics.DrawString(Me.Text, f, Brushes.White, 4, 2)
        f.Dispose()
        brShadow.Dispose()
    End Sub

End Class
End Namespace
