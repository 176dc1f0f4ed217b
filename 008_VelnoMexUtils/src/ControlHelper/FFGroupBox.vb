' Helpers for WinForms controls: one switches a ComboBox to owner drawing and paints each item's
' text in black, another sets Enabled on a GroupBox's direct children except an excluded one, and
' a small class pairs a display format with a string format. The helpers keep no state between
' calls.
Imports VelnoMex.Constant
Namespace VelnoMex.Utils.ControlHelper
Public Class ComboBoxHelper
    '设置外观属性
    Public Shared Sub SetComboBoxUI(ByVal cmb As ComboBox)
        On Error Resume Next
        cmb.DrawMode = DrawMode.OwnerDrawFixed

        AddHandler cmb.DrawItem, AddressOf ComboBox_DrawItem
        AddHandler cmb.DropDownClosed, AddressOf ComboBox_DropDownClosed

    End Sub

    Private Shared Sub ComboBox_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs)
        On Error Resume Next

        Dim combo As ComboBox = CType(sender, ComboBox)

        combo.DrawMode = DrawMode.OwnerDrawFixed

        ' The background is filled only while the list is open, so the closed box draws its text
        ' over the existing surface.
        If combo.DroppedDown Then

            e.DrawBackground()

        Else

        End If

        Dim brush As Brush = Brushes.Black

        ' Text is inset 2 pixels. When e.Index is -1 the item lookup fails, and On Error Resume
        ' Next skips on to the focus rectangle.
        e.Graphics.DrawString(combo.GetItemText(combo.Items(e.Index)), e.Font, brush, New RectangleF(e.Bounds.X + 2, e.Bounds.Y + 2, e.Bounds.Width, e.Bounds.Height))

        e.DrawFocusRectangle()

    End Sub

    Private Shared Sub ComboBox_DropDownClosed(ByVal sender As Object, ByVal e As EventArgs)

    End Sub
End Class

Public Class GroupBoxHelper
    Public Shared Sub GroupBoxEnabled(gb As GroupBox, ch As Boolean, Optional ByVal exclude_ctl As System.Windows.Forms.Control = Nothing)

        On Error Resume Next

        Dim ct = gb.Controls.GetEnumerator

        While ct.MoveNext

            Dim c = ct.Current

            If exclude_ctl IsNot Nothing Then

                ' Matching is by Name, so any child sharing the excluded control's name is also
                ' left unchanged. Nested controls are never visited.
                If exclude_ctl.Name = c.Name Then Continue While

            End If

            c.Enabled = ch

        End While

        If TypeOf ct Is IDisposable Then

            TryCast(ct, IDisposable).Dispose()

        End If

    End Sub
End Class

Public Class cmbFormat
    Public Sub New(df As String, fs As String)

        Me.DisplayFormat = df
        Me.StrFormat = fs

    End Sub

    Public Property DisplayFormat As String
    Public Property StrFormat As String

End Class

End Namespace
