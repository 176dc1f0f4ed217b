''' <summary>
''' A Label that works as a selectable button. SetSelected fixes the background to the selected or
''' normal color. Mouse enter and leave switch to the hover color only while hover is enabled and
''' the label is not selected, so a selected label keeps its color. The constructor turns off
''' auto-size and centers the text.
''' </summary>
Public Class LabelButton
    Inherits Label

    Public BackGroundColor As Color = Color.White
    Public BackGroundSelectedColor As Color = Color.Wheat
    Public BackGroundHoverColor As Color = Color.LightBlue

    Public IsSelected As Boolean = False

    Public Property EnableHover As Boolean = True

    Public Sub SetSelected(Optional bS As Boolean = False)
        IsSelected = bS
        If IsSelected Then
            BackColor = BackGroundSelectedColor
        Else
            BackColor = BackGroundColor
        End If
    End Sub

    Public Sub New()
        MyBase.AutoSize = False
        TextAlign = ContentAlignment.MiddleCenter
    End Sub


    Protected Overrides Sub OnMouseEnter(ByVal e As EventArgs)
        MyBase.OnMouseEnter(e)

        If IsSelected Or (Not EnableHover) Then Return

        BackColor = BackGroundHoverColor
    End Sub

    Protected Overrides Sub OnMouseLeave(ByVal e As EventArgs)
        MyBase.OnMouseLeave(e)

        If IsSelected Or (Not EnableHover) Then Return

        BackColor = BackGroundColor
    End Sub
End Class
