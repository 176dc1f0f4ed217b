''' <summary>
''' Supplies the images and enabled state for Office ribbon controls, chosen by each control's Id.
''' The image callbacks map known Ids to embedded resources. The messages button icon depends on the
''' shared UserStatus login and new-message flags. Favorite buttons whose Id begins with "btn_Fav"
''' get their image from FavManager by the number that follows. The enabled callback can set
''' UserStatus.Islogged, so calling it first changes later message-icon results.
''' </summary>
Public Class CallBack
    Public Shared Function TeamWork_getImage_act(ByVal control As Microsoft.Office.Core.IRibbonControl) As System.Drawing.Bitmap
        Select Case control.Id
            Case "btn_CloudMag"
                Return My.Resources.CloudDisk
            Case "btn_MyMessages"

                ' The alternate icon appears only when the user is logged in and has new messages;
                ' otherwise the plain icon is returned.
                If UserStatus.Islogged Then
                    If UserStatus.HaveNewMessages Then
                        Return My.Resources.newMsg_bot
                    Else
                        Return My.Resources.newMsg
                    End If
                Else
                    Return My.Resources.newMsg
                End If

            Case "btn_Help"
                Return My.Resources.video_32px
            Case "btn_TeamWork_CloseTab"
                Return My.Resources.close2
            Case Else
        End Select
        ' Unmatched Ids fall through to Nothing.
        Return Nothing
    End Function

   
    Public Shared Function Teamwork_GetEnabled_act(ByVal control As Microsoft.Office.Core.IRibbonControl) As Boolean
        If NewMem.LoginHelper.isLocalLogin() Then
            UserStatus.Islogged = True
        End If
        Return UserStatus.Islogged
    End Function


    Public Shared Function getFavImage_act(ByVal control As Microsoft.Office.Core.IRibbonControl) As System.Drawing.Bitmap

        Select Case control.Id

            Case "btn_FavoriteAdd"
                Return My.Resources.Favorite_128add
            Case Else
                ' An IndexOf result of 0 means the Id starts with the prefix. "btn_FavoriteAdd" is
                ' caught above, so it never reaches here.
                If control.Id.IndexOf("btn_Fav") = 0 Then
                    ' For example, "btn_Fav3" gives k = 3. A non-numeric suffix makes
                    ' Convert.ToInt32 throw.
                    Dim k As Integer = Convert.ToInt32(control.Id.Replace("btn_Fav", ""))
                    Return FavManager.Fav_GetItemImage(k)
                ElseIf control.Id.IndexOf("dm_Favorite") = 0 Then
                    Return My.Resources.f6
                Else
                    Return My.Resources.add
                End If
        End Select

    End Function


    Public Shared Function getFileMagImage_act(ByVal control As Microsoft.Office.Core.IRibbonControl) As System.Drawing.Bitmap
        Select Case control.Id
            Case "btn_fileMag"
                Return My.Resources.computer6
            Case Else
        End Select

        Return Nothing
    End Function

End Class
