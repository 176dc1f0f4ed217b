' Lets the user pick Excel ranges in one of two modes: one range on one sheet, picked through
' Excel's InputBox, or a set of worksheets chosen in a dialog that share either one address or
' each sheet's whole used range. Single-sheet state lives in sourceRange_Pri and sourceWs_Pri, and
' the text box shows that range in the configured AddressStyle; multi-sheet state lives in
' multiWs_Pri, allWsYes_Pri and rngAddress_Pri, and the combo box lists the sheets. Callers or the
' user set the selection through Init, SetRange, the select button or the text box, then read it
' back with GetRangeList, which follows the current mode and rebuilds Range objects from the shown
' text or the stored sheet list. ErrorDescribe holds the message from the last read.
Imports System.ComponentModel
Imports System.Runtime.InteropServices

Imports Microsoft.Office.Interop
Imports VelnoMex.Constant
Imports VelnoMex.Utils

Public Class TextBox_Rngs
#Region "控件定制"
    '定制的一个文本框，支持单元格和区域两种输入
    '1.单表单元格、指定区域两种输入
    '2.DialogInput 支持选择单元格和指定多个单元格


#End Region


    ''' <summary>
    ''' Reset to empty at the start of each read path, then set when the text is empty, the address
    ''' cannot be resolved, no sheet list exists or a sheet lacks the address.
    ''' </summary>
    Public ErrorDescribe As String = ""

#Region "public declaration:"
    '事件定义
    Public Event RangeChanged(ByVal sender As Object, ByVal e As EventArgs)
    ''' <summary>
    ''' RangeChanged is raised by Init and by a completed InputBox pick, not by SetRange or
    ''' ClearRange; SheetChanged is raised only after the multi-sheet dialog closes with OK.
    ''' </summary>
    Public Event SheetChanged(ByVal sender As Object, ByVal e As EventArgs)


    ''' <summary>
    ''' Chooses which builder GetRangeList uses, and which of the text box or combo box is visible.
    ''' </summary>
    Public Enum SelectMode
        SingleSheet = 0
        MultiSheets = 1
    End Enum

    ''' <summary>
    ''' Result of RangeListCover, describing how widely a list of ranges is spread.
    ''' </summary>
    Public Enum RangesCover
        None
        OneRange
        OneWs
        OneWb
        MulWb
    End Enum

#End Region

#Region "private declaration:"

#Region "Load"

    ''' <summary>
    ''' The control starts in single-sheet mode, where only the text box shows;
    ''' ChangeToMultiSheetsMode makes the combo visible.
    ''' </summary>
    Private Sub TextBox_Rngs_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' 不自动显示 combobox
        Me.cmbSheet.Visible = False
        '设置combobox的显示风格
        ControlHelper.ComboBoxHelper.SetComboBoxUI(Me.cmbSheet)

    End Sub
#End Region

