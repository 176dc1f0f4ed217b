Imports Office = Microsoft.Office.Core

Namespace VelnoMex
    ''' <summary>
    ''' Ribbon callbacks of the plug-ins' controls. A plug-in's controls sit in a group (or tab) of
    ''' the ribbon XML whose tag names the plug-in as "dll|type", e.g.
    ''' tag="VelnoMex.AITool.dll|VelnoMex.AITool.Main"; each callback hands the control on to that
    ''' plug-in through PluginInvoker, which loads and starts it on first use. As in UserUI's other
    ''' callbacks, a failure (a plug-in not installed) is skipped: the control then reads as hidden.
    ''' </summary>
    Partial Public Class UserUI
        Private Shared Function PluginOf(ByVal control As Office.IRibbonControl) As String()
            Dim xml As New System.Xml.XmlDocument
            xml.LoadXml(GLB.RibbonXml)
            For Each node As System.Xml.XmlElement In xml.GetElementsByTagName("*")
                If node.GetAttribute("id") = control.Id Then
                    Dim e As System.Xml.XmlNode = node
                    While TypeOf e Is System.Xml.XmlElement
                        Dim tag As String = DirectCast(e, System.Xml.XmlElement).GetAttribute("tag")
                        If tag.Contains("|") Then Return tag.Split("|"c)
                        e = e.ParentNode
                    End While
                End If
            Next
            Throw New ArgumentException("No plug-in holds the control " & control.Id)
        End Function

        Public Sub Plugin_Btn_Action(control As Office.IRibbonControl)
            On Error Resume Next
            Dim p As String() = PluginOf(control)
            PluginInvoker.Btn_Action(p(0), p(1), control)
        End Sub

        Public Sub Plugin_TglBtn_Action(control As Office.IRibbonControl, pressed As Boolean)
            On Error Resume Next
            Dim p As String() = PluginOf(control)
            PluginInvoker.TglBtn_Action(p(0), p(1), control, pressed)
        End Sub

        Public Function Plugin_GetPressed_Action(control As Office.IRibbonControl) As Boolean
            On Error Resume Next
            Dim p As String() = PluginOf(control)
            Return PluginInvoker.GetPressed_Action(p(0), p(1), control)
        End Function

        Public Function Plugin_GetImage_Action(control As Office.IRibbonControl) As Bitmap
            On Error Resume Next
            Dim p As String() = PluginOf(control)
            Return PluginInvoker.GetImage_Action(p(0), p(1), control)
        End Function

        Public Function Plugin_GetVisible_Action(control As Office.IRibbonControl) As Boolean
            On Error Resume Next
            Dim p As String() = PluginOf(control)
            Return PluginInvoker.GetVisible_Action(p(0), p(1), control)
        End Function

        Public Function Plugin_GetEnabled_Action(control As Office.IRibbonControl) As Boolean
            On Error Resume Next
            Dim p As String() = PluginOf(control)
            Return PluginInvoker.GetEnabled_Action(p(0), p(1), control)
        End Function

        Public Function Plugin_GetLabel_Action(control As Office.IRibbonControl) As String
            On Error Resume Next
            Dim p As String() = PluginOf(control)
            Return PluginInvoker.GetLabel_Action(p(0), p(1), control)
        End Function

        Public Function Plugin_GetContent_Action(control As Office.IRibbonControl) As String
            On Error Resume Next
            Dim p As String() = PluginOf(control)
            Return PluginInvoker.GetContent_Action(p(0), p(1), control)
        End Function

        Public Function Plugin_GetSupertip_Action(control As Office.IRibbonControl) As String
            On Error Resume Next
            Dim p As String() = PluginOf(control)
            Return PluginInvoker.GetSupertip_Action(p(0), p(1), control)
        End Function

        ' Plug-ins whose Main hands each callback on by its name (GetType(CallBack).GetMethod(callbackName)):
        ' their tabs in UserUI.xml keep their own callback names, and each name here hands the control on
        ' to its plug-in under that name.
        Private Const FormulaGuideDll As String = "VelnoMex.FormulaGuide.dll"
        Private Const FormulaGuideMain As String = "VelnoMex.FormulaGuide.Main"
        Private Const PictureToolDll As String = "VelnoMex.PictureTool.dll"
        Private Const PictureToolMain As String = "VelnoMex.PictureTool.Main"
        Private Const FinAuditDll As String = "VelnoMex.FinAudit.dll"
        Private Const FinAuditMain As String = "VelnoMex.FinAudit.Main"
        Private Const TeamWorkDll As String = "VelnoMex.TeamWork.dll"
        Private Const TeamWorkMain As String = "VelnoMex.TeamWork.Main"

        ' VelnoMex.FormulaGuide.dll
        Public Sub btn_FastInputFormula_act(control As Office.IRibbonControl)
            On Error Resume Next
            PluginInvoker.Btn_Action(FormulaGuideDll, FormulaGuideMain, "btn_FastInputFormula_act", control)
        End Sub
        Public Sub btn_UDFFastItemFormular_act(control As Office.IRibbonControl)
            On Error Resume Next
            PluginInvoker.Btn_Action(FormulaGuideDll, FormulaGuideMain, "btn_UDFFastItemFormular_act", control)
        End Sub
        Public Sub btnDate_act(control As Office.IRibbonControl)
            On Error Resume Next
            PluginInvoker.Btn_Action(FormulaGuideDll, FormulaGuideMain, "btnDate_act", control)
        End Sub
        Public Sub btnExtract_act(control As Office.IRibbonControl)
            On Error Resume Next
            PluginInvoker.Btn_Action(FormulaGuideDll, FormulaGuideMain, "btnExtract_act", control)
        End Sub
        Public Sub btnFind_act(control As Office.IRibbonControl)
            On Error Resume Next
            PluginInvoker.Btn_Action(FormulaGuideDll, FormulaGuideMain, "btnFind_act", control)
        End Sub
        Public Sub btnLg_act(control As Office.IRibbonControl)
            On Error Resume Next
            PluginInvoker.Btn_Action(FormulaGuideDll, FormulaGuideMain, "btnLg_act", control)
        End Sub
        Public Sub btnMath_act(control As Office.IRibbonControl)
            On Error Resume Next
            PluginInvoker.Btn_Action(FormulaGuideDll, FormulaGuideMain, "btnMath_act", control)
        End Sub
        Public Sub btnText_act(control As Office.IRibbonControl)
            On Error Resume Next
            PluginInvoker.Btn_Action(FormulaGuideDll, FormulaGuideMain, "btnText_act", control)
        End Sub
        Public Function dmFastInputFormula_getContent(control As Office.IRibbonControl) As String
            On Error Resume Next
            Return PluginInvoker.GetContent_Action(FormulaGuideDll, FormulaGuideMain, "dmFastInputFormula_getContent", control)
        End Function
        Public Sub Formula_btnHelp_act(control As Office.IRibbonControl)
            On Error Resume Next
            PluginInvoker.Btn_Action(FormulaGuideDll, FormulaGuideMain, "Formula_btnHelp_act", control)
        End Sub
        Public Function FormulaGuide_getImage_act(control As Office.IRibbonControl) As Bitmap
            On Error Resume Next
            Return PluginInvoker.GetImage_Action(FormulaGuideDll, FormulaGuideMain, "FormulaGuide_getImage_act", control)
        End Function
        Public Function FormulaGuide_getPressed_act(control As Office.IRibbonControl) As Boolean
            On Error Resume Next
            Return PluginInvoker.GetPressed_Action(FormulaGuideDll, FormulaGuideMain, "FormulaGuide_getPressed_act", control)
        End Function
        Public Sub FormulaGuide_toggleBtn_act(control As Office.IRibbonControl, pressed As Boolean)
            On Error Resume Next
            PluginInvoker.TglBtn_Action(FormulaGuideDll, FormulaGuideMain, "FormulaGuide_toggleBtn_act", control, pressed)
        End Sub
        ' VelnoMex.PictureTool.dll
        Public Sub btn_PictureTool_Help_act(control As Office.IRibbonControl)
            On Error Resume Next
            PluginInvoker.Btn_Action(PictureToolDll, PictureToolMain, "btn_PictureTool_Help_act", control)
        End Sub
        Public Sub btnChart_act(control As Office.IRibbonControl)
            On Error Resume Next
            PluginInvoker.Btn_Action(PictureToolDll, PictureToolMain, "btnChart_act", control)
        End Sub
        Public Sub btnPic_act(control As Office.IRibbonControl)
            On Error Resume Next
            PluginInvoker.Btn_Action(PictureToolDll, PictureToolMain, "btnPic_act", control)
        End Sub
        Public Sub btnQRCode_act(control As Office.IRibbonControl)
            On Error Resume Next
            PluginInvoker.Btn_Action(PictureToolDll, PictureToolMain, "btnQRCode_act", control)
        End Sub
        Public Function getPictureToolImage_act(control As Office.IRibbonControl) As Bitmap
            On Error Resume Next
            Return PluginInvoker.GetImage_Action(PictureToolDll, PictureToolMain, "getPictureToolImage_act", control)
        End Function
        ' VelnoMex.FinAudit.dll
        Public Sub btn_AuditHelp_act(control As Office.IRibbonControl)
            On Error Resume Next
            PluginInvoker.Btn_Action(FinAuditDll, FinAuditMain, "btn_AuditHelp_act", control)
        End Sub
        Public Sub btnAudit_act(control As Office.IRibbonControl)
            On Error Resume Next
            PluginInvoker.Btn_Action(FinAuditDll, FinAuditMain, "btnAudit_act", control)
        End Sub
        Public Sub btnAudit_HLA_act(control As Office.IRibbonControl)
            On Error Resume Next
            PluginInvoker.Btn_Action(FinAuditDll, FinAuditMain, "btnAudit_HLA_act", control)
        End Sub
        Public Sub btnFinance_act(control As Office.IRibbonControl)
            On Error Resume Next
            PluginInvoker.Btn_Action(FinAuditDll, FinAuditMain, "btnFinance_act", control)
        End Sub
        Public Sub btnInvoice_act(control As Office.IRibbonControl)
            On Error Resume Next
            PluginInvoker.Btn_Action(FinAuditDll, FinAuditMain, "btnInvoice_act", control)
        End Sub
        Public Function getFinAudit_Pressed_act(control As Office.IRibbonControl) As Boolean
            On Error Resume Next
            Return PluginInvoker.GetPressed_Action(FinAuditDll, FinAuditMain, "getFinAudit_Pressed_act", control)
        End Function
        Public Function getImage_Fin_act(control As Office.IRibbonControl) As Bitmap
            On Error Resume Next
            Return PluginInvoker.GetImage_Action(FinAuditDll, FinAuditMain, "getImage_Fin_act", control)
        End Function
        Public Function getImageAudit_act(control As Office.IRibbonControl) As Bitmap
            On Error Resume Next
            Return PluginInvoker.GetImage_Action(FinAuditDll, FinAuditMain, "getImageAudit_act", control)
        End Function
        Public Function getLabelAudit_act(control As Office.IRibbonControl) As String
            On Error Resume Next
            Return PluginInvoker.GetLabel_Action(FinAuditDll, FinAuditMain, "getLabelAudit_act", control)
        End Function
        Public Sub toggleBtn_Finance_act(control As Office.IRibbonControl, pressed As Boolean)
            On Error Resume Next
            PluginInvoker.TglBtn_Action(FinAuditDll, FinAuditMain, "toggleBtn_Finance_act", control, pressed)
        End Sub
        ' VelnoMex.TeamWork.dll
        Public Sub btn_Dtb_act(control As Office.IRibbonControl)
            On Error Resume Next
            PluginInvoker.Btn_Action(TeamWorkDll, TeamWorkMain, "btn_Dtb_act", control)
        End Sub
        Public Sub btn_MyAccount_act(control As Office.IRibbonControl)
            On Error Resume Next
            PluginInvoker.Btn_Action(TeamWorkDll, TeamWorkMain, "btn_MyAccount_act", control)
        End Sub
        Public Sub btn_Template_act(control As Office.IRibbonControl)
            On Error Resume Next
            PluginInvoker.Btn_Action(TeamWorkDll, TeamWorkMain, "btn_Template_act", control)
        End Sub
        Public Sub btn_TemplateItem_act(control As Office.IRibbonControl)
            On Error Resume Next
            PluginInvoker.Btn_Action(TeamWorkDll, TeamWorkMain, "btn_TemplateItem_act", control)
        End Sub
        Public Sub btnEmail_act(control As Office.IRibbonControl)
            On Error Resume Next
            PluginInvoker.Btn_Action(TeamWorkDll, TeamWorkMain, "btnEmail_act", control)
        End Sub
        Public Sub btnFav_act(control As Office.IRibbonControl)
            On Error Resume Next
            PluginInvoker.Btn_Action(TeamWorkDll, TeamWorkMain, "btnFav_act", control)
        End Sub
        Public Sub btnSms_act(control As Office.IRibbonControl)
            On Error Resume Next
            PluginInvoker.Btn_Action(TeamWorkDll, TeamWorkMain, "btnSms_act", control)
        End Sub
        Public Function dmTemplate_getContent(control As Office.IRibbonControl) As String
            On Error Resume Next
            Return PluginInvoker.GetContent_Action(TeamWorkDll, TeamWorkMain, "dmTemplate_getContent", control)
        End Function
        Public Sub FavItem_act(control As Office.IRibbonControl)
            On Error Resume Next
            PluginInvoker.Btn_Action(TeamWorkDll, TeamWorkMain, "FavItem_act", control)
        End Sub
        Public Function getFavContent_act(control As Office.IRibbonControl) As String
            On Error Resume Next
            Return PluginInvoker.GetContent_Action(TeamWorkDll, TeamWorkMain, "getFavContent_act", control)
        End Function
        Public Function getFavImage_act(control As Office.IRibbonControl) As Bitmap
            On Error Resume Next
            Return PluginInvoker.GetImage_Action(TeamWorkDll, TeamWorkMain, "getFavImage_act", control)
        End Function
        Public Function getFavLabel_act(control As Office.IRibbonControl) As String
            On Error Resume Next
            Return PluginInvoker.GetLabel_Action(TeamWorkDll, TeamWorkMain, "getFavLabel_act", control)
        End Function
        Public Function getFavVisible_act(control As Office.IRibbonControl) As Boolean
            On Error Resume Next
            Return PluginInvoker.GetVisible_Action(TeamWorkDll, TeamWorkMain, "getFavVisible_act", control)
        End Function
        Public Function getFileMagImage_act(control As Office.IRibbonControl) As Bitmap
            On Error Resume Next
            Return PluginInvoker.GetImage_Action(TeamWorkDll, TeamWorkMain, "getFileMagImage_act", control)
        End Function
        Public Function getPressed_CloudMag_act(control As Office.IRibbonControl) As Boolean
            On Error Resume Next
            Return PluginInvoker.GetPressed_Action(TeamWorkDll, TeamWorkMain, "getPressed_CloudMag_act", control)
        End Function
        Public Function getPressed_FileMag_act(control As Office.IRibbonControl) As Boolean
            On Error Resume Next
            Return PluginInvoker.GetPressed_Action(TeamWorkDll, TeamWorkMain, "getPressed_FileMag_act", control)
        End Function
        Public Function getPressedEmail_act(control As Office.IRibbonControl) As Boolean
            On Error Resume Next
            Return PluginInvoker.GetPressed_Action(TeamWorkDll, TeamWorkMain, "getPressedEmail_act", control)
        End Function
        Public Function getPressedSmsSend_act(control As Office.IRibbonControl) As Boolean
            On Error Resume Next
            Return PluginInvoker.GetPressed_Action(TeamWorkDll, TeamWorkMain, "getPressedSmsSend_act", control)
        End Function
        Public Sub TeamWork_btn_act(control As Office.IRibbonControl)
            On Error Resume Next
            PluginInvoker.Btn_Action(TeamWorkDll, TeamWorkMain, "TeamWork_btn_act", control)
        End Sub
        Public Function Teamwork_GetEnabled_act(control As Office.IRibbonControl) As Boolean
            On Error Resume Next
            Return PluginInvoker.GetEnabled_Action(TeamWorkDll, TeamWorkMain, "Teamwork_GetEnabled_act", control)
        End Function
        Public Function TeamWork_getImage_act(control As Office.IRibbonControl) As Bitmap
            On Error Resume Next
            Return PluginInvoker.GetImage_Action(TeamWorkDll, TeamWorkMain, "TeamWork_getImage_act", control)
        End Function
        Public Sub tglbtnEmail_act(control As Office.IRibbonControl, pressed As Boolean)
            On Error Resume Next
            PluginInvoker.TglBtn_Action(TeamWorkDll, TeamWorkMain, "tglbtnEmail_act", control, pressed)
        End Sub
        Public Sub tglbtnSmsSend_act(control As Office.IRibbonControl, pressed As Boolean)
            On Error Resume Next
            PluginInvoker.TglBtn_Action(TeamWorkDll, TeamWorkMain, "tglbtnSmsSend_act", control, pressed)
        End Sub
        Public Sub toggleBtn_CloudMag_act(control As Office.IRibbonControl, pressed As Boolean)
            On Error Resume Next
            PluginInvoker.TglBtn_Action(TeamWorkDll, TeamWorkMain, "toggleBtn_CloudMag_act", control, pressed)
        End Sub
        Public Sub toggleBtn_FileMag_act(control As Office.IRibbonControl, pressed As Boolean)
            On Error Resume Next
            PluginInvoker.TglBtn_Action(TeamWorkDll, TeamWorkMain, "toggleBtn_FileMag_act", control, pressed)
        End Sub
    End Class
End Namespace
