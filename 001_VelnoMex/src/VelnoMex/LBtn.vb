' A transparent, fixed-size label that works as an image button, swapping its Image among normal,
' hover and pressed bitmaps as the mouse enters, presses, releases and leaves; any swap whose
' bitmap is unset is skipped, so the current image stays.
Imports System.Windows.Forms
Imports System.Drawing
Namespace VelnoMex
Public Class LBtn
    Inherits Label
    Private m_ImgNornal As Bitmap
    Private m_ImgHover As Bitmap
    Private m_ImgPressed As Bitmap
    Public Sub New()
        BackColor = Color.Transparent
        AutoSize = False
    End Sub
    Protected Overrides Sub OnMouseEnter(ByVal e As System.EventArgs)
        MyBase.OnMouseEnter(e)
        If Not m_ImgHover Is Nothing Then
            Me.Image = m_ImgHover
        End If
    End Sub
    Protected Overrides Sub OnMouseLeave(ByVal e As System.EventArgs)
        MyBase.OnMouseLeave(e)
        If Not m_ImgNornal Is Nothing Then
            Me.Image = m_ImgNornal
        End If
    End Sub
    Protected Overrides Sub OnMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseDown(e)
        If Not m_ImgPressed Is Nothing Then
            Me.Image = m_ImgPressed
        End If
    End Sub
    Protected Overrides Sub OnMouseUp(ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseUp(e)
        ' Release goes back to the hover image, not the normal one; the normal image returns only
        ' when the mouse leaves.
        If Not m_ImgHover Is Nothing Then
            Me.Image = m_ImgHover
        End If
    End Sub
    Public Property BackGroundImage_Noraml() As Bitmap
        Get
            Return m_ImgNornal
        End Get
        Set(ByVal value As Bitmap)
            m_ImgNornal = value
            ' Setting the normal bitmap shows it at once, while the hover and pressed setters only
            ' store theirs until a mouse event uses them.
            Me.Image = value
        End Set
    End Property
    Public Property BackGroundImage_Hover() As Bitmap
        Get
            Return m_ImgHover
        End Get
        Set(ByVal value As Bitmap)
            m_ImgHover = value
        End Set
    End Property
    Public Property BackGroundImage_Pressed() As Bitmap
        Get
            Return m_ImgPressed
        End Get
        Set(ByVal value As Bitmap)
            m_ImgPressed = value
        End Set
    End Property
End Class

End Namespace