#Region "configure para"
    Private selectMode_Pri As SelectMode = SelectMode.SingleSheet
    ''' <summary>
    ''' Read-only so the mode changes only through the two ChangeTo methods, which also keep the
    ''' menu checks, visibility and button image in step.
    ''' </summary>
    Public ReadOnly Property Mode As SelectMode
        Get
            Return selectMode_Pri
        End Get
    End Property


    Private prompt_Pri As String = "选择成功"
    ''' <summary>
    ''' Prompt and Title are passed to Excel's InputBox as its prompt and title.
    ''' </summary>
    Public Property Prompt As String
        Get
            Return prompt_Pri
        End Get
        Set(value As String)
            prompt_Pri = value
        End Set
    End Property

    Private inputBoxTitle_pri As String = "选择区域"
    Public Property Title As String
        Get
            Return inputBoxTitle_pri
        End Get
        Set(value As String)
            inputBoxTitle_pri = value
        End Set
    End Property

    Private addressStyle_Pri As RangeAddressStyle = RangeAddressStyle.Range
    ''' <summary>
    ''' Besides formatting the shown text, getRngFromTextbox relies on this value: for any style
    ''' other than Range it drops everything up to "!" before resolving the address.
    ''' </summary>
    Public Property AddressStyle As RangeAddressStyle
        Get
            Return addressStyle_Pri
        End Get
        Set(value As RangeAddressStyle)
            addressStyle_Pri = value
        End Set
    End Property

    Private allow1Cell_Pri As Boolean = False
    ''' <summary>
    ''' When True, every incoming range is cut down to its top-left cell through Cells(1, 1);
    ''' picking B2:D5 stores B2.
    ''' </summary>
    Public Property AllowOneCell As Boolean
        Get
            Return allow1Cell_Pri
        End Get
        Set(value As Boolean)
            allow1Cell_Pri = value
        End Set
    End Property

#End Region

#Region "internal data"
    ''' <summary>
    ''' sourceWs_Pri is the sheet on which the text box address is re-resolved; while it is Nothing
    ''' the active sheet is used instead.
    ''' </summary>
    Private sourceRange_Pri As Excel.Range = Nothing
    Private sourceWs_Pri As Excel.Worksheet = Nothing

    'Multisheet_mode
    Private multiWs_Pri As List(Of Excel.Worksheet) = Nothing

    ''' <summary>
    ''' True makes each chosen sheet contribute its UsedRange; False makes each contribute
    ''' rngAddress_Pri.
    ''' </summary>
    Private allWsYes_Pri As Boolean = True
    Private rngAddress_Pri As String = ""

#End Region

#Region "控件基本设置"

    ''' <summary>
    ''' 初始化控件
    ''' </summary>
    ''' <param name="r"></param>
    Public Sub Init(ByVal r As Excel.Range)
        ' With resume-next, a COM error on one statement is skipped and the remaining statements
        ' still run, so Init does not throw.
        On Error Resume Next
        If (r IsNot Nothing) Then
            ' Reduce to the first cell when AllowOneCell is set.
            Me.sourceRange_Pri = CType(If(Me.allow1Cell_Pri, r.Cells(1, 1), r), Excel.Range)
            Me.sourceWs_Pri = Me.sourceRange_Pri.Worksheet
            'show
            tbContent.Text = rangeAddressSet(Me.sourceRange_Pri)

            '触发selectRangChanged
            RaiseEvent RangeChanged(Me, New EventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Clears only the single-sheet state; multi-sheet fields stay as they are, no event is raised,
    ''' and the result is always True.
    ''' </summary>
    Public Function ClearRange() As Boolean
        Me.sourceRange_Pri = Nothing
        Me.sourceWs_Pri = Nothing
        tbContent.Text = ""
        Return True

    End Function

    ''' <summary>
    ''' Same storage as Init, but raises no RangeChanged, and passing Nothing clears the selection.
    ''' </summary>
    Public Function SetRange(r As Excel.Range)
        On Error Resume Next
        If (r IsNot Nothing) Then
            Me.sourceRange_Pri = CType(If(Me.allow1Cell_Pri, r.Cells(1, 1), r), Excel.Range)
            Me.sourceWs_Pri = Me.sourceRange_Pri.Worksheet
            tbContent.Text = rangeAddressSet(Me.sourceRange_Pri)
        Else
            Me.sourceRange_Pri = Nothing
            tbContent.Text = ""
            Me.sourceWs_Pri = Nothing
        End If
    End Function

#End Region

