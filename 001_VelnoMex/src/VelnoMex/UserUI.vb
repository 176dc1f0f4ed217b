' Serves as the COM-visible ribbon callback class for a spreadsheet add-in. GetCustomUI builds the
' ribbon XML and stores it with this instance in GLB, and VelnoMex_onLoad keeps the ribbon handle
' so later handlers can call InvalidateControl. Most handlers switch on the control Id, or the Tag
' for the fast-input buttons, and pass the work to helper modules such as ExcelMacros,
' FastInputService, InputListService and SelectionExporter. Most action handlers first run a
' registration gate, and the paired getPressed/getLabel callbacks read the same services back once
' a handler has invalidated a control. ClikControl lets hotkeys and search run any handler by
' name.
Imports NPOI.SS.UserModel
Imports NPOI.HSSF.UserModel
Imports MyExcelHelper
Imports NPOI.SS.Util
Imports MyWordHelper
Imports Office = Microsoft.Office.Core
Imports VelnoMex
Imports ExcelTools
Imports App.Excel.RangeTools
Imports ClipboardExport
Imports ExcelNumberFormats
Imports SelectionHighlight
Imports Dialogs
Imports AddInGlobals
Imports Resources
Imports Resources2

Namespace VelnoMex
<System.Runtime.InteropServices.ComVisible(True)>
Public Class UserUI
    Implements Office.IRibbonExtensibility
    Implements IUserUIContext

    ''' <summary>
    ''' Set only by VelnoMex_onLoad. Handlers call InvalidateControl on it so the ribbon asks the
    ''' get* callbacks for fresh state. Before onLoad it is Nothing, and the InvalidateControl call
    ''' fails, but the handlers' On Error Resume Next skips that failure.
    ''' </summary>
    Dim Ribbon As Microsoft.Office.Core.IRibbonUI

#Region "IRibbonExtensibility 成员"

    ''' <summary>
    ''' Merges the plugin tabs into the embedded XML and passes the result through WpsHelper.EditUI.
    ''' On Error Resume Next skips any step that fails, so the method goes on with whatever s holds
    ''' at that point. GLB.RibbonXml must be set here before ClikControl can be used, because
    ''' ClikControl parses it.
    ''' </summary>
    Public Function GetCustomUI(ByVal ribbonID As String) As String Implements Microsoft.Office.Core.IRibbonExtensibility.GetCustomUI
        On Error Resume Next
        Dim basePath = System.AppDomain.CurrentDomain.BaseDirectory
        MessageDialogs.DebugPrint("CustomUI=" & basePath)
        Dim s As String = MergePluginTabs(UiXmlProvider.ReadEmbedXml())
        s = WpsHelper.EditUI(s)
        ' The rest of the suite reads the ribbon and its XML from the shared state.
        GLB.UserUI = Me
        GLB.RibbonXml = s
        Return s
    End Function

    ''' <summary>
    ''' The ribbon calls this once after loading the XML. The handle is kept both here and in
    ''' AddInState, so code outside this class can refresh the ribbon too.
    ''' </summary>
    Public Sub VelnoMex_onLoad(ByVal ribbonUI As Microsoft.Office.Core.IRibbonUI)
        Ribbon = ribbonUI
        AddInState._ribbonUI = ribbonUI
    End Sub

    ''' <summary>
    ''' Delegates image lookup to WpsHelper. If that call raises an error, the Return is skipped and
    ''' the bitmap comes back as Nothing.
    ''' </summary>
    Public Function getMsoImage_act(control As Microsoft.Office.Core.IRibbonControl) As System.Drawing.Bitmap
        On Error Resume Next
        Return WpsHelper.getMsoImage(control)
    End Function

    ''' <summary>
    ''' Has no error handler and no empty case: any Id not listed falls through to the Text_Document
    ''' image, so every control gets a bitmap.
    ''' </summary>
    Public Function getImage_act(control As Office.IRibbonControl) As System.Drawing.Bitmap
        Select Case control.Id
            Case "btnNewSheet"
                Return ImageResources.bitmap_new_sheet
            Case "btnShowMailList"
                Return ImageResources.User_Family
            Case "btn_EmailInfoSetting"
                Return ImageResources.ConfigEmail
            Case "btnNameDef"
                Return ImageResources.Notepad
            Case "btn_ShowLog"
                Return ImageResources.Text_Document
            Case "btn_Calc"
                Return ImageResources.Calculator
            Case Else
                Return ImageResources.Text_Document
        End Select
    End Function
    ''' <summary>
    ''' Only grpFastInput has a dynamic label: the sheet name from ExcelMacros.GetDisplaySheetName.
    ''' btn_act invalidates this group after it activates or captures a sheet, which makes the
    ''' ribbon call this again. All other Ids get an empty string.
    ''' </summary>
    Public Function getLabel_act(control As Microsoft.Office.Core.IRibbonControl) As String
        On Error Resume Next
        Dim ret As String = ""
        Select Case control.Id
            Case "grpFastInput"
                ret = ExcelMacros.GetDisplaySheetName()
        End Select
        Return ret
    End Function
    Public Function getVisible_act(control As Microsoft.Office.Core.IRibbonControl) As Boolean
        On Error Resume Next
        Dim ret = False
        Select Case control.Id
        End Select
        Return ret
    End Function
    ''' <summary>
    ''' Reports the highlight toggle's state from RibbonCommands, so the button shows the real state
    ''' after toggleBtn_act invalidates it. Unknown Ids read as not pressed.
    ''' </summary>
    Public Function getPressed_act(control As Microsoft.Office.Core.IRibbonControl) As Boolean
        On Error Resume Next
        Dim ret As Boolean = False
        Select Case control.Id
            Case "btn_toggle_FillColor"
                ret = RibbonCommands.IsHighlightPressed()
        End Select
        Return ret
    End Function

    Public Sub ckb_Text_act(control As Office.IRibbonControl, pressed As Boolean)
    End Sub
    ''' <summary>
    ''' Flips the highlight mode, then invalidates the button so getPressed_act re-reads the state
    ''' instead of relying on the ribbon's own toggle state.
    ''' </summary>
    Public Sub toggleBtn_act(control As Office.IRibbonControl, pressed As Boolean)
        On Error Resume Next
        Select Case control.Id
            Case "btn_toggle_FillColor"
                RibbonCommands.OnHighlightToggled(control, pressed)
                Ribbon.InvalidateControl("btn_toggle_FillColor")
        End Select

    End Sub
    Public Sub ckb_Text_getPressed(control As Office.IRibbonControl, ByRef returnedVal As String)
    End Sub

    Public Sub ddl_act(Control As Office.IRibbonControl, id As String, Index As Integer)
        Select Case id

        End Select
    End Sub


