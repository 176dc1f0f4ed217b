' Wraps an Open XML spreadsheet package opened from a path and answers queries about its styles
' and worksheets. The constructor opens the file and keeps the workbook part; if opening fails it
' stores the message in ErrMsg and leaves the document and workbook part unset, so callers check
' ErrMsg first. GetUnUsedStyleList must run before GetAllStyleList, because it rebuilds the
' private list of fill or border format indexes that GetAllStyleList tests each cell against. Save
' writes only when the package was opened for writing.
Imports DocumentFormat.OpenXml.Packaging
Imports DocumentFormat.OpenXml.Spreadsheet
Imports DocumentFormat.OpenXml

Namespace VelnoMex.Utils
    '2013 OpenXML工具类！
    Public Class ExcelOpenXML
        Public xlDocument As SpreadsheetDocument
        Public WbPart As WorkbookPart
        Public fPath, ErrMsg As String
        Public isReadOnly As Boolean
        ''' <summary>
        ''' Positions within cellXfs of formats that apply a fill or border; empty until
        ''' GetUnUsedStyleList fills it.
        ''' </summary>
        Private fillCellIndexes As New List(Of Integer)
        Sub New(ByVal fn As String, Optional ByVal isWrite As Boolean = False)
            ErrMsg = ""
            Try
                ' isWrite is the editable flag, so the default opens the package read-only.
                xlDocument = SpreadsheetDocument.Open(fn, isWrite)
                isReadOnly = Not isWrite
                fPath = fn
            Catch ex As Exception
                ErrMsg = ex.Message
                Exit Sub
            End Try
            WbPart = xlDocument.WorkbookPart
        End Sub

        Rem 保存文件
        Public Sub Save()
            ' Read-only instances return silently and nothing is written.
            If isReadOnly Then
                Exit Sub
            End If

            xlDocument.Save()
        End Sub

        Rem 获取未使用的样式
        Public Function GetUnUsedStyleList(Optional ByRef lstCustom As List(Of String) = Nothing, Optional ByRef usedCount As Integer = 0) As List(Of String)
            lstCustom = New List(Of String)
            Dim lstUnusedStyle As New List(Of String)
            Dim styleSheet As Stylesheet = WbPart.WorkbookStylesPart.Stylesheet
            Dim usedFormatIds As New List(Of UInt32Value)

            ' usedCount takes the declared Count attribute of cellXfs, not the number of formats
            ' enumerated.
            usedCount = CInt(styleSheet.CellFormats.Count.ToString())
            fillCellIndexes = New List(Of Integer)
            Dim i As Integer = 0
            For Each format As CellFormat In styleSheet.CellFormats
                ' Collects the distinct FormatId values referenced by cell formats; a custom style
                ' counts as used when its own FormatId appears here.
                If Not usedFormatIds.Contains(format.FormatId) Then
                    usedFormatIds.Add(format.FormatId)
                End If

                ' i matches a cell's StyleIndex, so a format at position 3 with ApplyFill true
                ' makes cells styled 3 candidates for FillBorderLst later.
                If (Not format.ApplyFill Is Nothing AndAlso format.ApplyFill.Value) OrElse (Not format.ApplyBorder Is Nothing AndAlso format.ApplyBorder.Value) Then
                    fillCellIndexes.Add(i)
                End If
                i += 1
            Next
            For Each style As CellStyle In styleSheet.CellStyles
                ' Styles with a BuiltinId are skipped; the rest go to lstCustom when used or to
                ' the returned list when not.
                If style.BuiltinId Is Nothing Then
                    If usedFormatIds.Contains(style.FormatId) Then
                        lstCustom.Add(style.Name)
                    Else
                        lstUnusedStyle.Add(style.Name)
                    End If
                End If
            Next
            Return lstUnusedStyle
        End Function

        Rem 获取隐藏的行或列数据
        Public Function GetHiddenRowsOrCols(ByVal sheetName As String, ByVal detectRows As Boolean) As List(Of UInteger)
            Dim hiddenRowsOrCols As New List(Of UInteger)
            ' Sheets are matched by display name; an unknown name yields an empty list.
            Dim sheet = WbPart.Workbook.Descendants(Of Sheet)().FirstOrDefault(Function(s) s.Name = sheetName)

            If sheet Is Nothing Then
                Return hiddenRowsOrCols
            End If

            Dim worksheetPart = CType(WbPart.GetPartById(sheet.Id), WorksheetPart)
            Dim worksheet = worksheetPart.Worksheet

            If detectRows Then
                ' 检测隐藏的行
                hiddenRowsOrCols = worksheet.Descendants(Of Row)().Where(Function(r) r.Hidden IsNot Nothing AndAlso r.Hidden.Value).Select(Function(r) r.RowIndex.Value).ToList()
            Else
                ' 检测隐藏的列
                Dim hiddenColumns = worksheet.Descendants(Of Column)().Where(Function(c) c.Hidden IsNot Nothing AndAlso c.Hidden.Value)

                For Each col In hiddenColumns
                    Dim startColumnIndex = col.Min.Value
                    Dim endColumnIndex = col.Max.Value

                    ' Each hidden column entry is a range, so Min 2 and Max 4 add 2, 3 and 4.
                    For columnIndex As UInteger = startColumnIndex To endColumnIndex
                        hiddenRowsOrCols.Add(columnIndex)
                    Next
                Next
            End If

            Return hiddenRowsOrCols
        End Function

        ''' <summary>
        ''' Walks every cell of the named sheet and records addresses as SheetName!Ref: cells with a
        ''' StyleIndex go to AllStyleLst, shared-string cells whose text is blank go to BlankLst,
        ''' and styled cells with an empty value whose format index is in fillCellIndexes go to
        ''' FillBorderLst. Passed lists are appended to; Nothing lists are created first.
        ''' </summary>
        Public Sub GetAllStyleList(ByVal SheetName As String, ByRef AllStyleLst As List(Of String), ByRef BlankLst As List(Of String), ByRef FillBorderLst As List(Of String))
            If BlankLst Is Nothing Then BlankLst = New List(Of String)
            If FillBorderLst Is Nothing Then FillBorderLst = New List(Of String)
            If AllStyleLst Is Nothing Then AllStyleLst = New List(Of String)
            Dim sheet = WbPart.Workbook.Descendants(Of Sheet)().FirstOrDefault(Function(s) s.Name = SheetName)

            If sheet Is Nothing Then
                Return
            End If

            Dim styleSheet As Stylesheet = WbPart.WorkbookStylesPart.Stylesheet
            Dim worksheetPart = CType(WbPart.GetPartById(sheet.Id), WorksheetPart)
            Dim worksheet = worksheetPart.Worksheet
            Dim sheetData = worksheet.Elements(Of SheetData)().First()
            For Each r As Row In sheetData.Elements(Of Row)()
                For Each c As Cell In r.Elements(Of Cell)()
                    Dim address As String = SheetName & "!" & c.CellReference.Value
                    Dim value As String = c.CellValue?.Text
                    If Not c.DataType Is Nothing Then
                        If c.DataType.Value = CellValues.SharedString Then
                            ' For shared strings the cell value is an index into the shared string
                            ' table; a blank entry clears value so the later check treats the cell
                            ' as empty.
                            Dim stringItem = WbPart.SharedStringTablePart.SharedStringTable.ChildElements(CInt(value))
                            If String.IsNullOrWhiteSpace(stringItem.InnerText) Then
                                BlankLst.Add(address)
                                value = ""
                            End If
                        End If
                    End If

                    If Not c.StyleIndex Is Nothing Then
                        AllStyleLst.Add(address)
                        ' A cell without CellValue also has an empty value, so styled cells with
                        ' no content qualify too.
                        If fillCellIndexes.Contains(CInt(c.StyleIndex.Value)) And String.IsNullOrEmpty(value) Then
                            FillBorderLst.Add(address)
                        End If
                    End If
                Next
            Next
        End Sub

        Public Function GetXmlValue(xlmnt As XElement, ByVal node As String) As String
            Return ""
        End Function

        Private Sub GetRichText()
            Dim worksheetPart = WbPart.WorksheetParts.First()
            Dim sheetData As SheetData = worksheetPart.Worksheet.Elements(Of SheetData)().First()
            Dim value As String
            Dim styleSheet As Stylesheet = WbPart.WorkbookStylesPart.Stylesheet

            For Each row As Row In sheetData.Elements(Of Row)()
                For Each cell As Cell In row.Elements(Of Cell)()
                    ' 提取富文本信息
                    value = cell.CellValue.Text
                Next
            Next
        End Sub
        Private Sub GetCell()
            Dim workbookPart = xlDocument.WorkbookPart
            Dim worksheetPart = workbookPart.WorksheetParts.First()

            Dim reader As OpenXmlReader = OpenXmlReader.Create(worksheetPart)
            While (reader.[Read]())
                If reader.ElementType = GetType(DocumentFormat.OpenXml.Spreadsheet.CellValue) Then
                    Dim val = reader.GetText()
                End If
            End While
        End Sub
    End Class
End Namespace