#Region "获取数据"

    Public Function GetRangeList() As List(Of Excel.Range)
        Return GetRangeList(False)
    End Function

    ''' <summary>
    ''' Never returns Nothing: either the current mode's list or a new empty one. With
    ''' resizeValidRange each range goes through RangeHelper.GetRangeValid, and Nothing results are
    ''' dropped, so the list can be shorter than the number of sheets chosen.
    ''' </summary>
    Public Function GetRangeList(resizeValidRange As Boolean) As List(Of Excel.Range)
        Dim rngLst As List(Of Excel.Range) = Nothing
        If Me.selectMode_Pri = SelectMode.SingleSheet Then
            rngLst = getSingleRngObjList()
        ElseIf Me.selectMode_Pri = SelectMode.MultiSheets Then
            rngLst = getMultiRngObjList()
        End If

        If (rngLst Is Nothing) Then
            Return New List(Of Excel.Range)
        Else
            If (Not resizeValidRange) Then
                Return rngLst
            Else
                Dim newRangeList As New List(Of Excel.Range)
                For Each rng In rngLst
                    Dim newR As Excel.Range = RangeHelper.GetRangeValid(rng)
                    If newR IsNot Nothing Then
                        newRangeList.Add((newR))
                    End If
                Next

                Return newRangeList
            End If

        End If
    End Function

#End Region

#Region "change mode"
    ''' <summary>
    ''' 切换到单表单元格选择模式
    ''' </summary>
    Public Sub ChangeToSingleSheetMode()
        selectMode_Pri = SelectMode.SingleSheet

        tsSingleSheetMode.CheckState = CheckState.Checked
        tsMultiSheetsMode.CheckState = CheckState.Unchecked

        Me.tbContent.Visible = True
        Me.cmbSheet.Visible = False

        Me.btnSelect.Image = My.Resources.table_select_cell
    End Sub

    ''' <summary>
    ''' 切换到多表选择模式
    ''' </summary>
    Public Sub ChangeToMultiSheetsMode()
        selectMode_Pri = SelectMode.MultiSheets

        tsSingleSheetMode.CheckState = CheckState.Unchecked
        tsMultiSheetsMode.CheckState = CheckState.Checked

        Me.tbContent.Visible = False
        Me.cmbSheet.Visible = True
        Me.btnSelect.Image = My.Resources.MulitSelect

    End Sub

#End Region

#Region "extend function"

    ''' <summary>
    ''' A one-element list is reported as OneRange without looking at it. Nothing entries are
    ''' skipped, and if every entry is skipped the result is None. Example: ranges on Sheet1 and
    ''' Sheet2 of one workbook give one path key and two sheet keys, so OneWb.
    ''' </summary>
    Public Shared Function RangeListCover(ByVal rngList As List(Of Excel.Range)) As RangesCover
        If rngList Is Nothing Then Return RangesCover.None
        If rngList.Count <= 0 Then Return RangesCover.None
        If rngList.Count = 1 Then Return RangesCover.OneRange

        Dim wbPathDic As New Dictionary(Of String, Integer)
        Dim wsDic As New Dictionary(Of String, Integer)

        For Each aRng In rngList
            If aRng Is Nothing Then Continue For
            Dim ws As Excel.Worksheet = aRng.Worksheet
            If ws Is Nothing Then Continue For
            Dim wb As Excel.Workbook = ws.Parent
            If wb Is Nothing Then Continue For

            Dim wsName = ws.Name
            Dim wbPath = wb.FullName


            If Not wbPathDic.ContainsKey(wbPath) Then wbPathDic.Add(wbPath, 1)

            ' The key joins workbook path and sheet name, so same-named sheets in different
            ' workbooks count as separate sheets.
            Dim wsKey = "[" + wbPath + "]" + wsName
            If Not wsDic.ContainsKey(wsKey) Then wsDic.Add(wsKey, 1)

        Next

        If wbPathDic.Count > 1 Then Return RangesCover.MulWb

        If wbPathDic.Count = 1 Then
            If wsDic.Count > 1 Then Return RangesCover.OneWb
            If wsDic.Count = 1 Then Return RangesCover.OneWs
        End If

        Return RangesCover.None

    End Function


#End Region

#Region "功能实现"


#Region "获取文本框中的单元格的引用"

#Region "single sheet mode"

    ''' <summary>
    ''' Holds at most one range, rebuilt from the text currently shown rather than taken from
    ''' sourceRange_Pri.
    ''' </summary>
    Private Function getSingleRngObjList() As List(Of Excel.Range)
        On Error Resume Next

        Me.ErrorDescribe = ""
        Dim result As New List(Of Excel.Range)
        Dim contentstr As String = tbContent.Text.Trim()
        If contentstr.Length <= 0 Then
            Me.ErrorDescribe = "没有选择区域"
            Return result
        End If

        Dim thisRng As Excel.Range = getRngFromTextbox()
        If thisRng Is Nothing Then
            Me.ErrorDescribe = "选择区域错误"

            Return result
        End If

        result.Add(thisRng)

        Return result
    End Function

    ''' <summary>
    ''' Example: with WsRange style and text "Input!A1:C3", "A1:C3" is resolved on sourceWs_Pri, or
    ''' on the active sheet when sourceWs_Pri is Nothing or yields Nothing.
    ''' </summary>
    Private Function getRngFromTextbox() As Excel.Range
        On Error Resume Next

        If tbContent.Text.Trim().Length = 0 Then Return Nothing
        Dim addStr As String = tbContent.Text.Trim()

        ' When there is no "!", IndexOf gives -1 and Substring(0) keeps the whole string, so a
        ' plain address still works.
        If (Me.addressStyle_Pri) <> RangeAddressStyle.Range Then
            addStr = addStr.Substring(addStr.IndexOf("!") + 1)
        End If

        If Me.sourceWs_Pri Is Nothing Then
            Return GLB.xlApp.ActiveSheet.Range(addStr)
        Else
            Dim thisRng As Excel.Range = Me.sourceWs_Pri.Range(addStr)
            If thisRng Is Nothing Then
                Return GLB.xlApp.ActiveSheet.Range(addStr)
            Else
                Return thisRng
            End If
        End If
    End Function

