' A picture box that shows the Warn resource image at a small fixed size.
Imports System.Drawing
Imports System.Windows.Forms

Public Class PictureInfo
    Inherits PictureBox

    Sub New()
        ' Width 17, height 15 pixels.
        Size = New Point(17, 15)
        Image = My.Resources.Resources.Warn
    End Sub

End Class
