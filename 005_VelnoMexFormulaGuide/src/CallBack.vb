Imports VelnoMex.Component
Imports VelnoMex.Constant
Imports Office = Microsoft.Office.Core


''' <summary>
''' Static callbacks named in the ribbon XML. Each one branches on the control's Id or Tag, so
''' renaming a control in the XML needs the matching Case here, or the click does nothing.
''' </summary>
Public Class CallBack

    ''' <summary>
    ''' Any Id not listed falls through to the bookmark icon, so a control wired to this callback
    ''' never ends up without an image.
    ''' </summary>
    Public Shared Function FormulaGuide_getImage_act(control As Office.IRibbonControl) As Bitmap
        Select Case control.Id
            Case "btn_FormulaQuery"
                Return My.Resources.query_32px
            Case "btn_AI"
                Return My.Resources.AI_32px

            Case "btn_FormartEditor"
                Return My.Resources.editor
            Case "btn_FormulaGuide_CloseTab"
                Return My.Resources.close2
            Case Else
                Return My.Resources.bookmark_16px3
        End Select

    End Function
    Public Shared Function FormulaGuide_getPressed_act(control As Office.IRibbonControl) As Boolean
        ' If FormulaEditor_RetPressed throws, execution resumes and retVal is still False, so the
        ' toggle shows as not pressed.
        On Error Resume Next

        Dim retVal As Boolean = False
        Select Case control.Id
            Case "btn_FormartEditor"
                retVal = FormulaEditor_Manager.FormulaEditor_RetPressed()
        End Select
        Return retVal
    End Function

    Public Shared Sub FormulaGuide_toggleBtn_act(control As Office.IRibbonControl, pressed As Boolean)
        On Error Resume Next
        ' A click made while Ctrl is held is ignored. The editor is not toggled, and the control is
        ' invalidated so it shows the state the editor manager reports.
        If VelnoMex.Utils.KeyBoardHelper.IsCtrlON Then
            Constant.GLB.xlRibbonUI.InvalidateControl(control.Id)
            Return
        End If

        Select Case control.Id
            Case "btn_FormartEditor"
                FormulaEditor_Manager.FormulaEditor_Click(pressed)
                ' Office caches the pressed state. Invalidating makes it call
                ' FormulaGuide_getPressed_act again, so the button shows what the editor manager
                ' reports rather than the value passed in.
                Constant.GLB.xlRibbonUI.InvalidateControl("btn_FormartEditor")
            Case Else

        End Select
    End Sub

    Public Shared Sub Formula_btnHelp_act(control As Office.IRibbonControl)
        On Error Resume Next

        Select Case control.Id
            Case "btn_FormulaQuery"
                ' Errors are swallowed, so a failure to start the browser is silent.
                Process.Start("http://formula-help.example/School/Formula/index.aspx")
            Case "btn_FormulaGuide_CloseTab"
                ' Invalidating the group makes Office query its get-callbacks again. This button
                ' changes no state here.
                Constant.GLB.xlRibbonUI.InvalidateControl("g_FormulaGuide_CloseTab")
        End Select
    End Sub

    ''' <summary>
    ''' Logic tools. Each click builds a new modeless form, so repeated clicks open separate
    ''' instances. Unknown Ids do nothing.
    ''' </summary>
    Public Shared Sub btnLg_act(control As Office.IRibbonControl)
        On Error Resume Next
        '先检查是否试用期间已过期
        If Not VIP.IsToolsPermitAvaible Then
            VIP.ShowRegDlg("btnId", True)
        End If


        Select Case control.Id
            Case "btnLg_LogicIsNumber"
                Dim frm As New Form_LogicIsNumber()
                frm.Show()
            Case "btnLg_Logic_ContainString"
                Dim frm As New Form_Logic_ContainString()
                frm.Show()
            Case "btnLg_Logic_Odd"
                Dim frm As New Form_Logic_Odd()
                frm.Show()
            Case "btnLg_LogicEqual"
                ' The same form is also opened by btnText_LogicEqual.
                Dim frm As New Form_LogicEqual
                frm.Show()
            Case "btnLg_CountGrade"
                Dim frm As New CountGrade_Form()
                frm.Show()
            Case "btnLg_LogicNumber"
                Dim frm As New Form_LogicNumber
                frm.Show()
            Case "btnLg_Logic_Same"
                Dim frm As New Form_Logic_Same()
                frm.Show()
            Case "btnLg_Logic_NullCell"
                Dim frm As New Form_Logic_NullCell()
                frm.Show()
            Case "btnLg_Logic_IfError"
                Dim frm As New Form_Logic_IfError()
                frm.Show()
            Case "btnLg_AddIferror"
                ' The EasyDeal entries act on the sheet directly and open no dialog.
                EasyDeal.btn_iferror_add()
            Case "btnLg_DelIferror"
                EasyDeal.btn_iferror_del()
            Case "btnLg_FileExists"
                Dim frm As New Form_FileExists()
                frm.Show()
            Case "btnLg_AddRound"
                EasyDeal.btn_round_add()
            Case "btnLg_DelRound"
                EasyDeal.btn_round_del()
            Case "btnLg_FormulaDel"
                EasyDeal.btn_FormulaDel()

        End Select

    End Sub

    ''' <summary>
    ''' Text tools. Same pattern: permission check first, then one new modeless form per click.
    ''' </summary>
    Public Shared Sub btnText_act(control As Office.IRibbonControl)
        On Error Resume Next
        '先检查是否试用期间已过期
        If Not VIP.IsToolsPermitAvaible Then
            VIP.ShowRegDlg("btnId", True)
        End If

        Select Case control.Id
            Case "btnText_text_Substring"
                Dim frm As New Form_Text_Substring()
                frm.Show()
            Case "btnText_TextDelString"
                Dim frm As New Form_TextDelString()
                frm.Show()
            Case "btnText_TextInsert"
                Dim frm As New Form_TextInsert()
                frm.Show()
            ' Three Ids share Form_Text_Upper and differ only in the tab index. ShowTab is called
            ' before Show so the form opens on that tab.
            Case "btnText_Text_Upper0"
                Dim frm As New Form_Text_Upper()
                frm.ShowTab(0)
                frm.Show()
            Case "btnText_Text_Upper1"
                Dim frm As New Form_Text_Upper()
                frm.ShowTab(1)
                frm.Show()
            Case "btnText_Text_Upper2"
                Dim frm As New Form_Text_Upper()
                frm.ShowTab(2)
                frm.Show()
            Case "btnText_Text_Replace0"
                ' Like the Upper entries: tab 0 or 1 of one form, chosen by Id.
                Dim frm As New Form_Text_Replace()
                frm.ShowTab(0)
                frm.Show()
            Case "btnText_Text_Replace1"
                Dim frm As New Form_Text_Replace()
                frm.ShowTab(1)
                frm.Show()
            Case "btnText_Text_Trim"
                Dim frm As New Form_Text_Trim()
                frm.Show()
            Case "btnText_Sum_Com"
                Dim frm As New Form_Sum_Com()
                frm.Show()
            Case "btnText_LogicEqual"
                Dim frm As New Form_LogicEqual
                frm.Show()
            Case "btnText_TextSplit"
                Dim frm As New Form_TextSplit()
                frm.Show()
            Case "btnText_TextMatchRate"
                Dim frm As New Form_TextMatchRate()
                frm.Show()
            Case "btnText_TextMatch"
                Dim frm As New Form_TextMatch()
                frm.Show()
            Case "btnText_TextCommon"
                Dim frm As New Form_TextCommon()
                frm.Show()
            Case "btnText_pinyin"
                Dim frm As New Form_pinyin()
                frm.Show()
            Case "btnText_ZhCode"
                Dim frm As New Form_ZhCode()
                frm.Show()
            Case "btnText_EvaluateRange"
                Dim frm As New Form_EvaluateRange()
                frm.Show()
            Case "btnText_EvaluateExp"
                Dim frm As New Form_EvaluateExp()
                frm.Show()
            Case "btnText_TextCutMid"
                Dim frm As New Form_TextCutMid()
                frm.Show()
            Case "btnText_AutoFill"
                Dim frm As New Form_AutoFill()
                frm.Show()
            Case "btnText_Text_Regex"
                Dim frm As New Form_Text_Regex()
                frm.Show()
            Case "btnText_ColsIndex"
                Dim frm As New Form_ColsIndex()
                frm.Show()
            Case "btnText_FillNum"
                Dim frm As New Form_FillNum()
                frm.Show()
            Case "btnText_Text_ZXing"
                Dim frm As New Form_Text_ZXing
                frm.Show()
        End Select
    End Sub

    ''' <summary>
    ''' Lookup tools, with the same check-then-open pattern.
    ''' </summary>
    Public Shared Sub btnFind_act(control As Office.IRibbonControl)
        On Error Resume Next

        '先检查是否试用期间已过期
        If Not VIP.IsToolsPermitAvaible Then
            VIP.ShowRegDlg("btnId", True)
        End If

        Select Case control.Id
            Case "btnFind_Find_RepeatOneCol"
                Dim frm As New Form_Find_RepeatOneCol
                frm.Show()

            Case "btnFind_MLookup"
                Dim frm As New Form_MLookup()
                frm.Show()
            Case "btnFind_Find1"
                Dim frm As New Form_Find1()
                frm.Show()
            Case "btnFind_Find2"
                Dim frm As New Form_Find2()
                frm.Show()
            Case "btnFind_Find3"
                Dim frm As New Form_Find3()
                frm.Show()
        End Select

    End Sub

    ''' <summary>
    ''' Maths tools, with the same check-then-open pattern.
    ''' </summary>
    Public Shared Sub btnMath_act(control As Office.IRibbonControl)
        On Error Resume Next
        '先检查是否试用期间已过期
        If Not VIP.IsToolsPermitAvaible Then
            VIP.ShowRegDlg("btnId", True)
        End If
        Select Case control.Id
            Case "btnMath_Math_SumIf"
                Dim frm As New Form_Math_SumIf()
                frm.Show()
            Case "btnMath_Math_AverageIf"
                Dim frm As New Form_Math_AverageIf()
                frm.Show()
            Case "btnMath_Math_CountIf"
                Dim frm As New Form_Math_CountIf()
                frm.Show()
            Case "btnMath_Math_RMB"
                Dim frm As New Form_Math_RMB()
                frm.Show()
            Case "btnMath_Math_RMB2"
                Dim frm As New Form_Math_RMB2
                frm.Show()
            Case "btnMath_Math_Sum"
                Dim frm As New Form_Math_Sum()
                frm.Show()
            Case "btnMath_Math_Average"
                Dim frm As New Form_Math_Average()
                frm.Show()
            Case "btnMath_Math_Count"
                Dim frm As New Form_Math_Count()
                frm.Show()
            Case "btnMath_Math_Large"
                Dim frm As New Form_Math_Large()
                frm.Show()
            Case "btnMath_Math_Small"
                Dim frm As New Form_Math_Small()
                frm.Show()
            Case "btnMath_Math_Rank"
                Dim frm As New Form_Math_Rank()
                frm.Show()
            Case "btnMath_Math_Round"
                Dim frm As New Form_Math_Round()
                frm.Show()
            Case "btnMath_Math_Int"
                Dim frm As New Form_Math_Int()
                frm.Show()
            Case "btnMath_Math_Decimal"
                Dim frm As New Form_Math_Decimal
                frm.Show()
            Case "btnMath_Math_Abs"
                Dim frm As New Form_Math_Abs
                frm.Show()
            Case "btnMath_Math_Mod"
                Dim frm As New Form_Math_Mod()
                frm.Show()
            Case "btnMath_Math_Rand"
                Dim frm As New Form_Math_Rand()
                frm.Show()
            Case "btnMath_BgColorSum"
                Dim frm As New Form_BgColorSum()
                frm.Show()
            Case "btnMath_BgColorCount"
                Dim frm As New Form_BgColorCount()
                frm.Show()
            Case "btnMath_FgColorSum"
                Dim frm As New Form_FgColorSum()
                frm.Show()
            Case "btnMath_FgColorCount"
                Dim frm As New Form_FgColorCount()
                frm.Show()
            Case "btnMath_Math_Round2"
                Dim frm As New Form_Math_Round2()
                frm.Show()
            Case "btnMath_MergeSum"
                Dim frm As New Form_MergeSum()
                frm.Show()
            Case "btnMath_MergeCellsCount"
                Dim frm As New Form_MergeCellsCount()
                frm.Show()
            Case "btnMath_Perspective"
                Dim frm As New Form_Perspective()
                frm.Show()
            Case "btnMath_NumScope"
                Dim frm As New Form_NumScope()
                frm.Show()
            Case "btnMath_SumNRow"
                Dim frm As New Form_SumNRow()
                frm.Show()
            Case "btnMath_SumNCol"
                Dim frm As New Form_SumNCol()
                frm.Show()
            Case "btnMath_Math_RandomSampling"
                Dim frm As New Form_Math_RandomSampling()
                frm.Show()


        End Select

    End Sub

    ''' <summary>
    ''' Date tools, with the same check-then-open pattern.
    ''' </summary>
    Public Shared Sub btnDate_act(control As Office.IRibbonControl)
        On Error Resume Next
        '先检查是否试用期间已过期
        If Not VIP.IsToolsPermitAvaible Then
            VIP.ShowRegDlg("btnId", True)
        End If

        Select Case control.Id
            Case "btnDate_Date_Now"
                Dim frm As New Form_Date_Now()
                frm.Show()
            Case "btnDate_Date_Today"
                Dim frm As New Form_Date_Today()
                frm.Show()
            Case "btnDate_Date_TextToTime"
                Dim frm As New Form_Date_TextToTime()
                frm.Show()
            Case "btnDate_Date_TimeToFixed"
                Dim frm As New Form_Date_TimeToFixed()
                frm.Show()
            Case "btnDate_ZhLunarDate"
                Dim frm As New Form_ZhLunarDate()
                frm.Show()
            Case "btnDate_Date_GetPart"
                Dim frm As New Form_Date_GetPart()
                frm.Show()
            Case "btnDate_DateTimeCount"
                Dim frm As New Form_DateTimeCount()
                frm.Show()
            Case "btnDate_Date_AddDec"
                Dim frm As New Form_Date_AddDec()
                frm.Show()
            Case "btnDate_DateScope"
                Dim frm As New Form_DateScope()
                frm.Show()
        End Select

    End Sub

    ''' <summary>
    ''' Extraction tools, with the same check-then-open pattern.
    ''' </summary>
    Public Shared Sub btnExtract_act(control As Office.IRibbonControl)
        On Error Resume Next

        '先检查是否试用期间已过期
        If Not VIP.IsToolsPermitAvaible Then
            VIP.ShowRegDlg("btnId", True)
        End If

        Select Case control.Id

            Case "btnExtract_GetComment"
                Dim frm As New Form_GetComment()
                frm.Show()
            Case "btnExtract_GetBgColor"
                Dim frm As New Form_GetBgColor()
                frm.Show()
            Case "btnExtract_GetFgColor"
                Dim frm As New Form_GetFgColor()
                frm.Show()
            Case "btnExtract_GetSheetName"
                Dim frm As New Form_GetSheetName()
                frm.Show()
            Case "btnExtract_GetFormula"
                Dim frm As New Form_GetFormula()
                frm.Show()
            Case "btnExtract_TextGetExp"
                Dim frm As New Form_TextGetExp()
                frm.Show()
            Case "btnExtract_TextGetNum"
                Dim frm As New Form_TextGetNum()
                frm.Show()
            Case "btnExtract_Unique"
                Dim frm As New Form_Unique()
                frm.Show()
        End Select
    End Sub


    ''' <summary>
    ''' Supplies the content of the quick-insert dynamic menu. If GetFastInputContent throws, the
    ''' function returns Nothing, the default String value.
    ''' </summary>
    Public Shared Function dmFastInputFormula_getContent(control As Office.IRibbonControl) As String
        On Error Resume Next

        Return FastUDF.GetFastInputContent
    End Function

    ''' <summary>
    ''' Branches on Tag, not Id, so any control whose Tag is New, Manage or Refresh gets that
    ''' action. Other Tags do nothing. Unlike the tool groups, there is no permission check here.
    ''' </summary>
    Public Shared Sub btn_FastInputFormula_act(control As Office.IRibbonControl)
        On Error Resume Next
        '新增，管理，更新交由同一个按钮处理
        Select Case control.Tag
            Case "New"

                Dim frm As New FastFormulaAdd_Form
                ' The list is reloaded and the menu invalidated only when the add dialog closes
                ' with OK. Cancel leaves the menu as it was.
                If frm.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                    FastUDF.FastInputFormula_Init()
                    ' Office keeps the dynamic menu content until the menu is invalidated. Only
                    ' then does it call dmFastInputFormula_getContent again and pick up the
                    ' reloaded list.
                    GLB.xlRibbonUI.InvalidateControl("dw_FastInputFormula")

                End If
            Case "Manage"
                FastUDF.btn_FastInputFormula_mag()
                ' The menu is invalidated after management whatever the user did there, so the
                ' next open always rebuilds it.
                GLB.xlRibbonUI.InvalidateControl("dw_FastInputFormula")
            Case "Refresh"
                ' Refresh reloads and invalidates without opening any dialog.
                FastUDF.FastInputFormula_Init()
                GLB.xlRibbonUI.InvalidateControl("dw_FastInputFormula")
        End Select


    End Sub

    Public Shared Sub btn_UDFFastItemFormular_act(control As Office.IRibbonControl)
        On Error Resume Next
        ' The Tag is passed through unchanged, so the Tag given to each menu item when the content
        ' is built decides which item FastUDF.btn_FastInputFormula handles. Errors are swallowed.
        FastUDF.btn_FastInputFormula(control.Tag)
    End Sub
End Class