#End Region

#Region "multi-sheets mode"
    ''' <summary>
    ''' A Nothing sheet list sets a message, while an empty list returns empty silently. In address
    ''' mode an empty address returns an empty list, and sheets where the address yields Nothing are
    ''' skipped with a message while the others are still added.
    ''' </summary>
    Private Function getMultiRngObjList() As List(Of Excel.Range)
        On Error Resume Next

        Me.ErrorDescribe = ""
        Dim result As New List(Of Excel.Range)
        If Me.multiWs_Pri Is Nothing Then
            Me.ErrorDescribe = "没有选择表"
            Return result
        ElseIf Me.multiWs_Pri.Count <= 0 Then
            Return result
        Else
            If Me.allWsYes_Pri Then
                For Each aws In Me.multiWs_Pri
                    Dim thisWs As Excel.Worksheet = aws
                    Dim thisRng = thisWs.UsedRange
                    result.Add(aws.UsedRange)
                Next
            Else
                If String.IsNullOrEmpty(Me.rngAddress_Pri) Then Return result
                For Each aws In Me.multiWs_Pri
                    If aws.Range(Me.rngAddress_Pri) Is Nothing Then
                        Me.ErrorDescribe = "区域不存在"
                        Continue For
                    Else
                        result.Add(aws.Range(Me.rngAddress_Pri))
                    End If

                Next
            End If

        End If

        Return result
    End Function


#End Region


#End Region

#Region "地址格式转换"
    ''' <summary>
    ''' Builds the relative A1 address: $B$2:$C$4 becomes "B2:C4", "Input!B2:C4" for WsRange, or
    ''' "[Data.xlsx]Input!B2:C4" for WbWsRange. The sheet name comes from sourceWs_Pri but the
    ''' workbook from a's own sheet, so every caller sets sourceWs_Pri before calling.
    ''' </summary>
    Private Function rangeAddressSet(ByVal a As Excel.Range) As String
        '根据业务需求设置选择结果的地址
        If (a Is Nothing) Then Return ""

        Dim sourceAddress As String = a.Address(False, False, Excel.XlReferenceStyle.xlA1)
        Dim resultAddress As String = ""
        If (Me.addressStyle_Pri = RangeAddressStyle.Range) Then
            resultAddress = sourceAddress
        ElseIf (Me.addressStyle_Pri = RangeAddressStyle.WsRange) Then
            resultAddress = Me.sourceWs_Pri.Name + "!" + sourceAddress
        ElseIf (Me.addressStyle_Pri = RangeAddressStyle.WbWsRange) Then
            Dim ws As Excel.Worksheet = a.Worksheet
            Dim wb As Excel.Workbook = ws.Parent
            resultAddress = "[" + wb.Name + "]" + Me.sourceWs_Pri.Name + "!" + sourceAddress
        End If

        Return resultAddress
    End Function
#End Region

#End Region

#Region "控件事件"

    Private Sub tsSingleSheetMode_Click(sender As Object, e As EventArgs) Handles tsSingleSheetMode.Click
        Me.ChangeToSingleSheetMode()
    End Sub


    ''' <summary>
    ''' Only the first switch through the menu opens the sheet dialog; clearing allWs_Pri makes
    ''' later switches change only the UI.
    ''' </summary>
    Private Sub tsMultiSheetsMode_Click(sender As Object, e As EventArgs) Handles tsMultiSheetsMode.Click
        Me.ChangeToMultiSheetsMode()
        If (allWs_Pri) Then
            allWs_Pri = False
            showMultiRangeSetForm()
        End If
    End Sub


