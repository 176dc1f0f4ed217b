''' <summary>
''' A Label shows one of three stored bitmaps as its Image to look like a button: the normal image
''' when the pointer leaves, the hover image on entering and after the mouse button is released, and
''' the pressed image while the button is held. An unset bitmap leaves the current image in place.
''' Setting the normal bitmap also shows it at once, while the hover and pressed bitmaps are only
''' stored until a mouse event uses them.
''' </summary>
Public Class ImageButton
    Inherits System.Windows.Forms.Label

    Public Sub New()
        MyBase.New()

        Me.BackColor = System.Drawing.Color.Transparent
        Me.AutoSize = False
    End Sub

    Protected Overrides Sub OnMouseEnter(ByVal e As System.EventArgs)
        MyBase.OnMouseEnter(e)

        If m_ImageBtnHover IsNot Nothing Then
            Me.Image = m_ImageBtnHover
        End If
    End Sub

    Protected Overrides Sub OnMouseLeave(ByVal e As System.EventArgs)
        MyBase.OnMouseLeave(e)

        If m_ImageBtnNormal IsNot Nothing Then
            Me.Image = m_ImageBtnNormal
        End If
    End Sub

    Protected Overrides Sub OnMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseDown(e)

        If m_ImageBtnPressed IsNot Nothing Then
            Me.Image = m_ImageBtnPressed
        End If
    End Sub

    Protected Overrides Sub OnMouseUp(ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseUp(e)

        If m_ImageBtnHover IsNot Nothing Then
            Me.Image = m_ImageBtnHover
        End If
    End Sub

    Private m_ImageBtnNormal As Bitmap

    Public Property BackGroundImage_Noraml() As Bitmap
        Get
            Return m_ImageBtnNormal
        End Get
        Set(ByVal value As Bitmap)
            m_ImageBtnNormal = value
            Me.Image = value
        End Set
    End Property

    Private m_ImageBtnHover As Bitmap
    Public Property BackGroundImage_Hover() As Bitmap
        Get
            Return m_ImageBtnHover
        End Get
        Set(ByVal value As Bitmap)
            m_ImageBtnHover = value
        End Set
    End Property


    Private m_ImageBtnPressed As Bitmap
    Public Property BackGroundImage_Pressed() As Bitmap
        Get
            Return m_ImageBtnPressed
        End Get
        Set(ByVal value As Bitmap)
            m_ImageBtnPressed = value
        End Set
    End Property
End Class
