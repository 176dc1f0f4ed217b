Imports System.Drawing.Drawing2D

Namespace VelnoMex
Public Class Button_Stat
    Inherits Label
    ''' <summary>
    ''' Background restored by SetSelected(False) and by OnMouseLeave while hover is active.
    ''' </summary>
    Public m_bkColor As Color = Color.White
    Public m_bkSelectedColor As Color = Color.Wheat
    Public m_bkHoverColor As Color = Color.LightBlue
    ''' <summary>
    ''' While True, the mouse handlers leave BackColor alone, so the selected colour stays during
    ''' hover.
    ''' </summary>
    Public m_bSelected As Boolean = False

#Region "Property"

    Public Property EnableHover() As Boolean
        Get
            Return mEnableHover
        End Get
        Set(ByVal bSet As Boolean)
            mEnableHover = bSet

        End Set
    End Property
    Dim mEnableHover As Boolean = True
    ''' <summary>
    ''' Calling it with no argument deselects. The colour fields are read only when this runs, so
    ''' changing them later shows only on the next call or mouse event.
    ''' </summary>
    Public Sub SetSelected(Optional ByVal bS As Boolean = False)
        m_bSelected = bS
        If m_bSelected = True Then
            Me.BackColor = Me.m_bkSelectedColor
        Else
            Me.BackColor = Me.m_bkColor
        End If


    End Sub
#End Region
    Protected Overrides Sub OnMouseEnter(ByVal e As System.EventArgs)
        MyBase.OnMouseEnter(e)

        ' Hover colouring is skipped when the control is selected or hover is disabled.
        If m_bSelected = True Or mEnableHover = False Then
            Exit Sub
        End If
        Me.BackColor = Me.m_bkHoverColor

    End Sub 'OnMouseEnter

    Protected Overrides Sub OnMouseLeave(ByVal e As System.EventArgs)
        MyBase.OnMouseLeave(e)

        If m_bSelected = True Or mEnableHover = False Then
            Exit Sub
        End If
        Me.BackColor = Me.m_bkColor
    End Sub 'OnMouseLeave


    Public Sub New()
        Me.AutoSize = False
        Me.TextAlign = ContentAlignment.MiddleCenter
    End Sub
End Class
End Namespace
