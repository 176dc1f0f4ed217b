' Holds shared login and unread-message flags that drive ribbon button state. Each setter ignores
' an unchanged value and otherwise invalidates the affected ribbon controls so that their
' callbacks run again.
Imports VelnoMex.Constant

Public Class UserStatus
    Private Shared mIslogged As Boolean = False

    Public Shared Property Islogged() As Boolean
        Get
            Return mIslogged
        End Get
        Set(ByVal value As Boolean)
            ' The early return prevents needless ribbon invalidation when the value is unchanged.
            If value = mIslogged Then Return
            mIslogged = value
            InvalidateTeamWorkControls()
        End Set
    End Property

    ''' <summary>
    ''' Because this starts True, setting it to True first causes no invalidation.
    ''' </summary>
    Private Shared mHaveNewMessages As Boolean = True

    Public Shared Property HaveNewMessages() As Boolean
        Get
            Return mHaveNewMessages
        End Get
        Set(ByVal value As Boolean)
            If value = mHaveNewMessages Then Return
            mHaveNewMessages = value
            GLB.xlRibbonUI.InvalidateControl("btn_MyMessages")
        End Set
    End Property


    Public Shared Sub logout()
        NewMem.LoginHelper.Logout()

        NewMem.VipOfflineHelper.ClearLocalExpireDate()
        ' This is set last, through the property, so the ribbon refreshes only after the session
        ' and expiry are cleared.
        Islogged = False
    End Sub

    Public Shared Sub InvalidateTeamWorkControls()
        GLB.xlRibbonUI.InvalidateControl("btn_MyFriends")
        GLB.xlRibbonUI.InvalidateControl("btn_MyMessages")
        GLB.xlRibbonUI.InvalidateControl("btn_CloudMag")
        GLB.xlRibbonUI.InvalidateControl("btn_SharedFile")
    End Sub

End Class
