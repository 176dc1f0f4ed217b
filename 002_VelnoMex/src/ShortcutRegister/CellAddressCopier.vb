' Keeps the clipboard filled with the addresses of the current Excel selection while the mode is
' on, and shows a summary on the status bar. StartCopy reads the sheet-name settings, copies the
' selection at once and then listens for selection changes. Each change replaces currentRange and
' rebuilds the text. StopCopy resets the status bar and stops listening. The isActive flag guards
' both entry points and the handler.
Option Compare Text
Option Strict Off
Option Explicit On

Imports Excel = Microsoft.Office.Interop.Excel
Imports VelnoMex.Constant
Imports VelnoMex.Utils
Imports System.Windows.Forms

Namespace ShortcutRegister
    Module CellAddressCopier


        Private isActive As Boolean = False

        Private useSheetName As Boolean = False
        Private useShortSheetName As Boolean = False

        Private shortNameItem As VelnoMex.WordSheetNameItem = Nothing

        Private currentRange As Excel.Range = Nothing

        ''' <summary>
        ''' The Boolean flag is returned in its string form, such as "True", because Option Strict
        ''' is off.
        ''' </summary>
        Public Function GetIsActive() As String
            Return isActive
        End Function

        Public Sub SetActive(enable As Boolean)
            If enable = False Then
                StopCopy()
            Else
                StartCopy()
            End If

        End Sub

        Public Sub LoadConfig()
            ' A failing read skips only that statement, so a field can keep the value from an
            ' earlier load.
            On Error Resume Next

            Dim list As New List(Of VelnoMex.WordSheetNameItem)
            VelnoMex.WordSheetNameConfiger.ReadDbConfig(list)

            ''1
            useSheetName = VelnoMex.WordSheetNameConfiger.ReadIsSheetName
            ''2
            useShortSheetName = VelnoMex.WordSheetNameConfiger.ReadIsSheetNameShort
            ''3
            Dim nameNow As String = VelnoMex.WordSheetNameConfiger.ReadSheetNameShortItemName
            ' A named item wins. With no name the first list entry is used. If a name matches
            ' nothing, shortNameItem keeps its current value.
            If nameNow <> "" Then
                For Each i In list
                    If i.name = nameNow Then
                        shortNameItem = i
                        Exit For
                    End If
                Next
            Else
                If list.Count > 0 Then
                    shortNameItem = list(0)
                Else
                    shortNameItem = Nothing
                End If
            End If


        End Sub

        Private Sub CopyRangeAddresses()
            On Error Resume Next

            Dim i As Integer = 0

            If (currentRange Is Nothing) = True Then
                i = 0
            Else
                i = currentRange.Cells.Count
            End If

            ' Only selections of 1 to 999 cells are copied. An empty, missing or larger selection
            ' leaves the clipboard and status bar untouched.
            If i <= 0 Or i >= 1000 Then

            Else
                Dim sheetName As String = ""

                If useSheetName Then
                    sheetName = currentRange.Worksheet.Name
                    If useShortSheetName Then
                        If (shortNameItem Is Nothing) = False Then
                            ' Sheets with no entry in the chosen item's dictionary keep their full
                            ' name.
                            If shortNameItem.dic.ContainsKey(sheetName) Then
                                sheetName = shortNameItem.dic(sheetName)
                            End If
                        End If
                    End If
                End If

                Dim copyTextAll As String = ""
                Dim statusText As String = ""
                For row As Integer = 1 To currentRange.Rows.Count
                    Dim copyTextRow As String = ""
                    For col As Integer = 1 To currentRange.Columns.Count
                        Dim iiirange As Excel.Range = currentRange.Cells(row, col)

                        ' Each cell becomes resource text wrapped around the optional sheet name
                        ' and its relative address, for example B3 rather than $B$3.
                        Dim ccCopyText As String = ResText.GetText("r-33183") & IIf(sheetName = "", "", sheetName) & ResText.GetText("r-33259") & iiirange.Address(False, False) & ResText.GetText("r-33235")

                        If copyTextRow = "" Then
                            copyTextRow = ccCopyText
                        Else
                            copyTextRow = copyTextRow & ResText.GetText("r-48860") & ccCopyText
                        End If

                    Next

                    If copyTextAll = "" Then
                        copyTextAll = copyTextRow
                        ' The status text only ever holds the first row.
                        statusText = copyTextRow
                    Else
                        copyTextAll = copyTextAll & ResText.GetText("r-49010") & copyTextRow
                    End If

                Next

                Clipboard.Clear()
                Clipboard.SetText(copyTextAll)
                ' The status bar shows the cell count and the first row's text.
                GLB.xlApp.StatusBar = ResText.FormatArray(LanguageText.GetCurrentLanguage(), "r-1042", New Object() {currentRange.Cells.Count, statusText})
            End If

        End Sub


        Public Sub StartCopy()
            ' Makes a repeated start do nothing, so the events are not attached twice and the
            ' config is not reloaded.
            If isActive = True Then Return

            isActive = True

            LoadConfig()

            ' A selection that is not a range, such as a shape, gives Nothing, and nothing is
            ' copied.
            currentRange = TryCast(GLB.xlApp.Selection, Excel.Range)

            CopyRangeAddresses()

            AttachAppEvents()
        End Sub

        Public Sub StopCopy()
            If isActive = False Then Return
            isActive = False

            ' Resets the status bar that CopyRangeAddresses overwrote.
            GLB.xlApp.StatusBar = LanguageText.GetReadyText()

            DetachAppEvents()
        End Sub

        Private Sub SheetSelectionChanged(sheet As Excel.Worksheet, target As Excel.Range)
            ' Events that arrive after StopCopy has cleared the flag are ignored.
            If isActive = True Then
                currentRange = target
                CopyRangeAddresses()
            End If
        End Sub

        Private Sub AppSheetSelectionChange(sheet As Object, target As Excel.Range)
            ' Errors are swallowed here so that a failed copy does not escape the event handler.
            On Error Resume Next
            SheetSelectionChanged(sheet, target)
        End Sub

        Private Sub AppSheetActivate(sheet As Object)
            On Error Resume Next


        End Sub
        Private Sub WorkbookOpened(wb As Excel.Workbook)

        End Sub

        Private Sub WorkbookActivated(wb As Excel.Workbook)

        End Sub

        Private Sub WorkbookDeactivated(wb As Excel.Workbook)
            On Error Resume Next

        End Sub

        Private Sub WorkbookBeforeClosed(wb As Excel.Workbook)

        End Sub

    End Module
End Namespace
