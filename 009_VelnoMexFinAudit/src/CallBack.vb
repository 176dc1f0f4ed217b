' Ribbon callbacks for the finance and audit tabs: the ribbon calls these shared methods with the
' clicked control, and each one picks an image, label, pressed state or action by matching the
' control's Id string. The action handlers open a tool form or call a static routine in Finance,
' MainFun, EasyDeal, NumFormat, AuditReport or HighLightArea. Before acting, the finance and audit
' handlers may show help, record the use and check registration. Three handlers then refresh a
' control with InvalidateControl so that the ribbon asks the getter callbacks here for its new
' pressed state or label.
Imports System.Windows.Forms
Imports VelnoMex.Utils
Imports VelnoMex.Constant
Imports VelnoMex.Component
Public Class CallBack

    ''' <summary>
    ''' The bookmark image is assigned first as a fallback. Any Id not listed here, such as
    ''' btn_Finance_Up2Num, keeps it. Ids in the list replace it, and btn_Finance_KindMoneyCount and
    ''' menu_FinanceMoney share the same money image.
    ''' </summary>
    Public Shared Function getImage_Fin_act(ByVal control As Microsoft.Office.Core.IRibbonControl) As Bitmap
        getImage_Fin_act = My.Resources.Resources.bookmark_16px3
        Select Case control.Id
            Case "btn_Finance_PersonTax"
                getImage_Fin_act = My.Resources.FinanceRes.Money_32px
            Case "btn_Finance_YearTax"
                getImage_Fin_act = My.Resources.FinanceRes.wangwang_money_32px
            Case "btn_Finance_Upper"
                getImage_Fin_act = My.Resources.FinanceRes.ZhnMoneyUpper
            Case "btn_Finance_zhehe"
                getImage_Fin_act = My.Resources.FinanceRes.MoneyZheHe
            Case "btn_Finance_anjie"
                getImage_Fin_act = My.Resources.FinanceRes.Bank_hot_32px
            Case "btn_Finance_splitMoney"
                getImage_Fin_act = My.Resources.FinanceRes.MoneySplit
            Case "btn_Finance_KindMoneyCount"
                getImage_Fin_act = My.Resources.FinanceRes.money
            Case "menu_FinanceMoney"
                getImage_Fin_act = My.Resources.FinanceRes.money
            Case "btn_Finance_GongZiTiao"
                getImage_Fin_act = My.Resources.FinanceRes.Billing_32px
            Case "btn_Finance_SumCopy"
                getImage_Fin_act = My.Resources.FinanceRes.SumAndCopy
            Case "btn_AcctNumDiff"
                getImage_Fin_act = My.Resources.FinanceRes.compare_bar_diagram_0
            Case "btn_Finance_chazhi"
                getImage_Fin_act = My.Resources.FinanceRes.fin_chazhi
            Case "btn_Finance_FixZero"
                getImage_Fin_act = My.Resources.FinanceRes.finace_add0
            Case "btn_Finance_ClrZero"
                getImage_Fin_act = My.Resources.FinanceRes.finace_remove0
            Case "btn_Finance_ToNumFmt"
                getImage_Fin_act = My.Resources.FinanceRes.Fin_ToNumFmt
            Case "menu_FinanceUsal"
                getImage_Fin_act = My.Resources.FinanceRes.invoice_32px3
        End Select

    End Function
    ''' <summary>
    ''' The order of steps matters. If ShowCtrlHelp returns True, the click is taken as a help
    ''' request and nothing else runs. Otherwise help is shown and the use is recorded before the
    ''' permit check. This means a user who is not permitted still has the click recorded, then sees
    ''' the registration dialog and returns without any tool opening.
    ''' </summary>
    Public Shared Sub btnFinance_act(ByVal control As Microsoft.Office.Core.IRibbonControl)

        If Tip.ShowCtrlHelp(control) Then
            Return
        End If
        Tip.ShowHelp(control)
        Record.RecordFunction(control)
        If VIP.IsToolsPermitAvaible() = False Then
            VIP.ShowRegDlg("btnId", True)
            Return
        End If
        ' Most cases create a new form and show it modelessly, so each click opens another
        ' instance. Two Ids call Finance routines directly. An Id with no matching case does
        ' nothing.
        Select Case control.Id
            Case "btn_Finance_PersonTax"
                Dim f As New Fin_PersonTaxNew_Form : f.Show()
            Case "btn_Finance_YearTax"
                Dim f As New Fin_PersonYearTax_Form : f.Show()
            Case "btn_Finance_Upper"
                Dim f As New Fin_NumToMoney_Form : f.Show()
            Case "btn_Finance_Up2Num"
                Dim f As New Fin_MoneyToNum_Form : f.Show()
            Case "btn_Finance_Str2Num"
                Dim f As New Fin_StrToNum_Form : f.Show()
            Case "btn_Finance_Str2ENum"
                Dim f As New Fin_NumToEMoney_Form : f.Show()
            Case "btn_Finance_Subtotal"
                Dim f As New Fin_SubTotal_Form : f.Show()
            Case "btn_Finance_zhehe"
                Dim f As New Fin_ZheHe_Form : f.Show()
            Case "btn_Finance_anjie"
                Dim f As New Fin_AnJie : f.Show()
            Case "btn_Finance_splitMoney"
                Dim f As New FinMoneySplit_Form : f.Show()
            Case "btn_Finance_KindMoneyCount"
                Dim f As New Fin_KindMoney_Form : f.Show()
            Case "btn_Finance_GongZiTiao"
                Dim f As New Fin_GongZiTiao_Form : f.Show()
            Case "btn_Finance_SumCopy"
                Finance.Fin_SumCopy()
            Case "btn_Finance_ColsSum"
                Dim f As New ColsSum_Form : f.Show()
            Case "btn_Finance_Round"
                Dim f As New FinanceRound_Form() : f.Show()
            Case "btn_Finance_chazhi"
                Dim f As New Fin_ChaZhi_Form : f.Show()
            Case "btn_Finance_FixZero"
                Dim f As New Fin_FixZero_Form : f.Show()
            Case "btn_Finance_ClrZero"
                Dim f As New Fin_ClrZero_Form : f.Show()
            Case "btn_Finance_ToNumFmt"
                Dim f As New FinanceToNumFmt_Form : f.Show()
            Case "btn_NegativeSetting"
                Dim f As New Fin_NumberNeg_Form : f.Show()
            Case "btn_Format_set"
                ' This one form is opened with ShowDialog, so the ribbon callback blocks until the
                ' user closes it, unlike the modeless forms around it.
                Dim f As New NumFormat_Form : f.ShowDialog()
            Case "btn_AcctNumDiff"
                Finance.btn_AcctNumDiff()
            Case Else
        End Select

    End Sub

    ''' <summary>
    ''' This handler serves toggle buttons, so the ribbon passes the new pressed state. It runs the
    ''' same help and record steps as btnFinance_act but has no registration check.
    ''' </summary>
    Public Shared Sub toggleBtn_Finance_act(ByVal control As Microsoft.Office.Core.IRibbonControl, ByVal pressed As Boolean)

        If Tip.ShowCtrlHelp(control) Then
            Return
        End If
        Tip.ShowHelp(control)
        Record.RecordFunction(control)
        Select Case control.Id
            Case "btn_showFormatNumbic"
                Finance.btn_showFormatNumbic(control, pressed)
                ' Invalidating the control makes the ribbon call getFinAudit_Pressed_act again, so
                ' the button's pressed look is read back from Finance rather than assumed from the
                ' click.
                GLB.xlRibbonUI.InvalidateControl("btn_showFormatNumbic")
            Case Else
        End Select

    End Sub

    ''' <summary>
    ''' On Error Resume Next means a failure while recording or creating the form is dropped without
    ''' a message. This handler has no help or permission step.
    ''' </summary>
    Public Shared Sub btnInvoice_act(ByVal control As Microsoft.Office.Core.IRibbonControl)

        On Error Resume Next
        Record.RecordFunction(control)
        Select Case control.Id
            Case "btn_VATInvoice"
                Dim f As New VATInvoiceForm : f.Show()
            Case Else
        End Select

    End Sub
    ''' <summary>
    ''' Only btn_showFormatNumbic has a real state. Every other Id returns False. If the Finance
    ''' call raises, the error is skipped, the assignment does not happen and pressed stays False.
    ''' </summary>
    Public Shared Function getFinAudit_Pressed_act(ByVal control As Microsoft.Office.Core.IRibbonControl) As Boolean
        On Error Resume Next
        Dim pressed As Boolean = False
        Select Case control.Id
            Case "btn_showFormatNumbic"
                pressed = Finance.btn_showFormatNumbic_RetPressed()
            Case Else
        End Select
        Return pressed
    End Function

    ''' <summary>
    ''' cl0 is the default and is also the image for btn_zero_clear, so unknown Ids look like that
    ''' button.
    ''' </summary>
    Public Shared Function getImageAudit_act(ByVal control As Microsoft.Office.Core.IRibbonControl) As Bitmap
        getImageAudit_act = My.Resources.Audit.cl0
        Select Case control.Id
            Case "btn_num_del" : getImageAudit_act = My.Resources.Audit.cl12
            Case "btn_notnum_del" : getImageAudit_act = My.Resources.Audit.cl12_
            Case "btn_chinese_del" : getImageAudit_act = My.Resources.Audit.clcn
            Case "btn_notchinese_del" : getImageAudit_act = My.Resources.Audit.clcn_
            Case "btn_zero_clear" : getImageAudit_act = My.Resources.Audit.cl0
            Case "btn_letter_clear" : getImageAudit_act = My.Resources.Audit.clabc
            Case "btn_FinAudit_CloseTab" : getImageAudit_act = My.Resources.Resources.close2
            Case "btn_insertBorder_Top" : getImageAudit_act = My.Resources.Resources.BorderTop
            Case "btn_insertBorder_TopBottom" : getImageAudit_act = My.Resources.Resources.BorderTopAndBottom
            Case "btn_insertBorder_TopDoubleBottom" : getImageAudit_act = My.Resources.Resources.BorderTopAndDoubleBottom

        End Select


    End Function

    ''' <summary>
    ''' An empty label is returned for every Id except btn_fast_Home. That label comes from MainFun
    ''' each time the ribbon asks, which happens again after the invalidations in btnAudit_act.
    ''' </summary>
    Public Shared Function getLabelAudit_act(ByVal control As Microsoft.Office.Core.IRibbonControl) As String
        On Error Resume Next
        getLabelAudit_act = ""
        Select Case control.Id
            Case "btn_fast_Home" : getLabelAudit_act = MainFun.Fast_Home_RetLabel
        End Select
    End Function

    ''' <summary>
    ''' The highlight action runs without the CheckIsAllowed and permit checks that btnAudit_act
    ''' performs.
    ''' </summary>
    Public Shared Sub btnAudit_HLA_act(ByVal control As Microsoft.Office.Core.IRibbonControl)
        On Error Resume Next
        Select Case control.Id
            Case "btn_HLA" : HighLightArea.Excute_HLA()
        End Select
    End Sub
    ''' <summary>
    ''' Under On Error Resume Next, an error inside a tool routine moves on to End Select, so a
    ''' failed action ends with no message.
    ''' </summary>
    Public Shared Sub btnAudit_act(ByVal control As Microsoft.Office.Core.IRibbonControl)
        On Error Resume Next

        ' When CheckIsAllowed returns False, the handler exits before the permit check and before
        ' any tool runs.
        If CheckXlPre.CheckIsAllowed() = False Then Return
        '未注册 ，显示窗体 20170802 
        If VIP.IsToolsPermitAvaible() = False Then
            ' No Return follows the dialog here, unlike in btnFinance_act. After the dialog,
            ' execution continues into the Select and the chosen tool still runs.
            VIP.ShowRegDlg("btnId", True)
        End If
        Select Case control.Id
            Case "btn_zero_clear" : MainFun.btn_zero_clear()
            Case "btn_letter_clear" : MainFun.btn_letter_clear()
            Case "btn_num_del" : MainFun.btn_num_del()
            Case "btn_notnum_del" : MainFun.btn_notnum_del()
            Case "btn_chinese_del" : MainFun.btn_chinese_del()
            Case "btn_notchinese_del" : MainFun.btn_notchinese_del()
            Case "btn_pasteUnlock" : MainFun.btn_pasteUnlock()
            Case "btn_ChangeSign" : MainFun.btn_ChangeSign()
            Case "btn_association" : MainFun.btn_association()
            Case "btn_opposite" : MainFun.btn_opposite()
            Case "btn_round_real" : MainFun.btn_round_real()
            Case "btn_round_add" : EasyDeal.btn_round_add()
            Case "btn_round_del" : EasyDeal.btn_round_del()
            Case "btn_OnlyValue" : MainFun.btn_OnlyValue()
            Case "btn_FormatNum" : NumFormat.btn_FormatNum()
            Case "btn_FormatNum_currence" : NumFormat.btn_FormatNum_currence()
            Case "btn_FormatNum_date" : NumFormat.btn_FormatNum_date()
            Case "btn_ResizeFill" : MainFun.btn_ResizeFill()
            Case "btn_insertBorder_Top" : MainFun.btn_insertBorder_Top()
            Case "btn_insertBorder_TopBottom" : MainFun.btn_insertBorder_TopBottom()
            Case "btn_insertBorder_TopDoubleBottom" : MainFun.btn_insertBorder_TopDoubleBottom()
            Case "btn_ws_hide" : MainFun.btn_ws_hide()
            Case "btn_ws_unhide" : MainFun.btn_ws_unhide()
            Case "btn_ws_asyncArea" : MainFun.btn_ws_asyncArea()
            Case "btn_WsCoded1" : MainFun.btn_WsCoded1()
            Case "btn_WsCoded2" : MainFun.btn_WsCoded2()
            Case "btn_CellPivot" : MainFun.btn_CellPivot()
            Case "btn_ws_cmp" : MainFun.btn_ws_cmp()
            Case "btn_ws_cmp_back" : MainFun.btn_ws_cmp_back()
            Case "btn_disparity" : MainFun.btn_disparity()
            Case "btn_disparity_back" : MainFun.btn_disparity_back()
            Case "btn_CheckSum" : AuditReport.btn_CheckSum()
            Case "btn_ws_listName" : MainFun.btn_ws_listName()
            Case "btn_ws_rename" : MainFun.btn_ws_rename()
            Case "btn_ws_rename_help" : MainFun.btn_ws_rename_help()
            Case "btn_file_listName" : MainFun.btn_file_listName()
            Case "btn_file_rename" : MainFun.btn_file_rename()
            Case "btn_file_rename_help" : MainFun.btn_file_rename_help()
            Case "btn_extract_wb" : MainFun.btn_extract_wb()
            Case "btn_extract_ws" : MainFun.btn_extract_ws()
            Case "btn_extract_range" : MainFun.btn_extract_range()
            Case "btn_HLA_set" : HighLightArea.btn_HLA_Setting()
            ' Both the go-home and set-home actions invalidate btn_fast_Home, so the ribbon asks
            ' getLabelAudit_act again and the button shows the current home from MainFun.
            Case "btn_fast_Home" : MainFun.btn_fast_Home() : GLB.xlRibbonUI.InvalidateControl("btn_fast_Home")
            Case "btn_fast_SetHome" : MainFun.btn_fast_SetHome() : GLB.xlRibbonUI.InvalidateControl("btn_fast_Home")
            ' The thousand-separator tool is the only case here that opens a form, and it is
            ' modeless like the finance forms.
            Case "btn_ThousandSeparator_add" : Dim f As New Fin_ThousandSeparator_Form : f.Show()
        End Select

    End Sub
    ''' <summary>
    ''' Neither case checks permissions or records use. On Error Resume Next hides any failure to
    ''' open the page or the form.
    ''' </summary>
    Public Shared Sub btn_AuditHelp_act(ByVal control As Microsoft.Office.Core.IRibbonControl)
        On Error Resume Next
        Select Case control.Id
            ' Process.Start with a web address passes it to the shell, which opens it in the
            ' system's default handler for that kind of address.
            Case "btn_AuditHelp" : System.Diagnostics.Process.Start("http://velnomex.example/home/AuditOrder.aspx")
            Case "btn_Audit_SettingCenter" : Dim f As New AuditSetting_Form : f.Show()
        End Select
    End Sub

End Class