#Region "选择按钮"
    ''' <summary>
    ''' The same button opens the InputBox in single-sheet mode and the sheet dialog in multi-sheet
    ''' mode.
    ''' </summary>
    Private Sub btnSelect_Click(sender As Object, e As EventArgs) Handles btnSelect.Click
        If Me.selectMode_Pri = SelectMode.SingleSheet Then
            '' 切换到最小化状态并开启模态InputBox()
            InputBoxControl_BtnClick()
        ElseIf Me.selectMode_Pri = SelectMode.MultiSheets Then
            'popup rangeSelectsDialog
            showMultiRangeSetForm()
        End If
    End Sub


#Region "开启区域设置窗体"
    ''' <summary>
    ''' First-use flag read by tsMultiSheetsMode_Click; it is unrelated to allWsYes_Pri.
    ''' </summary>
    Private allWs_Pri As Boolean = True

#End Region


#End Region

#Region "chag选择Mode"
    Private Sub btnMode_Click(sender As Object, e As EventArgs) Handles btnMode.Click
        ' Opens the mode menu just below the mode button.
        cmsMode.Show(btnMode, New Point(0, btnMode.Location.Y + btnMode.Height + 1))
    End Sub

#End Region

#End Region

#Region "按钮click事件"



#Region ""

    ''' <summary>
    ''' Clicking the text box opens the same InputBox as the select button.
    ''' </summary>
    Private Sub tbContent_Click(sender As Object, e As EventArgs) Handles tbContent.Click
        InputBoxControl_BtnClick()
    End Sub

#End Region

#Region "从表格中选择所关注的文本"
    ''' <summary>
    ''' Seeds the InputBox with the current address minus any sheet prefix. The host form is
    ''' minimized so the worksheet can be reached, and it is restored both when no range comes back
    ''' and after a pick. The state is stored before RangeChanged is raised.
    ''' </summary>
    Private Sub InputBoxControl_BtnClick()
        ''从控件中获取初始值
        On Error Resume Next
        Dim addr As String = tbContent.Text
        If addr.Length > 0 Then
            If (addr.IndexOf("!") >= 0) Then addr = addr.Substring(addr.IndexOf("!") + 1)

            '转换为绝对引用
            If addr.ToUpper.Substring(0, 1) = "=" Then
                Dim newAddr As String = GLB.xlApp.ConvertFormula(addr, Excel.XlReferenceStyle.xlA1, Excel.XlReferenceStyle.xlA1, Excel.XlReferenceType.xlAbsolute)
                If Not IsError(newAddr) Then addr = newAddr
            End If
        End If


        ''最小化当前窗体，弹出输入框
        Dim CurForm As Form = Me.FindForm

        If CurForm IsNot Nothing Then
            CurForm.WindowState = FormWindowState.Minimized
            If (CurForm.Modal) Then CurForm.Activate()
        End If

        ' Type 8 makes the InputBox return a cell reference as a Range.
        Dim rng As Excel.Range = GLB.xlApp.InputBox(Me.prompt_Pri, Me.inputBoxTitle_pri, addr, , , , , 8)
        If rng Is Nothing Then
            If CurForm IsNot Nothing Then CurForm.WindowState = FormWindowState.Normal
            Return
        End If
        ''对输入的rng进行处理
        Me.sourceRange_Pri = CType(If(Me.allow1Cell_Pri, rng.Cells(1, 1), rng), Excel.Range)

        Me.sourceWs_Pri = Me.sourceRange_Pri.Worksheet
        tbContent.Text = rangeAddressSet(Me.sourceRange_Pri)
        ' Selects the picked range in Excel before the form is restored and the event is raised.
        rng.Select()
        If CurForm IsNot Nothing Then
            CurForm.WindowState = FormWindowState.Normal
        End If
        RaiseEvent RangeChanged(Me, New EventArgs)
    End Sub


#End Region

#End Region

#End Region

#Region "设置区域选择的窗体，包括表选择和区域选择"

#Region "多表"
#Region "选择表对话框"

    ''' <summary>
    ''' The dialog is seeded with the current multi-sheet state. Only on OK are its values copied
    ''' back, the combo rebuilt and SheetChanged raised; any other result leaves the state
    ''' untouched. Using disposes the dialog either way.
    ''' </summary>
    Private Sub showMultiRangeSetForm()
        Using newDialog As New SheetsRngSelect_Form
        newDialog.StartPosition = FormStartPosition.CenterParent
        newDialog.WsList = multiWs_Pri
        newDialog.RangeAddress = rngAddress_Pri
        newDialog.IsAllRange = allWsYes_Pri

        Dim res = newDialog.ShowDialog()
        If res = DialogResult.OK Then
            multiWs_Pri = newDialog.WsList
            allWsYes_Pri = newDialog.IsAllRange
            rngAddress_Pri = newDialog.RangeAddress
            setWsUI(multiWs_Pri, allWsYes_Pri, rngAddress_Pri)
            RaiseEvent SheetChanged(Me, New EventArgs)
        End If
        End Using
    End Sub
