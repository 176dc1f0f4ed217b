' Main is the entry point the host add-in loads through its two plug-in interfaces. Its startup
' and shutdown hooks do nothing, and GetCustomUI picks the ribbon XML for the current host. Every
' ribbon callback the host passes on goes through Forward. Forward uses reflection to find a
' Public Shared method on CallBack, either by the name it was given or by the control's attribute
' in the ribbon XML. The CallBack handlers switch on control.Id or control.Tag to choose an image,
' label or pressed state, or to open a form. After changing state they often call
' InvalidateControl so the ribbon asks for that state again.
Imports System.Web

Public Class Main
    Implements VelnoMex.Constant.IRibbonPlugin, VelnoMex.Constant.IPlugin

    '1.**********************************************************************
    Public Sub New()
    End Sub

    Public Shared Sub Startup()
    End Sub

    Public Shared Sub Shutdown()
    End Sub

    ''' <summary>
    ''' Under isWPS the resource holds bytes, which are decoded as UTF-8; otherwise it is already a
    ''' string. Because of On Error Resume Next, a failed read returns the empty string. Forward
    ''' parses this text again on every fallback lookup.
    ''' </summary>
    Public Shared Function GetCustomUI() As String
        On Error Resume Next
        Dim ret As String = ""
        If VelnoMex.Constant.GLB.isWPS Then
            ret = System.Text.Encoding.UTF8.GetString(My.Resources.customUI_Wps)
        Else
            ret = My.Resources.customUI
        End If
        Return ret
    End Function

#Region "IPlugin / IRibbonPlugin"
    Private Sub IPlugin_Startup() Implements VelnoMex.Constant.IPlugin.Startup
        Startup()
    End Sub

    Private Sub IPlugin_Shutdown() Implements VelnoMex.Constant.IPlugin.Shutdown
        Shutdown()
    End Sub

    Public Sub HotKey_Action(funName As String, tag As String) Implements VelnoMex.Constant.IPlugin.HotKey_Action
    End Sub

    Public Sub RightBar_Action(funName As String) Implements VelnoMex.Constant.IPlugin.RightBar_Action
    End Sub

    ''' <summary>
    ''' Each ribbon action goes to the CallBack method named by callbackName. When the add-in hands
    ''' on a generic name (its Plugin_*_Action callbacks), the control's own attribute in this
    ''' plug-in's ribbon XML (onAction, getImage, ...) names the CallBack method.
    ''' </summary>
    Private Shared Function Forward(callbackName As String, attribute As String, ParamArray args() As Object) As Object
        ' GetMethod looks for a public method by name alone, so CallBack must not overload a
        ' callback name, or the lookup raises an ambiguous-match error.
        Dim m = GetType(CallBack).GetMethod(callbackName)
        If m Is Nothing Then
            ' Every caller passes the ribbon control as the first argument, so args(0) is always
            ' the control.
            Dim control = CType(args(0), Microsoft.Office.Core.IRibbonControl)
            ' Descendants walks every element at every depth, and the first one whose id matches
            ' wins. CStr of a missing attribute yields Nothing, so elements without an id never
            ' match. For example, a control "btn_Help" whose element has
            ' onAction="TeamWork_btn_act" resolves to that handler.
            Dim el = System.Xml.Linq.XDocument.Parse(GetCustomUI()).Descendants().FirstOrDefault(Function(x) CStr(x.Attribute("id")) = control.Id)
            Dim name = If(el Is Nothing, Nothing, CStr(el.Attribute(attribute)))
            ' Returns Nothing when the id or the attribute is absent. The typed wrappers then
            ' apply their defaults: not pressed, visible, enabled, and Nothing for label, content
            ' and tip.
            If name Is Nothing Then Return Nothing
            m = GetType(CallBack).GetMethod(name)
        End If
        ' The target is Nothing because every CallBack handler is Shared. The args must match the
        ' handler's parameters; for example, toggle handlers receive both the control and pressed.
        Return m.Invoke(Nothing, args)
    End Function

    Public Sub Btn_Action(callbackName As String, control As Microsoft.Office.Core.IRibbonControl) Implements VelnoMex.Constant.IRibbonPlugin.Btn_Action
        Forward(callbackName, "onAction", control)
    End Sub

    Public Function GetPressed_Action(callbackName As String, control As Microsoft.Office.Core.IRibbonControl) As Boolean Implements VelnoMex.Constant.IRibbonPlugin.GetPressed_Action
        ' If Forward finds no handler and returns Nothing, the coalescing If makes the button read
        ' as not pressed.
        Return CBool(If(Forward(callbackName, "getPressed", control), False))
    End Function

    Public Sub TglBtn_Action(callbackName As String, control As Microsoft.Office.Core.IRibbonControl, pressed As Boolean) Implements VelnoMex.Constant.IRibbonPlugin.TglBtn_Action
        ' Passes pressed as a second argument, so the handler it reaches must take (control,
        ' pressed).
        Forward(callbackName, "onAction", control, pressed)
    End Sub

    Public Function GetImage_Action(callbackName As String, control As Microsoft.Office.Core.IRibbonControl) As Bitmap Implements VelnoMex.Constant.IRibbonPlugin.GetImage_Action
        ' When no handler or image is found, Nothing is returned and the control shows no image.
        Return Forward(callbackName, "getImage", control)
    End Function

    Public Function GetVisible_Action(callbackName As String, control As Microsoft.Office.Core.IRibbonControl) As Boolean Implements VelnoMex.Constant.IRibbonPlugin.GetVisible_Action
        ' A missing handler leaves the control visible rather than hiding it.
        Return CBool(If(Forward(callbackName, "getVisible", control), True))
    End Function

    Public Function GetEnabled_Action(callbackName As String, control As Microsoft.Office.Core.IRibbonControl) As Boolean Implements VelnoMex.Constant.IRibbonPlugin.GetEnabled_Action
        ' A missing handler leaves the control enabled.
        Return CBool(If(Forward(callbackName, "getEnabled", control), True))
    End Function

    Public Function GetLabel_Action(callbackName As String, control As Microsoft.Office.Core.IRibbonControl) As String Implements VelnoMex.Constant.IRibbonPlugin.GetLabel_Action
        Return CStr(Forward(callbackName, "getLabel", control))
    End Function

    Public Function GetContent_Action(callbackName As String, control As Microsoft.Office.Core.IRibbonControl) As String Implements VelnoMex.Constant.IRibbonPlugin.GetContent_Action
        Return CStr(Forward(callbackName, "getContent", control))
    End Function

    Public Function GetSupertip_Action(callbackName As String, control As Microsoft.Office.Core.IRibbonControl) As String Implements VelnoMex.Constant.IRibbonPlugin.GetSupertip_Action
        Return CStr(Forward(callbackName, "getSupertip", control))
    End Function
