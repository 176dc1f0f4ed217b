''' <summary>
''' One open instance per tool window: FormShow reuses the form held in the given field while it is
''' open, else creates it, and brings it to the front.
''' </summary>
Public Class FormMag
    Public Shared mUserFriendsForm As userFriendsForm
    Public Shared mMyMessageForm As MyMessageForm
    Public Shared mAddFriendForm As AddFriendForm

    Public Shared Sub FormShow(Of T As {Form, New})(ByRef frm As T)
        If frm Is Nothing OrElse frm.IsDisposed Then frm = New T
        frm.Show()
        frm.Activate()
    End Sub
End Class