#End Region


#End Region

#Region "设置UI:cbSheet.Items ,tooltips,"
    ''' <summary>
    ''' Adds one combo item per sheet as "[workbook]sheet!address", with "[所有区域]" in place of the
    ''' address when whole used ranges are chosen. With more than one sheet, the first item and the
    ''' tooltip get the count suffix: three sheets give "等3个表". The tooltip lists every item, one
    ''' per line.
    ''' </summary>
    Private Sub setWsUI(wsLst As List(Of Excel.Worksheet), ByVal a As Boolean, ByVal b As String)

        'tool tips
        Dim tipStr As String = ""
        Dim cbSheetsStr As String = ""
        Dim rngStrShow As String = ""

        If (Not a) Then
            rngStrShow = b.Trim
        Else
            rngStrShow = "[所有区域]"
        End If

        '添加combobox的items项
        cmbSheet.Items.Clear()
        If (wsLst IsNot Nothing) Then
            cbSheetsStr = If(wsLst.Count <= 1, "", "等" + wsLst.Count.ToString + "个表")
            For Each aws In wsLst
                Dim thisTipStr As String
                thisTipStr = "[" + aws.Parent.Name + "]" + aws.Name + "!" + rngStrShow
                tipStr = tipStr + If(tipStr = "", "", vbCrLf) + thisTipStr
                cmbSheet.Items.Add(thisTipStr)
            Next

            Me.cmbSheet.Items(0) = Me.cmbSheet.Items(0).ToString + cbSheetsStr
            Me.cmbSheet.SelectedIndex = 0
        End If
        toolTip1.SetToolTip(cmbSheet, tipStr + cbSheetsStr)

    End Sub

#End Region

#Region "客户输入设置时，设置为只读模式"
    '仅能选择Comboboxiterms项
    Private Sub cmbSheet_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cmbSheet.KeyPress
        ' Swallowing every key makes the combo read-only, so the user can only view the list.
        e.Handled = True
        Exit Sub
    End Sub

    ''' <summary>
    ''' With no sheet list yet, a click opens the dialog; otherwise it drops the list down for
    ''' viewing.
    ''' </summary>
    Private Sub cmbSheet_Click(sender As Object, e As EventArgs) Handles cmbSheet.Click
        If (multiWs_Pri Is Nothing) Then
            showMultiRangeSetForm()
        Else
            cmbSheet.DroppedDown = True
        End If
    End Sub

    Private Sub cmbSheet_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbSheet.SelectionChangeCommitted
        ' Picking any other item snaps back to item 0, the one carrying the count suffix, because
        ' the list is only for display.
        If (cmbSheet.SelectedIndex > 0) Then cmbSheet.SelectedIndex = 0
    End Sub
#End Region

#Region "control resize"
    Private Sub resizeButtons()
        ' Scales 23 px by DPIMode as a percent: at 150, 23 * 150 / 100 = 34.5, which converts to
        ' 34. The mode button sits at the right edge, the select button just left of it, and both
        ' take the text box height minus 2.
        Dim widthSet As Integer = 23 * DpiSetting.DPIMode / 100
        btnMode.Width = widthSet
        btnMode.Height = Me.tbContent.Height - 2
        btnMode.Location = New Point(Me.Width - btnMode.Width - 1, 1)

        Me.btnSelect.Width = widthSet
        Me.btnSelect.Height = Me.tbContent.Height - 2
        Me.btnSelect.Location = New Point(Me.Width - Me.btnSelect.Width - Me.btnMode.Width, 1)


    End Sub

    ''' <summary>
    ''' Buttons are repositioned on each resize so they stay at the right edge.
    ''' </summary>
    Private Sub TextBox_Rngs_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        resizeButtons()
    End Sub

#End Region

#End Region

End Class