#End Region

    ''' <summary>
    ''' Runs the callback named onAction for the control controlID, as a click on it would; the
    ''' control's tag is taken from the ribbon XML. Hotkeys and the function search come in here.
    ''' </summary>
    Public Sub ClikControl(controlID As String, onAction As String) Implements IUserUIContext.ClikControl
        ' Stays empty when no element carries the id. If several elements match, the last one in
        ' document order supplies the tag.
        Dim tag As String = ""
        Dim xml As New System.Xml.XmlDocument
        ' Throws if GetCustomUI has not stored the XML yet. Unlike the other handlers, this method
        ' has no On Error Resume Next, so errors reach the caller.
        xml.LoadXml(GLB.RibbonXml)
        For Each node As System.Xml.XmlElement In xml.GetElementsByTagName("*")
            If node.GetAttribute("id") = controlID Then tag = node.GetAttribute("tag")
        Next
        Dim control As New ClickedControl(controlID, tag)
        ' onAction must name a public instance method of this class. Otherwise GetMethod returns
        ' Nothing and the next line throws. An overloaded name makes GetMethod throw
        ' AmbiguousMatchException.
        Dim callback As System.Reflection.MethodInfo = Me.GetType().GetMethod(onAction)
        ' Toggle-style callbacks take (control, pressed) and are always invoked as if pressed =
        ' True. Button callbacks take only the control.
        If callback.GetParameters().Length = 2 Then
            callback.Invoke(Me, New Object() {control, True})
        Else
            callback.Invoke(Me, New Object() {control})
        End If
    End Sub

    ''' <summary>
    ''' Gives ClikControl an IRibbonControl built from an id and a tag, so the handlers need not
    ''' tell a real ribbon click from a programmatic one.
    ''' </summary>
    Private Class ClickedControl
        Implements Office.IRibbonControl
        Private ReadOnly _id As String
        Private ReadOnly _tag As String

        Public Sub New(ByVal id As String, ByVal tag As String)
            _id = id
            _tag = tag
        End Sub

        Public ReadOnly Property Id As String Implements Office.IRibbonControl.Id
            Get
                Return _id
            End Get
        End Property

        Public ReadOnly Property Tag As String Implements Office.IRibbonControl.Tag
            Get
                Return _tag
            End Get
        End Property

        ''' <summary>
        ''' Returns the host application object held in GLB, not a ribbon window.
        ''' </summary>
        Public ReadOnly Property Context As Object Implements Office.IRibbonControl.Context
            Get
                Return GLB.xlApp
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Opens help, purchase and support pages through HelpMenuCommands. This handler has no
    ''' registration gate. btnHelpBookBbs and btnHelpBookTypical both open the forum.
    ''' </summary>
    Public Sub btn_Help_act(ByVal control As Office.IRibbonControl)
        On Error Resume Next
        Select Case control.Id
            Case "btnHelpBookSearch" '搜索
                HelpMenuCommands.HelpSearch(control)
            Case "btnHelpBookFirstpage" '首页
                HelpMenuCommands.OpenFirstPage(control)
            Case "btnHelpBookReadme"
                HelpMenuCommands.OpenReadme(control)
            Case "btnHelpBookUs" '关于我们
                HelpMenuCommands.OpenAboutUs(control)
            Case "btnHelpBookSftUpdate" '软件升级
                HelpMenuCommands.OpenSoftwareUpdate(control)
            Case "btnHelpBookPurchase" '购买
                HelpMenuCommands.OpenPurchase(control)
            Case "btnHelpBookRemoteSuppliy" '远程服务
                HelpMenuCommands.OpenRemoteService(control)
            Case "btnHelpBookSftUpdate"
                HelpMenuCommands.OpenUpgradePage(control)
            Case "btnHelpBookDesc"
                HelpMenuCommands.OpenDescription(control)
            Case "btnHelpBookBbs"
                HelpMenuCommands.OpenForum(control)
            Case "btnHelpBookTypical"
                HelpMenuCommands.OpenForum(control)
            Case "btnHelpBookCnts"
                HelpMenuCommands.OpenContacts()
            Case "btnHelpBookEduTrainning"
                HelpMenuCommands.OpenTraining()
        End Select
    End Sub

    Public Sub btn_act(control As Office.IRibbonControl)
        On Error Resume Next
        ' Registration gate: the action runs if the VIP flag is set, or if the soft registration
        ' flag is set, or while in probation. Example: VIP false, registered false, probation true
        ' gives False And False = False for the inner test, so execution falls through to the
        ' Select. Only when all three flags are false is the registration dialog shown and the
        ' click dropped.
        If SoftRegAPIVI.VipRegHelper.g_isReg = False Then
            If SoftRegAPIVI.SoftRegHelper.g_isReg = False And SoftRegAPIVI.SoftRegHelper.g_isInProbation = False Then
                SoftRegHelper.ShowRegDlg()
                Exit Sub
            End If
        End If
        ' Most Case values are fetched from StringTable at dispatch time. Select Case evaluates
        ' them top to bottom until one equals the Id, so only the first matching branch runs.
        Select Case control.Id
            Case "btn_ShowLog"
                ExcelMacros.ClearZeroFormulas()
            Case "btn_Calc"
                ExcelMacros.ApplyRegexPassOne()
            Case "btnNewSheet"
                ExcelMacros.ApplyRegexPassTwo()
            Case "btnShowMailList"
                ExcelMacros.ApplyRegexPassThree()
            Case "btn_EmailInfoSetting"
                ExcelMacros.ApplyRegexPassFour()
            Case "btnNameDef"
                ExcelMacros.ApplyRegexPassFive()
            Case StringTable.GetString(1602)
                ExcelMacros.PasteClipboardValues()
            Case StringTable.GetString(1636)
                ExcelMacros.NegateSelectedValues()
            Case StringTable.GetString(1668)
                ExcelMacros.DoNothing()
            Case StringTable.GetString(1702)
                ExcelMacros.ProcessSelectedValues()
            Case StringTable.GetString(1730)
                ExcelMacros.RoundRangeValues()
            Case StringTable.GetString(1762)
                ExcelMacros.ScaleRangeValues()
            Case StringTable.GetString(1792)
                ExcelMacros.UnwrapFormulaText()
            Case StringTable.GetString(1822)
                ExcelMacros.WriteIntersectionRange()
            Case StringTable.GetString(1852)
                NumberFormatter.ApplyFirstNumberFormat()
            Case StringTable.GetString(1882)
                NumberFormatter.ApplySecondNumberFormat()
            Case StringTable.GetString(1930)
                NumberFormatter.ApplyThirdNumberFormat()
            Case StringTable.GetString(1970)
                ExcelMacros.ToggleShrinkToFit()
            Case StringTable.GetString(2002)
                ExcelMacros.ApplyOuterBorder()
            Case StringTable.GetString(2046)
                ExcelMacros.ApplyBoxBorders()
            Case StringTable.GetString(2102)
                ExcelMacros.ApplyDashedBoxBorders()
            Case StringTable.GetString(2170)
                ExcelMacros.HideSelectedSheet()
            Case StringTable.GetString(2196)
                ExcelMacros.ShowSheetUnhideForm()
            Case StringTable.GetString(2226)
                ExcelMacros.SelectRangeOnAllSheets()
            Case StringTable.GetString(2262)
                ExcelMacros.BuildSheetIndex()
            Case StringTable.GetString(2290)
                ExcelMacros.ImportSheetsFromIndex()
            Case StringTable.GetString(2318)
                ExcelMacros.ShowWorksheetOrderForm()
            Case StringTable.GetString(2344)
                ExcelMacros.ListVisibleSheetLinks()
            Case StringTable.GetString(2370)
                ExcelMacros.ShowCellMapForm()
            Case StringTable.GetString(2400)
                ExcelMacros.ShowSheetNavigator()
            Case StringTable.GetString(2424)
                ExcelMacros.ActivateNamedSheet()
            Case StringTable.GetString(2458)
                ExcelMacros.ActivateSelectedSheet()
            Case StringTable.GetString(2488)
                ExcelMacros.ActivateSheetByLabel()
            Case StringTable.GetString(2528)
                RangeFormulaTools.SetAdjacentRangeFormula()
            Case StringTable.GetString(2556)
                ExcelMacros.CreateContentsSheet()
            Case StringTable.GetString(2590)
                ExcelMacros.RenameSheetsFromTable()
            Case StringTable.GetString(2620)
                ExcelMacros.OpenHelpDocument()
            Case StringTable.GetString(2660)
                ExcelMacros.ImportFileNamesToSheet()
            Case StringTable.GetString(2698)
                ExcelMacros.RenameFilesFromTable()
            Case StringTable.GetString(2732)
                ExcelMacros.OpenUserGuide()
            Case StringTable.GetString(2776)
                ExcelMacros.ShowExtractFileForm()
            Case StringTable.GetString(2808)
                ExcelMacros.ShowExtractSheetForm()
            Case StringTable.GetString(2840)
                ExcelMacros.ShowExtractRangeForm()
            Case StringTable.GetString(2878)
                RibbonCommands.ShowPasteDialog()
            ' Switches to the saved sheet, then refreshes the group so getLabel_act shows the new
            ' sheet name.
            Case "grpFastInput"
                ExcelMacros.ActivateSavedSheet()
                Ribbon.InvalidateControl("grpFastInput")
            ' Records the active sheet for grpFastInput. The group's label comes from that record,
            ' so the group is invalidated here too.
            Case StringTable.GetString(2902)
                ExcelMacros.CaptureActiveSheet()
                Ribbon.InvalidateControl("grpFastInput")
        End Select
    End Sub

    ''' <summary>
    ''' Applies the same registration gate as btn_act. Both forms are opened modeless, so the
    ''' handler returns at once and the user can keep working in the sheet.
    ''' </summary>
    Public Sub btnTemplate_act(control As Office.IRibbonControl)
        On Error Resume Next
        If SoftRegAPIVI.VipRegHelper.g_isReg = False Then
            If SoftRegAPIVI.SoftRegHelper.g_isReg = False And SoftRegAPIVI.SoftRegHelper.g_isInProbation = False Then
                SoftRegHelper.ShowRegDlg()
                Exit Sub
            End If
        End If
        Select Case control.Id
            Case "btnTemplateFill"
                Dim frm As New TemplateFill_FormV2
                frm.Show()
            Case "btnTemplateExtract"
                Dim frm As New TemplateExtract_Form
                frm.Show()
        End Select
    End Sub

    ''' <summary>
    ''' Supplies the dynamic menu's content as a string built by FastInputService. If that call
    ''' fails, the function returns Nothing.
    ''' </summary>
    Public Function dmFastInput_getContent(control As Microsoft.Office.Core.IRibbonControl) As String
        On Error Resume Next
        Return FastInputService.GetLastComboItemStringArray()
    End Function
    ''' <summary>
    ''' Dispatches on Tag rather than Id, so several controls can share one behaviour. The
    ''' dmFastInput menu is invalidated after each change so the ribbon re-queries
    ''' dmFastInput_getContent.
    ''' </summary>
    Public Sub btn_FastInput_act(control As Office.IRibbonControl)
        On Error Resume Next
        Select Case control.Tag
            Case "FastInput_add"
                Dim frm As New FastInputAdd_Form
                ' An item is added only when the add form closes with OK. Cancelling leaves the
                ' menu untouched.
                If frm.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                    FastInputService.AddFastInput()
                    Ribbon.InvalidateControl("dmFastInput")
                End If
            Case "btn_FastInput_StopLoadScript"
                FastInputService.StopFastInputScript()
                Ribbon.InvalidateControl("dmFastInput")
            Case "btn_FastInput_LoadScript"
                FastInputService.AddFastInput()
                Ribbon.InvalidateControl("dmFastInput")
            Case "btn_FastInputManager"
                Dim frm As New FastInput_Form
                frm.Show()
        End Select
    End Sub
    ''' <summary>
    ''' The same btn_FastInputManager name means different things here and in btn_FastInput_act.
    ''' Here it is matched on Id and stops the script, while there it is matched on Tag and opens
    ''' the manager form.
    ''' </summary>
    Public Sub btn_FastInputLaucher_act(control As Office.IRibbonControl)
        On Error Resume Next
        Select Case control.Id
            Case "btn_FastInputManager"
                FastInputService.StopFastInputScript()
                Ribbon.InvalidateControl("dmFastInput")
        End Select
    End Sub
    ''' <summary>
    ''' Each generated menu item carries its item key in Tag, and that key is passed straight to
    ''' FastInputService. These item handlers have no registration gate.
    ''' </summary>
    Public Sub btn_FastInputItemValue_act(control As Office.IRibbonControl)
        On Error Resume Next
        FastInputService.ActionFastInput(control.Tag)
    End Sub
    Public Sub btn_FastInputItemFmt_act(control As Office.IRibbonControl)
        On Error Resume Next
        FastInputService.SelectItemFmt(control.Tag)
    End Sub

    Public Sub btn_inputlist_act(control As Office.IRibbonControl)
        On Error Resume Next
        If SoftRegAPIVI.VipRegHelper.g_isReg = False Then
            If SoftRegAPIVI.SoftRegHelper.g_isReg = False And SoftRegAPIVI.SoftRegHelper.g_isInProbation = False Then
                SoftRegHelper.ShowRegDlg()
                Exit Sub
            End If
        End If
        Select Case control.Id
            Case "btn_InputListManager"
                Dim dlg As New InputListManager_Form
                dlg.Show()
        End Select
    End Sub
    ''' <summary>
    ''' Gated like btn_act. When the gate blocks, the service is not called and the button is not
    ''' invalidated.
    ''' </summary>
    Public Sub toggleBtn_inputlist_act(control As Office.IRibbonControl, pressed As Boolean)
        On Error Resume Next
        If SoftRegAPIVI.VipRegHelper.g_isReg = False Then
            If SoftRegAPIVI.SoftRegHelper.g_isReg = False And SoftRegAPIVI.SoftRegHelper.g_isInProbation = False Then
                SoftRegHelper.ShowRegDlg()
                Exit Sub
            End If
        End If
        Select Case control.Id
            Case "btn_InputEnabled"
                InputListService.ToggleInputCheckAndList(pressed)
                Ribbon.InvalidateControl("btn_InputEnabled")
        End Select
    End Sub
    ''' <summary>
    ''' Converts the service status with CBool. If the conversion or the call fails, the error is
    ''' skipped and the result stays False.
    ''' </summary>
    Public Function getPressed_inputlist_act(control As Microsoft.Office.Core.IRibbonControl) As Boolean
        On Error Resume Next
        Dim ret = False
        Select Case control.Id
            Case "btn_InputEnabled"
                ret = CBool(InputListService.GetInputCheckAndListStatus())
        End Select
        Return ret
    End Function

    ''' <summary>
    ''' Uses a different permission check from the other handlers:
    ''' SoftRegHelper.isToolsPermitAvaible instead of the three-flag registration test.
    ''' </summary>
    Public Sub btnNote_act(control As Office.IRibbonControl)
        On Error Resume Next
        If SoftRegHelper.isToolsPermitAvaible() = False Then
            SoftRegHelper.ShowRegDlg()
            Exit Sub
        End If

        Select Case control.Id
            Case "btnGenWordFilter"
                Dim frm As New GenWord_Form
                frm.Show()
            Case "btnFillNoteTemplate"
                '将单元格复制到通知单中
                Dim frm As New CopyCellsAddressSetting_Form
                frm.Show()
        End Select
    End Sub


    ''' <summary>
    ''' Turns SelectionExporter on or off to match the pressed state, then invalidates the button so
    ''' getPressedNote_act re-reads the exporter's own state.
    ''' </summary>
    Public Sub btntog_Note_act(control As Office.IRibbonControl, pressed As Boolean)
        On Error Resume Next
        If SoftRegHelper.isToolsPermitAvaible() = False Then
            SoftRegHelper.ShowRegDlg()
            Exit Sub
        End If
        Select Case control.Id
            Case "btnTogRowColor"
                SelectionExporter.SetActive(pressed)
                Ribbon.InvalidateControl("btnTogRowColor")
        End Select
    End Sub
    ''' <summary>
    ''' GetIsActiveText returns text, and CBool accepts "True"/"False" or numeric strings. Any other
    ''' value makes CBool throw, and the error is skipped, so the button shows as not pressed.
    ''' </summary>
    Public Function getPressedNote_act(control As Microsoft.Office.Core.IRibbonControl) As Boolean
        On Error Resume Next
        Dim ret = False
        Select Case control.Id
            Case "btnTogRowColor"
                ret = CBool(SelectionExporter.GetIsActiveText())
        End Select
        Return ret
    End Function
End Class

End Namespace
