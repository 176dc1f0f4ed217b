' A ToolStrip renderer that scales the text-area height of each non-separator item by a factor and
' paints nothing in the image margin; SetupContextMenuStrip installs it with the rounded row
' factor.
Imports System.ComponentModel
Imports System.Windows.Forms
Imports VelnoMex
Imports VelnoMex.Constant

Public NotInheritable Class CustomRenderer

    Inherits ToolStripProfessionalRenderer

    Private _hmuti As Single = 1

    Public Sub New()

    End Sub

    Public Sub New(ByVal hmuti As Integer)

        Me._hmuti = hmuti

    End Sub
    Protected Overrides Sub OnRenderItemText(ByVal e As System.Windows.Forms.ToolStripItemTextRenderEventArgs)

        If e.Item.GetType().Equals(GetType(ToolStripSeparator)) Then
            MyBase.OnRenderItemText(e)
        Else
            Dim r As Rectangle = e.TextRectangle
            ' Only the height changes, keeping the top edge: a 16-pixel text rectangle with factor
            ' 2 becomes 32 pixels.
            r.Height = CInt(r.Height * _hmuti)
            e.TextRectangle = r
            MyBase.OnRenderItemText(e)
        End If

    End Sub
    Protected Overrides Sub OnRenderImageMargin(ByVal e As ToolStripRenderEventArgs)

    End Sub

End Class
