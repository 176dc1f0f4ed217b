Imports System.Windows.Forms

Public Class CheckBoxTreeView
    Inherits TreeView

    Private Const WM_LBUTTONDBLCLK As Integer = &H203

    Protected Overrides Sub WndProc(ByRef m As Message)
        If m.Msg = WM_LBUTTONDBLCLK Then
            ' LParam packs client coordinates, low word x and high word y; for example &H00320014
            ' gives x = 20, y = 50.
            Dim x As Integer = m.LParam.ToInt32() And &HFFFF
            Dim y As Integer = (m.LParam.ToInt32() >> 16) And &HFFFF
            Dim hit As TreeViewHitTestInfo = Me.HitTest(x, y)

            ' Если был совершён двойной щелчок по чек-боксу
            If hit.Location = TreeViewHitTestLocations.StateImage Then
                ' Заменяем сообщение на щелчок одной кнопкой, тогда произойдет смена состояния чек-бокса
                m.Msg = &H201 '  = #define WM_LBUTTONDOWN 0x0201
            End If
        End If
        MyBase.WndProc(m)
    End Sub

End Class
