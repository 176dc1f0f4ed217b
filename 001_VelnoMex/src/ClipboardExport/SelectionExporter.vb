' Turns the current Excel selection into clipboard text made of cell-reference formulas while the
' feature is active. Activate loads the sheet-name settings, exports the selection once and
' attaches application events. After that, each selection change routed through
' AppSheetSelectionChange and OnSelectionChange runs ExportSelection again. The module-level
' isActive, useSheetName, useShortSheetName, shortNameItem and currentRange are shared by all
' these methods, so LoadConfig must run before ExportSelection reads them. Deactivate clears
' isActive and detaches the events.
Namespace ClipboardExport
    Partial Module SelectionExporter
        Private isActive As Boolean = False
        Private useSheetName As Boolean = False
        Private useShortSheetName As Boolean = False

        ''' <summary>
        ''' Returns isActive through CStr, so the text is "True" or "False".
        ''' </summary>
        Public Function GetIsActiveText() As String
            GetIsActiveText = CStr(isActive)
        End Function

        ''' <summary>
        ''' Routes to Activate or Deactivate, and both of them ignore a call that would not change
        ''' isActive.
        ''' </summary>
        Public Sub SetActive(ByVal active As Boolean)
            If active = False Then
                Deactivate()
            Else
                If active = True Then
                    Activate()
                End If
            End If
        End Sub

        Dim shortNameItem As VelnoMex.WordSheetNameItem = Nothing

        ''' <summary>
        ''' Reads the configured items and the two sheet-name flags, then picks shortNameItem. It
        ''' takes the item whose name equals the configured short-item name, or the first item when
        ''' that name is empty. Because of On Error Resume Next, a failed read leaves the earlier
        ''' flag values. When a name is set but no item matches, shortNameItem keeps its previous
        ''' value.
        ''' </summary>
        Public Sub LoadConfig()
            On Error Resume Next
            Dim items As New List(Of VelnoMex.WordSheetNameItem)
            VelnoMex.WordSheetNameConfiger.ReadConfig(items)
            useSheetName = VelnoMex.WordSheetNameConfiger.ReadIsSheetName
            useShortSheetName = VelnoMex.WordSheetNameConfiger.ReadIsSheetNameShort
            Dim shortItemName As String = VelnoMex.WordSheetNameConfiger.ReadSheetNameShortItemName
            If shortItemName <> "" Then
                For Each item As VelnoMex.WordSheetNameItem In items
                    If item.name = shortItemName Then
                        shortNameItem = item
                        Exit For
                    End If
                Next
            Else
                If items.Count > 0 Then
                    shortNameItem = items.Item(0)
                Else
                    shortNameItem = Nothing
                End If
            End If
        End Sub

        ''' <summary>
        ''' Range that ExportSelection exports. Activate sets it from the application selection, and
        ''' OnSelectionChange sets it from the event target.
        ''' </summary>
        Dim currentRange As Microsoft.Office.Interop.Excel.Range = Nothing

        Private Sub ExportSelection()
            On Error Resume Next
            Dim cellCount As Integer = 0
            If currentRange Is Nothing Then
                cellCount = 0
            Else
                cellCount = currentRange.Cells.Count
            End If

            ' An empty or missing range is skipped, and so is any selection of 1000 cells or more,
            ' so these leave the clipboard untouched.
            If cellCount <= 0 Or cellCount >= 1000 Then
                Exit Sub
            End If

            ' An empty sheetName means references are written without a sheet prefix. The short
            ' name replaces the worksheet name only when the map holds that exact key.
            Dim sheetName As String = ""
            If useSheetName = True Then
                sheetName = currentRange.Worksheet.Name
                If useShortSheetName = True Then
                    If shortNameItem IsNot Nothing Then
                        If shortNameItem.SheetNameMap.ContainsKey(sheetName) Then
                            sheetName = shortNameItem.SheetNameMap.Item(sheetName)
                        End If
                    End If
                End If
            End If

            Dim allText As String = ""
            Dim firstRow As String = ""
            ' Builds tab-separated columns and newline-separated rows. For example, B2:C3 on sheet
            ' Data with the prefix on gives "=Data!B2<tab>=Data!C2" and then
            ' "=Data!B3<tab>=Data!C3". Address(0, 0) makes the references relative, with no $
            ' signs.
            For i As Integer = 1 To currentRange.Rows.Count
                Dim rowText As String = ""

                For j As Integer = 1 To currentRange.Columns.Count
                    Dim cell As Microsoft.Office.Interop.Excel.Range = currentRange.Cells(i, j)
                    Dim formula As String = "=" & IIf(sheetName = "", "", sheetName & "!") & cell.Address(0, 0, Microsoft.Office.Interop.Excel.XlReferenceStyle.xlA1) & ""
                    If rowText = "" Then
                        rowText = formula
                    Else
                        rowText = rowText & vbTab & formula
                    End If
                Next
                If allText = "" Then
                    allText = rowText
                    ' firstRow keeps only the text of the first row, for the status bar message.
                    firstRow = rowText
                Else
                    allText = allText & vbNewLine & rowText
                End If
            Next

            ' Each export clears and replaces the clipboard, and the status bar then shows the
            ' cell count and the first row.
            System.Windows.Forms.Clipboard.Clear()
            System.Windows.Forms.Clipboard.SetText(allText)
            AddInGlobals.AddInState._excelApp.StatusBar = "选择了" & currentRange.Cells.Count & "个单元格：" & firstRow

        End Sub

        Public Sub Activate()

            ' This guard makes repeated calls harmless, so the config is loaded and events are
            ' attached once per activation.
            If isActive = True Then
                Return
            End If
            isActive = True
            Call LoadConfig()

            ' The current selection is exported right away, before any selection-change event
            ' arrives.
            currentRange = AddInGlobals.AddInState._excelApp.Selection
            ExportSelection()
            AttachAppEvents()

        End Sub


        Public Sub Deactivate()
            If isActive = False Then
                Return
            End If
            ' The status bar gets a fixed reset message before the events are detached.
            isActive = False
            '恢复
            AddInGlobals.AddInState._excelApp.StatusBar = "已重置功能"
            DetachAppEvents()

        End Sub

        Private Sub OnSelectionChange(ByVal sheet As Microsoft.Office.Interop.Excel.Worksheet, ByVal target As Microsoft.Office.Interop.Excel.Range)
            ' Any event that arrives after Deactivate is ignored here.
            If isActive = False Then
                Return
            End If
            currentRange = target
            ExportSelection()
        End Sub
#Region " Excel events "
        Private Sub AppSheetSelectionChange(ByVal sheet As Object, ByVal target As Microsoft.Office.Interop.Excel.Range)
            ' Errors from the export are suppressed so they do not surface in the Excel event
            ' call.
            On Error Resume Next
            OnSelectionChange(sheet, target)
        End Sub
        Private Sub AppSheetDeactivate(ByVal sheet As Object)
            On Error Resume Next
        End Sub
        Private Sub AppWorkbookActivate(ByVal wb As Microsoft.Office.Interop.Excel.Workbook)
        End Sub
        Private Sub AppWorkbookOpen(ByVal wb As Microsoft.Office.Interop.Excel.Workbook)
        End Sub
        Private Sub AppWorkbookDeactivate(ByVal wb As Microsoft.Office.Interop.Excel.Workbook)
            On Error Resume Next
        End Sub
        Private Sub AppNewWorkbook(ByVal wb As Microsoft.Office.Interop.Excel.Workbook)
        End Sub
#End Region
    End Module
End Namespace
