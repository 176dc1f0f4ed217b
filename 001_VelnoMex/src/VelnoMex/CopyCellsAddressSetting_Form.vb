' Watches the Excel selection and, while listening, turns every selected cell into a reference
' string of the form 外接第一个:R<sheet>#<address>R and puts them all on the clipboard. The form loads
' the saved naming schemes and flags into its controls, then starts listening. Each selection
' change replaces currentRange and calls ShowCellAddr, which rebuilds up to four preview boxes and
' the clipboard text. The checkboxes and combo box re-run ShowCellAddr on change. Button1 writes
' the three settings back to the configuration and reloads the clipboard exporter's settings.
Imports Microsoft.office.interop
Imports Microsoft.office.interop.Excel
Imports Microsoft.Office.Tools.Excel


Namespace VelnoMex
Public Class CopyCellsAddressSetting_Form

    'Word中工作表名称方案
    Dim wordCellNameItem As WordSheetNameItem = Nothing

    '当前选中的Range
    Dim currentRange As Range = Nothing

    '用于安装和解除监听
    Dim _isListen As Boolean = False

    ''' <summary>
    ''' Errors are ignored so a bad configuration still opens the form. The combo box starts on the
    ''' first scheme, and the saved scheme name replaces it only when a scheme with exactly that
    ''' name exists. Setting the checkboxes here fires their change handlers, but currentRange is
    ''' still Nothing, so ShowCellAddr exits early. PlugListen must run last so the first preview
    ''' uses the final control state.
    ''' </summary>
    Private Sub CopyCellsAddressSetting_Form_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        On Error Resume Next

        Dim list As New List(Of WordSheetNameItem)
        WordSheetNameConfiger.ReadConfig(list)

        ComboBox1.Items.Clear()
        ComboBox1.DropDownStyle = ComboBoxStyle.DropDownList
        ControlHelper.ComboBoxHelper.SetComboBoxUI(ComboBox1)

        Dim tmpItem As WordSheetNameItem
        Dim tmpItem2 As WordSheetNameItem

        For Each tmpItem In list
            ComboBox1.Items.Add(tmpItem.name)
        Next

        '默认为第一个
        If list.Count > 0 Then
            wordCellNameItem = list(0)
            ComboBox1.Text = wordCellNameItem.name
        End If

        CheckBox1.Checked = WordSheetNameConfiger.ReadIsSheetName
        CheckBox2.Checked = WordSheetNameConfiger.ReadIsSheetNameShort

        Dim nameItem As String = WordSheetNameConfiger.ReadSheetNameShortItemName()
        If nameItem <> "" Then
            For Each tmpItem2 In list
                If tmpItem2.name = nameItem Then
                    wordCellNameItem = tmpItem2
                    ComboBox1.Text = wordCellNameItem.name
                    Exit For
                End If
            Next
        End If

        Call CellAddrDisplayWindowChange()
        Call PlugListen()

    End Sub

    '插入或移除监听
    Private Sub PlugListen()
        ' A toggle: on the first call from Load _isListen is False, so listening starts and the
        ' current Excel selection is shown at once instead of waiting for the next selection
        ' change.
        If _isListen = True Then
            Call ListenStop()
            lblStat.Text = "终止"
        Else
            Call ListenStart()
            lblStat.Text = "监听"
            currentRange = AddInGlobals.AddInState._excelApp.Selection
            Call ShowCellAddr()
        End If
    End Sub

    Private Sub CopyCellsAddressSetting_Form_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        On Error Resume Next
        ' Stops listening before the form goes away so later selection changes no longer update
        ' its controls or the clipboard.
        If _isListen = True Then
            Call ListenStop()
        End If
    End Sub

    ''' <summary>
    ''' The scheme combo box is shown only when both the sheet-name box and the short-name box are
    ''' checked; the short-name box itself is shown only when the sheet-name box is checked.
    ''' </summary>
    Private Sub CellAddrDisplayWindowChange()
        On Error Resume Next
        CheckBox2.Visible = CheckBox1.Checked

        ComboBox1.Visible = False

        If CheckBox1.Checked = True Then
            If CheckBox2.Checked = True Then
                ComboBox1.Visible = True
            End If
        End If
    End Sub

    '选中是否包括所在工作表事件
    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged

        Call CellAddrDisplayWindowChange()
        Call ShowCellAddr()

    End Sub

    '选中名称方案事件
    Private Sub CheckBox2_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox2.CheckedChanged
        Call CellAddrDisplayWindowChange()
        Call ShowCellAddr()

    End Sub

    '选中combobox事件
    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        ' The configuration is re-read and searched by display name, so wordCellNameItem stays
        ' unchanged when no scheme matches the text.
        On Error Resume Next
        Dim tmpList As New List(Of WordSheetNameItem)
        WordSheetNameConfiger.ReadConfig(tmpList)

        Dim tmpItem As WordSheetNameItem
        For Each tmpItem In tmpList
            If tmpItem.name = ComboBox1.Text Then
                wordCellNameItem = tmpItem
                Exit For
            End If
        Next

        Call ShowCellAddr()

    End Sub

    ''' <summary>
    ''' Builds the reference text for the current selection, fills the previews and replaces the
    ''' clipboard contents. All four preview boxes are hidden first, so an empty or too-large
    ''' selection leaves none showing.
    ''' </summary>
    Private Sub ShowCellAddr()
        On Error Resume Next

        Dim selCellCount As Integer = 0

        If currentRange Is Nothing Then
            selCellCount = 0
        Else
            selCellCount = currentRange.Cells.Count
        End If

        TB1.Visible = False
        TB2.Visible = False
        TB4.Visible = False
        TB3.Visible = False

        ' Selections of 1000 cells or more are skipped entirely, so the clipboard keeps its
        ' previous contents. A Nothing range also counts as zero and exits here.
        If selCellCount <= 0 Or selCellCount >= 1000 Then
            '内存占用大
            Exit Sub
        End If

        Dim cellReg1 As Microsoft.Office.Interop.Excel.Range
        Dim cellReg2 As Microsoft.Office.Interop.Excel.Range
        Dim cellReg3 As Microsoft.Office.Interop.Excel.Range
        Dim cellReg4 As Microsoft.Office.Interop.Excel.Range

        '单元格地址名称
        Dim wordCellName As String

        '获取名称
        Dim sheetName As String = ""
        ' The sheet name is used only when CheckBox1 is checked. It is replaced by the scheme's
        ' short name only when CheckBox2 is checked and the scheme's map has the sheet as a key;
        ' otherwise the real sheet name stays. For example, if Sheet1 maps to S1, cell B2 becomes
        ' 外接第一个:RS1#B2R. With no sheet it becomes 外接第一个:R#B2R.
        If CheckBox1.Checked = True Then
            sheetName = currentRange.Worksheet.Name

            If CheckBox2.Checked = True Then
                If Me.wordCellNameItem IsNot Nothing Then
                    If Me.wordCellNameItem.SheetNameMap.ContainsKey(sheetName) = True Then
                        sheetName = Me.wordCellNameItem.SheetNameMap(sheetName)
                    End If
                End If
            End If
        End If

        '外接单元格
        cellReg1 = Nothing
        cellReg2 = Nothing
        cellReg3 = Nothing
        cellReg4 = Nothing
        '外接第一个
        If currentRange.Cells.Count > 0 Then
            cellReg1 = currentRange.Cells(1, 1)
            ' Address(False, False, xlA1) gives a relative address without dollar signs, such as
            ' B2.
            wordCellName = "外接第一个:R" & IIf(sheetName = "", "", sheetName) & "#" & cellReg1.Address(False, False, XlReferenceStyle.xlA1) & "R"

            TB1.Text = wordCellName
            TB1.Visible = True
        End If

        If currentRange.Columns.Count >= 2 Then
            cellReg2 = currentRange.Cells(1, 2)
            wordCellName = "外接第一个:R" & IIf(sheetName = "", "", sheetName) & "#" & cellReg2.Address(False, False, XlReferenceStyle.xlA1) & "R"
            TB2.Text = wordCellName
            TB2.Visible = True
        End If

        If currentRange.Rows.Count >= 2 Then
            cellReg3 = currentRange.Cells(2, 1)
            wordCellName = "外接第一个:R" & IIf(sheetName = "", "", sheetName) & "#" & cellReg3.Address(False, False, XlReferenceStyle.xlA1) & "R"
            TB3.Text = wordCellName
            TB3.Visible = True
        End If

        If currentRange.Columns.Count >= 2 And currentRange.Rows.Count >= 2 Then
            cellReg4 = currentRange.Cells(2, 2)
            wordCellName = "外接第一个:R" & IIf(sheetName = "", "", sheetName) & "#" & cellReg4.Address(False, False, XlReferenceStyle.xlA1) & "R"
            TB4.Text = wordCellName
            TB4.Visible = True
        End If

        Dim totalTxt As String = ""
        ' Walks each area row by row. Cells in a row are joined with tabs and rows with carriage
        ' returns, and the rows of successive areas are simply appended, so the paste keeps the
        ' grid layout of each area.
        For Each area As Range In currentRange.Areas
        For R = 1 To area.Rows.Count
            Dim rowText As String = ""
            For col = 1 To area.Columns.Count
                Dim currCell As Range = area.Cells(R, col)
                Dim currCellTxt As String = "外接第一个:R" & IIf(sheetName = "", "", sheetName) & "#" & currCell.Address(False, False, XlReferenceStyle.xlA1) & "R"

                If rowText = "" Then
                    rowText = currCellTxt
                Else
                    rowText = rowText & vbTab & currCellTxt
                End If
            Next
            If totalTxt = "" Then
                totalTxt = rowText
            Else
                totalTxt = totalTxt & vbCr & rowText
            End If
        Next
        Next

        ' The clipboard is cleared and reset on every selection change while listening, not only
        ' when a button is pressed.
        Clipboard.Clear()
        Clipboard.SetText(totalTxt)

        lblStat.Text = "已复制" & currentRange.Cells.Count & "单元格数据"

    End Sub

    ''' <summary>
    ''' Guarded by _isListen so repeated calls attach the selection handler only once; ListenStop
    ''' mirrors this guard for detaching.
    ''' </summary>
    Public Sub ListenStart()
        If _isListen = True Then
            Exit Sub
        End If

        _isListen = True
        Call AttachSelectionHandler()

    End Sub

    Public Sub ListenStop()

        If _isListen = False Then
            Exit Sub
        End If

        _isListen = False
        Call DetachSelectionHandler()

    End Sub

    ' 当用户更改了所选内容或活动单元格时发生。
    Private Sub SheetSelectionChange(Sh As Excel.Worksheet, Target As Excel.Range)
        ' Returns when not listening so a selection event that arrives after ListenStop does not
        ' replace currentRange or overwrite the clipboard.
        If _isListen = False Then
            Return
        End If

        currentRange = Target

        Call ShowCellAddr()
    End Sub

    ' 当用户更改了所选内容或活动单元格时发生。
    Private Sub Application_SheetSelectionChange(Sh As Object, Target As Excel.Range)
        ' Errors are swallowed here so a failure while building the text does not reach the Excel
        ' event that raised it.
        On Error Resume Next
        Call SheetSelectionChange(Sh, Target)
    End Sub

    Private Sub Application_WorkbookBeforeSave(Wb As Object)
        On Error Resume Next
    End Sub

    ' 在工作簿保存之前发生。
    Private Sub WorkbookBeforeSave(Wb As Excel.Workbook)

    End Sub

    Private Sub WorkbookAfterSave(Wb As Excel.Workbook)

    End Sub

    Private Sub Application_WorkbookBeforeClose(Wb As Excel.Workbook)
        On Error Resume Next

    End Sub

    ' 在工作簿关闭之前发生。
    Private Sub WorkbookBeforeClose(Wb As Excel.Workbook)

    End Sub

    ' 取消所有更改
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' Closes without writing settings; the FormClosing handler still stops listening.
        Me.Close()
    End Sub

    ' 保存至配置文件
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        On Error Resume Next

        WordSheetNameConfiger.WriteIsSheetName(CheckBox1.Checked)
        WordSheetNameConfiger.WriteIsSheetNameShort(CheckBox2.Checked)
        ' The combo box text is saved even when the box is hidden.
        WordSheetNameConfiger.WriteSheetNameShortItemName(ComboBox1.Text)

        ' Reloads the exporter's settings so the values just written take effect without
        ' restarting.
        ClipboardExport.SelectionExporter.LoadConfig()

        Dialogs.MessageDialogs.TipInfo("修改的配置文件已永久保存", MsgBoxStyle.OkOnly, "提示")
        Me.Close()
    End Sub

End Class
End Namespace
