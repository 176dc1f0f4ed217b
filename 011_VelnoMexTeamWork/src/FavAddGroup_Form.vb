''' <summary>
''' 收藏夹分组: name of a new group (m_isAdd) or the new name of a group (m_NewGroupName comes in as
''' the old name).
''' </summary>
Public Class FavAddGroup_Form
    Inherits ReNameInput
    Public m_isAdd As Boolean = True
    Public m_NewGroupName As String = ""

    Protected Overrides Sub OnLoad(e As EventArgs)
        Text = If(m_isAdd, "新建分组", "重命名分组")
        Label1.Text = "分组名称："
        TextBox1.Text = m_NewGroupName
        MyBase.OnLoad(e)
    End Sub

    Protected Overrides Sub OnFormClosing(e As FormClosingEventArgs)
        If DialogResult = DialogResult.OK Then
            m_NewGroupName = TextBox1.Text.Trim()
            If m_NewGroupName = "" OrElse Not FavManager.Fav_IsVaildRibbonName(m_NewGroupName) Then
                Label2.Text = "名称无效"
                e.Cancel = True
            End If
        End If
        MyBase.OnFormClosing(e)
    End Sub
End Class
