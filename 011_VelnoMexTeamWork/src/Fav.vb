''' <summary>
''' 收藏夹 ribbon buttons: add one favourite (FavEdit with m_id 0 = new) and the favourites manager.
''' </summary>
Public Class Fav
    Public Shared Sub btn_FavoriteAdd_act()
        Dim frm As New FavEdit
        frm.m_id = 0
        If frm.ShowDialog() = DialogResult.OK Then FavManager.Fav_RefreshUI()
    End Sub

    Public Shared Sub btn_Favorite_act()
        Dim frm As New Favorite
        frm.Show()
    End Sub
End Class
