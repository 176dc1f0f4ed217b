' Routes the picture tool tab's Office ribbon callbacks by the clicked control's Id. One function
' supplies each button's icon from the project resources. Three click handlers share one sequence:
' give Tip a chance to treat the click as a help request, then check the tools permit through VIP,
' and only then open the matching form or run a chart or paste routine. Every handler runs under
' On Error Resume Next, so a failing step is skipped rather than raised to the ribbon host.
Imports System.Drawing
Imports VelnoMex.Component
Imports VelnoMex.Constant
Imports Microsoft.Office.Core

Imports VelnoMex.UI
Imports Microsoft.Office.Interop.Excel

Public Class CallBack
    ''' <summary>
    ''' Returns the icon for a ribbon control by matching its Id, and several Ids share one bitmap;
    ''' for example, btn_pic_export and btn_pic_exportComment both get Folder_Image. The result is
    ''' assigned to the function name, so an unmatched Id falls into the empty Case Else and the
    ''' function returns Nothing.
    ''' </summary>
    Public Shared Function getPictureToolImage_act(ByVal control As IRibbonControl) As Bitmap
        Select Case control.Id
            Case "btn_PictureTool_Video"
                getPictureToolImage_act = My.Resources.video_32px
            Case "btn_pic_insert"
                getPictureToolImage_act = My.Resources.Image_Add
            Case "btn_pic_insertByText"
                getPictureToolImage_act = My.Resources.Image_AddByText
            Case "btn_pic_insertComment"
                getPictureToolImage_act = My.Resources.Image_AddToComment
            Case "btn_pic_export"
                getPictureToolImage_act = My.Resources.Folder_Image
            Case "btn_pic_exportComment"
                getPictureToolImage_act = My.Resources.Folder_Image
            Case "btn_pic_web"
                getPictureToolImage_act = My.Resources.Image_Link
            Case "btn_pic_webdownload"
                getPictureToolImage_act = My.Resources.Image_download
            Case "btn_pic_del"
                getPictureToolImage_act = My.Resources.Picture_Delete
            Case "btn_pic_size"
                getPictureToolImage_act = My.Resources.Picture_Edit
            Case "btn_picShotcut"
                getPictureToolImage_act = My.Resources.Picture_Empty
            Case "btn_picAlbum"
                getPictureToolImage_act = My.Resources.Photo_32px
            Case "btn_picMatch"
                getPictureToolImage_act = My.Resources.Photo_32px
            Case "btn_picRead"
                getPictureToolImage_act = My.Resources.Pictures_32px
            Case "btn_qr_genOne"
                getPictureToolImage_act = My.Resources.qr1
            Case "btn_qr_genlist"
                getPictureToolImage_act = My.Resources.qr2
            Case "btn_qrCodeAddText"
                getPictureToolImage_act = My.Resources.qr2
            Case "btn_qr_decode"
                getPictureToolImage_act = My.Resources.qr3
            Case "btn_qr_genlistZXing"
                getPictureToolImage_act = My.Resources.bar102
            Case "btn_qr_decodeZXing"
                getPictureToolImage_act = My.Resources.bar202
            Case "menu_more"
                getPictureToolImage_act = My.Resources.more
            Case "menu_picmore"
                getPictureToolImage_act = My.Resources.more
            Case "menu_Rose"
                getPictureToolImage_act = My.Resources.Rose
            Case "btn_ScreenShot"
                getPictureToolImage_act = My.Resources.ScreenShot
            Case "btn_AddWaterMark"
                getPictureToolImage_act = My.Resources.AddWaterMark
            Case "btn_ExtractPicHyperlink"
                getPictureToolImage_act = My.Resources.ExtractPicHyperlink
            Case "btn_PasteToCell"
                getPictureToolImage_act = My.Resources.PicPasteToCell
            Case "btn_PictureTool_CloseTab"
                getPictureToolImage_act = My.Resources.close2
            Case Else
        End Select
    End Function

    ''' <summary>
    ''' This callback only shows help: it calls ShowHelp for any control, and for the video button
    ''' it also opens the tutorial page through Process.Start. Unlike the other handlers, it does no
    ''' permit check.
    ''' </summary>
    Public Shared Sub btn_PictureTool_Help_act(ByVal control As IRibbonControl)
        ' A failure in ShowHelp or in launching the page is skipped, so the click never surfaces
        ' an exception.
        On Error Resume Next
        Tip.ShowHelp(control)

        Select Case control.Id
            Case "btn_PictureTool_Video"
                Process.Start("http://www.help.example/WebService/app.aspx?action=PictureToolTeach")
            Case Else
        End Select
    End Sub

    Public Shared Sub btnPic_act(ByVal control As IRibbonControl)
        On Error Resume Next

        ' When ShowCtrlHelp returns True, the click is consumed as a help request and no form
        ' opens. This check comes before the permit check, so help stays reachable without a
        ' permit.
        If Tip.ShowCtrlHelp(control) Then Exit Sub

        Tip.ShowHelp(control)
        ' Without a tools permit, the registration dialog is shown and the handler exits before
        ' any form is created.
        If VIP.IsToolsPermitAvaible() = False Then
            VIP.ShowRegDlg("btnId", True) : Exit Sub
        End If
        ' Insert, delete, area shortcut and screenshot use ShowDialog and block until closed; the
        ' other forms use Show and leave Excel usable. Each click creates a new instance, so
        ' repeated clicks can open several copies of a modeless form.
        Select Case control.Id
            Case "btn_pic_insert"
                Dim aForm As New PicImport_Form
                aForm.ShowDialog()
            Case "btn_pic_insertByText"
                Dim form As New PicImportByText_Form
                form.Show()
            Case "btn_pic_insertComment"
                Dim form As New PicImportToComment_Form
                form.Show()
            Case "btn_pic_export" '图片导出
                Dim form As New PicExport_Form
                form.Show()
            Case "btn_pic_exportComment"
                Dim form As New PicExportComment_Form
                form.Show()
            Case "btn_pic_web"   '添加网络图片
                Dim form As New PicImportFromWeb_Form
                form.Show()
            Case "btn_pic_webdownload"
                Dim form As New PicDownloadFormWeb
                form.Show()
            Case "btn_pic_del"
                Dim form As New PicDel_Form
                form.ShowDialog()
            Case "btn_pic_size"
                Dim form As New PicSize_Form
                form.Show()
            Case "btn_picAlbum"
                Dim form As New PicAlbum_Form
                form.Show()
            Case "btn_picMatch"
                Dim form As New PicMatch_Form
                form.Show()
            Case "btn_picRead"
                Dim form As New PicShow_Form
                form.Show()
            Case "btn_picShotcut"
                Dim form As New AreaShotcut_Form
                form.ShowDialog()
            Case "btn_Pic_Select"
                Dim form As New PicSelect_Form
                form.Show()
            Case "btn_TransparentPic_Insert"
                Dim form As New PicTransparentImport_Form
                form.Show()
            Case "btn_PicMainColor"
                Dim form As New PicMainColor_Form
                form.Show()
            Case "btn_PicMulFile_Insert"
                Dim form As New PicMulFileInsert_Form
                form.Show()
            Case "btn_PicMulFile_Del"
                Dim form As New PicMulFileDel_Form
                form.Show()
            Case "btn_SheetToPicture"
                Dim form As New SheetToPicture_Form
                form.Show()
            Case "btn_PicInfo"
                Dim form As New PictureInfo_Form
                form.Show()

            Case "btn_ScreenShot"
                Dim form As New CaptureImage.CaptureImageTool
                ' The clipboard is emptied before the capture tool runs, so earlier clipboard
                ' content does not survive into the capture step.
                My.Computer.Clipboard.Clear()
                ' Only an OK result shows the message that the screenshot was placed on the
                ' clipboard; any other result ends the handler without a message.
                If form.ShowDialog = DialogResult.OK Then
                    Utils.CommHelper.MSGTT("截图已粘贴至剪切板", MsgBoxStyle.OkOnly, "图片工具")
                End If
            Case "btn_AddWaterMark"
                Dim form As New AddWaterMark_Form
                form.Show()
            Case "btn_ExtractPicHyperlink"
                Dim form As New ExtractPictureHyperlink_Form
                form.Show()
            Case "btn_PasteToCell"
                ' Unlike the other Ids, this one runs PasteToCell directly, with no form; its
                ' options are handled through the separate btn_PasteToCell_Setting form.
                PicPasteToCell.PasteToCell()
            Case "btn_PasteToCell_Setting"
                Dim form As New PicPasteToCellSetting_Form
                form.Show()
            Case Else

        End Select

    End Sub

    ''' <summary>
    ''' Follows the same help, permit and dispatch sequence as btnPic_act, for the QR and barcode
    ''' buttons. The last three Ids open forms built on the ZXing library. An Id outside these six
    ''' matches no Case and does nothing.
    ''' </summary>
    Public Shared Sub btnQRCode_act(ByVal control As IRibbonControl)
        On Error Resume Next

        If Tip.ShowCtrlHelp(control) Then Exit Sub

        Tip.ShowHelp(control)

        If VIP.IsToolsPermitAvaible() = False Then
            VIP.ShowRegDlg("btnId", True) : Exit Sub
        End If
        Select Case control.Id
            Case "btn_qr_genOne"
                Dim form As New QRGenOne_Form
                form.Show()
            Case "btn_qr_genlist"
                Dim form As New QRGenList_Form
                form.Show()
            Case "btn_qr_decode"
                Dim form As New QRDecode_Form
                form.Show()

            '####################以下采用 ZXing.dll 类库##############
            Case "btn_qr_genlistZXing"
                Dim form As New QrCodeMul_ZXing_Form
                form.Show()
            Case "btn_qr_decodeZXing"
                Dim form As New QrDecodeMul_ZXing_Form
                form.Show()
            Case "btn_qrCodeAddText"
                Dim form As New QRCodeAddText
                form.Show()
        End Select
    End Sub


    ''' <summary>
    ''' Uses the same help and permit gating for the chart buttons. Both single-rose buttons call
    ''' SingleRose and differ only in passing 1 or 2, while the multilayer button calls its own
    ''' routine.
    ''' </summary>
    Public Shared Sub btnChart_act(ByVal control As IRibbonControl)
        On Error Resume Next

        If Tip.ShowCtrlHelp(control) Then Exit Sub

        Tip.ShowHelp(control)
        If VIP.IsToolsPermitAvaible() = False Then
            VIP.ShowRegDlg("btnId", True) : Exit Sub
        End If

        Select Case control.Id
            Case "btn_SingleRose1"
                UdfCharts.SingleRose(1)
            Case "btn_SingleRose2"
                UdfCharts.SingleRose(2)
            Case "btn_MultilayerRose"
                UdfCharts.MultilayerRose()
            Case Else
        End Select

    End Sub


End Class
