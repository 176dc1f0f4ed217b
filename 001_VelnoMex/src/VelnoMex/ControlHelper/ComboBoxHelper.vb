' Makes a ComboBox owner-drawn. SetComboBoxUI switches the draw mode and hooks CMB_DrawItem, which
' then paints each item.
Imports System.Drawing.Drawing2D

Namespace VelnoMex.ControlHelper

Public Class ComboBoxHelper
    '设置下拉框
    Public Shared Sub SetComboBoxUI(cmb As ComboBox)
        On Error Resume Next
        '设置下拉框可绘画
        cmb.DrawMode = DrawMode.OwnerDrawFixed

        AddHandler cmb.DrawItem, AddressOf CMB_DrawItem
    End Sub

    Private Shared Sub CMB_DrawItem(sender As Object, e As DrawItemEventArgs)
        '对ComboBox的DrawItem事件进行处理
        On Error Resume Next
        Dim cmb As ComboBox = CType(sender, ComboBox)
        cmb.DrawMode = DrawMode.OwnerDrawFixed
        e.DrawBackground()
        Dim brush As Brush = Brushes.Black '定义画刷颜色
        ' Draws the item text in black over the standard background, shifted 2 pixels right and
        ' down from the item bounds.
        e.Graphics.DrawString(CStr(cmb.Items(e.Index)), e.Font, brush, New RectangleF(e.Bounds.X + 2, e.Bounds.Y + 2, e.Bounds.Width, e.Bounds.Height))
        e.DrawFocusRectangle()
    End Sub
End Class

End Namespace
