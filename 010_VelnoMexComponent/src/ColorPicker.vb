' A user control that holds one chosen color, draws it as a swatch inside a label, and lets the
' user replace it from a color dialog, the top-left cell of an Excel range, or a screen-color
' form. Every route assigns the Color property, whose setter refreshes the tooltip and invalidates
' the label so its Paint handler redraws the swatch. A side button, shaded by mouse state, opens
' the context menu offering the Excel and screen routes, and Layout sizes it to fill the width
' right of the label.
Imports System.ComponentModel
Imports VelnoMex.Constant
Imports VelnoMex.Utils

Public Class ColorPicker

    Public Property Color As Color
        Get
            Return _Color
        End Get
        Set(value As Color)
            _Color = value
            ToolTip1.SetToolTip(Me.lblColor, "颜色" + _Color.ToString())
            ' Forces lblColor_Paint to run again, since the swatch is painted from _Color rather
            ' than from a control property.
            lblColor.Invalidate()
        End Set
    End Property

    Private _Color As Color = Color.Yellow
    Private _BackNoraml As Color = Color.FromArgb(255, 255, 255)
    Private _BackHover As Color = Color.FromArgb(224, 238, 249)
    Private _BackPressed As Color = Color.FromArgb(204, 228, 247)
    Private _BorderColor As Color = Color.FromArgb(171, 171, 171)

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Layout()
        ImageButton1.BackColor = _BackNoraml

        lblColor.BackColor = Color.White

        ' Goes through the property rather than the field so the tooltip is set from the start.
        Me.Color = _Color
    End Sub

    Private Sub lblColor_Click(sender As Object, e As EventArgs) Handles lblColor.Click
        Dim dlg As ColorDialog = New ColorDialog
        If dlg.ShowDialog() <> DialogResult.OK Then
            Return
        End If

        Me.Color = dlg.Color
    End Sub

    Private Sub lblColor_MouseEnter(sender As Object, e As EventArgs) Handles lblColor.MouseEnter

    End Sub
    Private Sub lblColor_MouseLeave(sender As Object, e As EventArgs) Handles lblColor.MouseLeave

    End Sub

    Private Sub tsmFromRange_Click(sender As Object, e As EventArgs) Handles tsmFromRange.Click
        ' The Excel route needs a running application in GLB.xlApp and does nothing without one.
        If GLB.xlApp Is Nothing Then
            Return
        End If

        ' Any failure leaves the current color unchanged.
        Try
            Dim thisRng = RangeHelper.InputBoxRange(Me.FindForm(), ".", "从区域获取", "", 8)
            If thisRng Is Nothing Then
                Return
            End If

            ' Only the first cell of a multi-cell selection decides the color.
            thisRng = TryCast(thisRng.Cells(1, 1), Microsoft.Office.Interop.Excel.Range)

            ' Excel reports Interior.Color as an OLE color value, which FromOle turns into a
            ' Drawing.Color.
            Dim thisColor As Drawing.Color = Drawing.ColorTranslator.FromOle(CInt(thisRng.Interior.Color))
            Me.Color = thisColor

        Catch ex As Exception

        End Try
    End Sub

    Private Sub tsmFromScreen_Click(sender As Object, e As EventArgs) Handles tsmFromScreen.Click
        Try
            Using frm As New ScreenColor_Form
                If frm.ShowDialog() <> DialogResult.OK Then
                    Return
                End If
                Dim scColor As Drawing.Color = If(frm.Color, Nothing)
                Me.Color = scColor
            End Using
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ImageButton1_MouseEnter(sender As Object, e As EventArgs) Handles ImageButton1.MouseEnter
        ImageButton1.BackColor = _BackHover

    End Sub
    Private Sub ImageButton1_MouseLeave(sender As Object, e As EventArgs) Handles ImageButton1.MouseLeave
        ImageButton1.BackColor = _BackNoraml
    End Sub
    Private Sub ImageButton1_MouseDown(sender As Object, e As MouseEventArgs) Handles ImageButton1.MouseDown
        ImageButton1.BackColor = _BackPressed
    End Sub
    Private Sub ImageButton1_MouseUp(sender As Object, e As MouseEventArgs) Handles ImageButton1.MouseUp
        ' The cursor is still over the button after release, so it returns to the hover shade.
        ImageButton1.BackColor = _BackHover
    End Sub

    Private Sub ImageButton1_Paint(sender As Object, e As PaintEventArgs) Handles ImageButton1.Paint
        Dim imgbtn = TryCast(sender, ImageButton)
        Using p As Pen = New Pen(_BorderColor, 1)

            e.Graphics.DrawRectangle(p, 0, 0, imgbtn.Width - 1, imgbtn.Height - 1)
        End Using

    End Sub
    Private Sub lblColor_Paint(sender As Object, e As PaintEventArgs) Handles lblColor.Paint
        Dim lbl = TryCast(sender, Label)
        Using frmPen As Pen = New Pen(_BorderColor, 1)

            e.Graphics.DrawRectangle(frmPen, 0, 0, lbl.Width - 1, lbl.Height - 1)


            ' The swatch is inset from the border: a 40x20 label gives a 33x15 fill at (3,2).
            Dim rt As Rectangle = lbl.ClientRectangle
            rt.X = rt.X + 3
            rt.Y = rt.Y + 2
            rt.Width = rt.Width - 7
            rt.Height = rt.Height - 5
            ' Dashing is set only after the outer frame is drawn, so only the inner outline is
            ' dashed.
            frmPen.DashStyle = Drawing2D.DashStyle.Dash
            Using br As New SolidBrush(_Color)
                e.Graphics.FillRectangle(br, rt)
            End Using
            e.Graphics.DrawRectangle(frmPen, rt)
        End Using

    End Sub

    Private Sub ImageButton1_Click(sender As Object, e As EventArgs) Handles ImageButton1.Click
        Me.ContextMenuStrip1.Show(Me.ImageButton1, New Point(0, Me.ImageButton1.Height), ToolStripDropDownDirection.BelowRight)
    End Sub

    Private Sub Layout()
        ' With a 100-pixel control and a 70-pixel label, the button is 29 wide at x=69, sharing
        ' one pixel column with the label's border.
        Me.ImageButton1.Width = Me.Width - Me.lblColor.Width - 1
        Me.ImageButton1.Height = Me.Height - 2
        Me.ImageButton1.Location = New Point(Me.lblColor.Width - 1, 0)

    End Sub

    Private Sub OnResize(ByVal sender As Object,
                            ByVal e As System.EventArgs) Handles Me.Resize
        Layout()
    End Sub

End Class
