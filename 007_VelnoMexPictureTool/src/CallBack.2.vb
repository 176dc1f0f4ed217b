Imports System.Drawing

''' <summary>
''' Looks up a ribbon icon for the calling control by matching its Id against fixed strings and
''' returning a bitmap from the project's resources; one stateless shared function does all the
''' work.
''' </summary>
Public Class CallBack
    ''' <summary>
    ''' Ribbon image callback that maps a control Id to its icon. An Id not listed here returns
    ''' Nothing.
    ''' </summary>
    Public Shared Function getPictureToolImage_act(control As Microsoft.Office.Core.IRibbonControl) As Bitmap
        ' A control that is Nothing throws NullReferenceException here, before any match is tried.
        Dim id As String = control.Id
        ' Every case returns at once, so the first matching string wins; each Id is listed once,
        ' so the order of the cases does not change the result.
        Select Case id
            Case "btn_PictureTool_Video" : Return My.Resources.video_32px
            Case "btn_pic_insert" : Return (My.Resources.Image_Add)
            Case "btn_pic_insertByText" : Return My.Resources.Image_AddByText
            Case "btn_pic_insertComment" : Return My.Resources.Image_AddToComment
            Case "btn_pic_export" : Return My.Resources.Folder_Image
            ' Several Ids share one resource, so changing a shared icon changes each of those
            ' buttons.
            Case "btn_pic_exportComment" : Return My.Resources.Folder_Image
            Case "btn_pic_web" : Return My.Resources.Image_Link
            Case "btn_pic_webdownload" : Return My.Resources.Image_download
            Case "btn_pic_del" : Return My.Resources.Picture_Delete
            Case "btn_pic_size" : Return My.Resources.Picture_Edit
            Case "btn_picShotcut" : Return My.Resources.Picture_Empty
            Case "btn_picAlbum" : Return My.Resources.Photo_32px
            Case "btn_picMatch" : Return My.Resources.Photo_32px
            Case "btn_picRead" : Return My.Resources.Pictures_32px

            ' The QR group reuses qr2 for both list generation and adding text, while single
            ' generation and decoding each have their own icon.
            Case "btn_qr_genOne" : Return My.Resources.qr1
            Case "btn_qr_genlist" : Return My.Resources.qr2
            Case "btn_qrCodeAddText" : Return My.Resources.qr2
            Case "btn_qr_decode" : Return My.Resources.qr3

            ' The ZXing variants use the bar icons instead of the qr ones, so they look different
            ' from the QR buttons above.
            Case "btn_qr_genlistZXing" : Return My.Resources.bar102
            Case "btn_qr_decodeZXing" : Return My.Resources.bar202

            Case "menu_more" : Return My.Resources.more
            Case "menu_picmore" : Return My.Resources.more
            Case "menu_Rose" : Return My.Resources.Rose

            Case "btn_ScreenShot" : Return My.Resources.ScreenShot
            Case "btn_AddWaterMark" : Return My.Resources.AddWaterMark
            Case "btn_ExtractPicHyperlink" : Return My.Resources.ExtractPicHyperlink

            Case "btn_PasteToCell" : Return My.Resources.PicPasteToCell
            Case "btn_PictureTool_CloseTab" : Return My.Resources.close2
        End Select
        ' Reached only when no case matched, since the Select has no Case Else.
        Return Nothing
    End Function
End Class