#End Region

End Class

''' <summary>
''' Holds the handlers Forward finds by name; each one must stay Public Shared with a unique name,
''' and its parameters must match what Forward passes.
''' </summary>
Public Class CallBack



    '1.2020-12-20**通用按钮回调函数**************************************************************

    '通用按钮回调函数。
    Public Shared Function TeamWork_getImage_act(ByVal control As Microsoft.Office.Core.IRibbonControl) As System.Drawing.Bitmap
        ' Ids not listed fall through to Nothing, which leaves the control with no image.
        Select Case control.Id
            Case "btn_CloudMag"
                Return My.Resources.CloudDisk
            Case "btn_MyMessages"
                ' A logged-out user always gets the plain icon; the marked icon appears only when
                ' logged in and HaveNewMessages is set, which btn_MyAccount_act refreshes.
                If UserStatus.Islogged = False Then Return My.Resources.newMsg
                If UserStatus.HaveNewMessages = True Then Return My.Resources.newMsg_bot
                Return My.Resources.newMsg
            Case "btn_Help"
                Return My.Resources.video_32px
            Case "btn_TeamWork_CloseTab"
                Return My.Resources.close2
        End Select
        Return Nothing
    End Function

    Public Shared Sub TeamWork_btn_act(ByVal control As Microsoft.Office.Core.IRibbonControl)
        ' Errors raised by any branch are swallowed, so a failed action ends silently.
        On Error Resume Next
        Select Case control.Id
            Case "btn_saveChange"
                Dim hostWb As Microsoft.Office.Interop.Excel.Workbook = VelnoMex.Constant.GLB.xlApp.ActiveWorkbook
                Dim isFromBtn As Boolean = False
                Dim IsBigFile As Boolean = False
                ' The active workbook is passed with both flags set to False.
                TeamworkCommon.TeamworkFileBeforeSaveEvent(hostWb, isFromBtn, IsBigFile)
            Case "btn_SharedFile"
                ' Each click creates a new modeless form instance.
                Dim frm As New SharedFileForm
                frm.Show()
            Case "btn_Help"
                ' Process.Start with an address opens it in the default browser.
                System.Diagnostics.Process.Start("http://www.sheettools.example/help/tw/openGuide.html") '网址
        End Select
    End Sub

    '短信
    Public Shared Function getPressedSmsSend_act(ByVal control As Microsoft.Office.Core.IRibbonControl) As Boolean
        On Error Resume Next
        ' Setting False first means that, if the manager call raises, On Error Resume Next leaves
        ' False as the result.
        getPressedSmsSend_act = False
        getPressedSmsSend_act = SmsSend_Manager.ExcelSmsSend_RetPressed()
    End Function

    Public Shared Sub tglbtnSmsSend_act(ByVal control As Microsoft.Office.Core.IRibbonControl, ByVal pressed As Boolean)
        On Error Resume Next
        ' If ShowCtrlHelp returns True, the click is used only for help and nothing else runs.
        ' Otherwise help is shown, then the permit check either opens the registration dialog or
        ' performs the action. The same order appears in the other Sms and Email handlers.
        If VelnoMex.Component.Tip.ShowCtrlHelp(control) Then Return
        VelnoMex.Component.Tip.ShowHelp(control)
        If Not VelnoMex.Component.VIP.IsToolsPermitAvaible() Then
            VelnoMex.Component.VIP.ShowRegDlg("btnId", True)
        Else
            SmsSend_Manager.ExcelSmsSend_Click(pressed)
            ' Invalidating makes the ribbon call the getPressed handler again, so the toggle shows
            ' the manager's state after the click.
            VelnoMex.Constant.GLB.xlRibbonUI.InvalidateControl("btn_SendSms")
        End If
    End Sub

    Public Shared Sub btnSms_act(ByVal control As Microsoft.Office.Core.IRibbonControl)
        On Error Resume Next
        If VelnoMex.Component.Tip.ShowCtrlHelp(control) Then Return
        VelnoMex.Component.Tip.ShowHelp(control)
        If Not VelnoMex.Component.VIP.IsToolsPermitAvaible() Then
            VelnoMex.Component.VIP.ShowRegDlg("btnId", True)
        Else
            ' Only btn_phonebook has an action; any other id passes the permit check and then does
            ' nothing.
            Select Case control.Id
                Case "btn_phonebook"
                    Dim frm As New PhoneBook_Form
                    frm.Show()
            End Select
        End If
    End Sub

    '邮件
    Public Shared Function getPressedEmail_act(ByVal control As Microsoft.Office.Core.IRibbonControl) As Boolean
        On Error Resume Next
        ' Any id other than the two email toggles, or an error in either manager, returns False.
        getPressedEmail_act = False
        Select Case control.Id
            Case "btn_Email_Multi"
                getPressedEmail_act = EmailMulti_Manager.ExcelMulti_RetPressed()
            Case "btn_Email_Split"
                getPressedEmail_act = EmailSplit_Manager.ExcelSplit_RetPressed()
        End Select
    End Function

    Public Shared Sub tglbtnEmail_act(ByVal control As Microsoft.Office.Core.IRibbonControl, ByVal pressed As Boolean)
        On Error Resume Next
        If VelnoMex.Component.Tip.ShowCtrlHelp(control) Then Return
        VelnoMex.Component.Tip.ShowHelp(control)
        If Not VelnoMex.Component.VIP.IsToolsPermitAvaible() Then
            VelnoMex.Component.VIP.ShowRegDlg("btnId", True)
        Else
            Select Case control.Id
                Case "btn_Email_Multi"
                    EmailMulti_Manager.ExcelMulti_Click(pressed)
                    ' Each toggle invalidates only its own control, so the other toggle keeps its
                    ' cached pressed state.
                    VelnoMex.Constant.GLB.xlRibbonUI.InvalidateControl("btn_Email_Multi")
                Case "btn_Email_Split"
                    EmailSplit_Manager.ExcelSplit_Click(pressed)
                    VelnoMex.Constant.GLB.xlRibbonUI.InvalidateControl("btn_Email_Split")
            End Select
        End If
    End Sub

    Public Shared Sub btnEmail_act(ByVal control As Microsoft.Office.Core.IRibbonControl)
        On Error Resume Next
        If VelnoMex.Component.Tip.ShowCtrlHelp(control) Then Return
        VelnoMex.Component.Tip.ShowHelp(control)
        If Not VelnoMex.Component.VIP.IsToolsPermitAvaible() Then
            VelnoMex.Component.VIP.ShowRegDlg("btnId", True)
        Else
            Select Case control.Id
                Case "btn_Email_Current"
                    Dim frm As New EmailSendOne_Form
                    frm.Show()
                Case "btn_Email_Receiver"
                    Dim frm As New EmailRecvMag_Form
                    frm.Show()
                Case "btn_Email_Sender"
                    Dim frm As New EmailSenderMag_Form
                    frm.Show()
                Case "btn_OneAttach"
                    Dim frm As New SelectOneAttach_Form
                    frm.Show()
                ' btn_OneAttach_0 opens the same form as btn_OneAttach.
                Case "btn_OneAttach_0"
                    Dim frm As New SelectOneAttach_Form
                    frm.Show()
                Case "btn_MultiAttachs"
                    Dim frm As New SelectAttachs_Form
                    frm.Show()
            End Select
        End If
    End Sub

    '我的账户
    Public Shared Sub btn_MyAccount_act(ByVal control As Microsoft.Office.Core.IRibbonControl)
        On Error Resume Next
        Select Case control.Id
            Case "btn_MyAccount"
                Account.btn_MyAccount_act()
            Case "btn_MyFriends"
                ' FormMag.FormShow receives the stored form reference for the type, so the shown
                ' form is tied to that field.
                FormMag.FormShow(Of userFriendsForm)(FormMag.mUserFriendsForm)
            Case "btn_MyMessages"
                FormMag.FormShow(Of MyMessageForm)(FormMag.mMyMessageForm)
                ' The new-message flag is re-read from the server after the form opens.
                ' TeamWork_getImage_act uses this flag to choose the btn_MyMessages icon.
                UserStatus.HaveNewMessages = ServerHelp.HaveNewMessages(Nothing)
        End Select
    End Sub

    '加载
    Public Shared Function Teamwork_GetEnabled_act(ByVal control As Microsoft.Office.Core.IRibbonControl) As Boolean
        ' A local login can only set Islogged to True here; this method never resets it to False.
        If NewMem.LoginHelper.isLocalLogin() Then UserStatus.Islogged = True
        Return UserStatus.Islogged
    End Function

    '2.2020-7-20** 云盘 ***************************************************************

    '云盘
    Public Shared Function getPressed_CloudMag_act(ByVal control As Microsoft.Office.Core.IRibbonControl) As Boolean
        On Error Resume Next
        Dim ret As Boolean = False
        Select Case control.Id
            Case "btn_CloudMag"
                ' Only btn_CloudMag reports a state; any other id reads as not pressed.
                ret = CloundFileMag.RetPressed
        End Select
        Return ret
    End Function

    Public Shared Sub toggleBtn_CloudMag_act(ByVal control As Microsoft.Office.Core.IRibbonControl, ByVal pressed As Boolean)
        On Error Resume Next
        Select Case control.Id
            Case "btn_CloudMag"
                ' Passes the new pressed value on with no permit check, unlike the file-manager
                ' toggle.
                CloundFileMag.BtnClick(pressed)
        End Select
    End Sub

    '4.2023-12-26+**我的收藏***********************************************************

    '我的收藏
    Public Shared Function getFavImage_act(ByVal control As Microsoft.Office.Core.IRibbonControl) As System.Drawing.Bitmap
        ' btn_FavoriteAdd must be handled first because it also starts with "btn_Fav", but its
        ' suffix is not a number.
        Select Case control.Id
            Case "btn_FavoriteAdd"
                Return My.Resources.Favorite_128add
        End Select
        If control.Id.IndexOf("btn_Fav") = 0 Then
            ' The numeric suffix is the item index; for example, "btn_Fav3" becomes "3", which
            ' becomes item 3.
            Return FavManager.Fav_GetItemImage(Convert.ToInt32(control.Id.Replace("btn_Fav", "")))
        End If
        If control.Id.IndexOf("dm_Favorite") = 0 Then
            Return My.Resources.f6
        End If
        ' Ids matching no prefix get the generic add image.
        Return My.Resources.add
    End Function

    Public Shared Function getFavLabel_act(ByVal control As Microsoft.Office.Core.IRibbonControl) As String
        On Error Resume Next
        Dim ret As String = ""
        ' A non-numeric suffix makes CInt raise, which is swallowed, so ret stays empty. For
        ' example, "btn_FavoriteAdd" leaves "oriteAdd".
        If control.Id.IndexOf("btn_Fav") = 0 Then
            ret = FavManager.Fav_GetItemText(CInt(control.Id.Replace("btn_Fav", "")))
        End If
        If control.Id.IndexOf("dm_Favorite") = 0 Then
            ' A dynamic menu id such as "dm_Favorite2" gives the label of group 2.
            ret = FavManager.Fav_GetGroupText(CInt(control.Id.Replace("dm_Favorite", "")))
        End If
        Return ret
    End Function


    Public Shared Function getFavVisible_act(ByVal control As Microsoft.Office.Core.IRibbonControl) As Boolean
        On Error Resume Next
        ' Unlike GetVisible_Action's default, an id matching neither prefix here is hidden.
        Dim ret As Boolean = False
        If control.Id.IndexOf("btn_Fav") = 0 Then
            ret = FavManager.Fav_GetItemVisble(CInt(control.Id.Replace("btn_Fav", "")))
        End If
        If control.Id.IndexOf("dm_Favorite") = 0 Then
            ret = FavManager.Fav_GetGroupVisble(CInt(control.Id.Replace("dm_Favorite", "")))
        End If
        Return ret
    End Function

    Public Shared Function getFavContent_act(ByVal control As Microsoft.Office.Core.IRibbonControl) As String
        On Error Resume Next
        Dim ret As String = ""
        ' Only "dm_Favorite" menus have content; the result is the menu XML from FavManager, or
        ' empty on any error.
        If control.Id.IndexOf("dm_Favorite") = 0 Then
            ret = FavManager.Fav_GetGroupContent(CInt(control.Id.Replace("dm_Favorite", "")))
        End If
        Return ret
    End Function

    Public Shared Sub FavItem_act(ByVal control As Microsoft.Office.Core.IRibbonControl)
        On Error Resume Next
        ' The purchase form appears only when the user is neither registered nor in probation. And
        ' evaluates both flags.
        If Not NewMem.VipRegHelper.g_isReg And Not NewMem.VipRegHelper.g_isInProbation Then
            Dim frm2 As New NewMem.VIPReg_Form("http://www.sheettools.example", "http://www.sheettools.example/home/vip.aspx#buy", "", "升级会员（表格工具箱）", "感谢您的使用！会员体验期已经结束了，但不影响其他功能的使用。" & vbCrLf & vbCrLf & "我们期待您的支持！需要加入会员，请点击链接""购买页面""。")
            frm2.Show()
            Return
        End If

        If control.Id.IndexOf("btn_Fav") = 0 Then
            ' Only item buttons run a favorite; any other id passes the gate and does nothing.
            FavManager.RunFav2(CInt(control.Id.Replace("btn_Fav", "")))
        End If
    End Sub

    Public Shared Sub btnFav_act(ByVal control As Microsoft.Office.Core.IRibbonControl)
        On Error Resume Next
        Select Case control.Id
            Case "btn_FavoriteAdd"
                Fav.btn_FavoriteAdd_act()
            Case "btn_Favorite"
                Fav.btn_Favorite_act()
        End Select
    End Sub

    '9. ***************************************************************

    Public Shared Function getPressed_FileMag_act(ByVal control As Microsoft.Office.Core.IRibbonControl) As Boolean
        On Error Resume Next
        Dim ret As Boolean = False
        Select Case control.Id
            Case "btn_fileMag"
                ' Only btn_fileMag reports a state; other ids read as not pressed.
                ret = FileMag.FileManager_RetPressed
        End Select
        Return ret
    End Function

    Public Shared Sub toggleBtn_FileMag_act(ByVal control As Microsoft.Office.Core.IRibbonControl, ByVal pressed As Boolean)
        On Error Resume Next
        ' Same registration gate as FavItem_act; when it fails, the toggle state is not passed to
        ' FileMag.
        If Not NewMem.VipRegHelper.g_isReg And Not NewMem.VipRegHelper.g_isInProbation Then
            Dim frm2 As New NewMem.VIPReg_Form("http://www.sheettools.example", "http://www.sheettools.example/home/vip.aspx#buy", "", "升级会员（表格工具箱）", "感谢您的使用！会员体验期已经结束了，但不影响其他功能的使用。" & vbCrLf & vbCrLf & "我们期待您的支持！需要加入会员，请点击链接""购买页面""。")
            frm2.Show()
            Return
        End If

        Select Case control.Id
            Case "btn_fileMag"

                FileMag.FileManager_Click(pressed)
                ' Invalidating makes the ribbon query getPressed_FileMag_act again, so the button
                ' matches FileManager_RetPressed.
                VelnoMex.Constant.GLB.xlRibbonUI.InvalidateControl("btn_fileMag")
        End Select
    End Sub

    Public Shared Function getFileMagImage_act(ByVal control As Microsoft.Office.Core.IRibbonControl) As System.Drawing.Bitmap
        Select Case control.Id
            Case "btn_fileMag"
                Return My.Resources.computer6
        End Select
        Return Nothing
    End Function

    '10. ***************************************************************

    Public Shared Function dmTemplate_getContent(ByVal control As Microsoft.Office.Core.IRibbonControl) As String
        On Error Resume Next
        ' If GetTemplateContent raises, On Error Resume Next skips the Return, and the function
        ' ends with its default value, Nothing.
        Return Template.GetTemplateContent()
    End Function

    Public Shared Sub btn_Template_act(ByVal control As Microsoft.Office.Core.IRibbonControl)
        On Error Resume Next
        ' These buttons are told apart by Tag rather than Id, so several controls can share one
        ' action.
        Select Case control.Tag
            Case "New"
                Dim frm2 As New TemplateItemAdd_Form
                ' The modal dialog blocks until it closes. Only an OK result reloads the templates
                ' and invalidates dm_Template, so the ribbon calls dmTemplate_getContent again.
                If frm2.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                    Template.Template_Init()
                    VelnoMex.Constant.GLB.xlRibbonUI.InvalidateControl("dm_Template")
                End If
            Case "Manage"
                ' Invalidation runs however the manage window closes, so the menu is always
                ' rebuilt afterwards.
                Template.btn_Template_mag()
                VelnoMex.Constant.GLB.xlRibbonUI.InvalidateControl("dm_Template")
            Case "Refresh"
                Template.Template_Init()
                VelnoMex.Constant.GLB.xlRibbonUI.InvalidateControl("dm_Template")
        End Select
    End Sub

    Public Shared Sub btn_TemplateItem_act(ByVal control As Microsoft.Office.Core.IRibbonControl)
        On Error Resume Next
        ' The control's Tag is what picks the template item, so each item button must carry its
        ' key in Tag.
        Template.btn_TemplateItem(control.Tag)
    End Sub

    '13,2024-

    '发送数据库
    Public Shared Sub btn_Dtb_act(ByVal control As Microsoft.Office.Core.IRibbonControl)
        On Error Resume Next
        ' Without a permit, the registration dialog appears and the handler returns before any
        ' form is created.
        If VelnoMex.Component.VIP.IsToolsPermitAvaible() = False Then
            VelnoMex.Component.VIP.ShowRegDlg("btnId", True)
            Return
        End If

        Select Case control.Id
            Case "btn_DtbSend"
                Dim frm As New DtbSend_Form
                frm.Show()
            Case "btn_DtbManage"
                Dim frm As New DtbManage_Form
                frm.Show()
        End Select
    End Sub

End Class
