' Reads and writes Excel ranges through interop as 1-based two-dimensional object arrays, turns
' interop error codes into their display text, reports on the Excel installation, and inspects
' workbook files with the Open XML SDK. UnUseExcelDatar keeps data, rows and cols between calls: a
' ReadRange or ReadRangeFormula call fills them, and a later WriteRange or WriteRangeFormula
' writes that block at a target cell. ExcelOpenXML opens a file once in its constructor, and every
' other member works on the WorkbookPart it keeps. Its lstFillBorder is filled by
' GetUnUsedStyleList and read by GetAllStyleList, so the style list must be built before styled
' empty cells are collected.
Imports Microsoft.Win32
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports VelnoMex.Constant
Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Packaging
Imports DocumentFormat.OpenXml.Spreadsheet
Imports VelnoMex.Utils
Imports System.IO.Compression

''' <summary>
''' 替代range读写
''' </summary>
''' <remarks></remarks>
Public Class UnUseExcelDatar
    ''' <summary>
    ''' Holds the last block read, 1-based in both dimensions; for a single cell it is a ReDim(1,1)
    ''' array whose value sits at (1,1) and whose zero slots stay empty.
    ''' </summary>
    Public data(,) As Object = Nothing
    ''' <summary>
    ''' Row count of the last read; after the multi-sheet ReadRange it is sheet count times range
    ''' rows, and the write methods choose their path from rows*cols.
    ''' </summary>
    Public rows As Long = 0
    Public cols As Long = 0


    '二维数组
    Public Function ReadRange(all As Excel.Range) As Boolean
        ' Any interop failure after this point is skipped, so a True result only means the range
        ' was not Nothing.
        On Error Resume Next
        If all Is Nothing Then Return False

        ' Only the first area of a multi-area range is read, and rows and cols come from that area
        ' alone.
        If all.Areas.Count > 1 Then all = all.Areas(1)

        rows = all.Rows.Count
        cols = all.Columns.Count

        ' Range.Value on a single cell returns a scalar rather than an array, hence the manual
        ' ReDim.
        If all.Cells.Count = 1 Then
            ReDim data(1, 1)
            data(1, 1) = all.Cells(1, 1).value
        ElseIf all.Cells.Count > 1 Then
            data = all.Value
        End If

        Return True
    End Function

    '三维数组 + 合集
    Public Function ReadRange(all As Excel.Range, lstws As List(Of Excel.Worksheet)) As Boolean
        ' Stacks the same cells from every listed sheet vertically in list order; for example,
        ' three sheets and a 2x4 range give a 6x4 data block with rows = 6.
        On Error Resume Next
        If all Is Nothing Then Return False

        If all.Areas.Count > 1 Then all = all.Areas(1)
        rows = all.Rows.Count
        cols = all.Columns.Count
        data = Nothing
        Dim tmpdata(,) As Object = Nothing

        For i As Integer = 0 To lstws.Count - 1
            ' The address of the current range never changes, so every sheet contributes the same
            ' cells.
            all = lstws(i).Range(all.Address)

            Dim true_data(,) As Object = Nothing
            If all.Cells.Count = 1 Then
                ReDim true_data(1, 1)
                true_data(1, 1) = all.Cells(1, 1).value
            ElseIf all.Cells.Count > 1 Then
                true_data = all.Value
            End If

            If data IsNot Nothing Then
                tmpdata = data.Clone
            End If


            ' Recreating data clears it, so the earlier sheets are first cloned into
            ' tmpdata. Copying them back flat keeps their positions because the column count never
            ' changes.
            data = CType(System.Array.CreateInstance(GetType(Object), New Integer() {CInt((i + 1) * rows), CInt(cols)}, New Integer() {1, 1}), Object(,))
            If tmpdata IsNot Nothing Then System.Array.Copy(tmpdata, 1, data, 1, tmpdata.Length)

            ' A single cell gives the 2x2 ReDim array of length 4 instead of rows*cols, so the
            ' stride becomes cols+1. With rows = cols = 1 the start is 1*2+1 = 3, the flat
            ' position of true_data(1,1).
            Dim clst As Integer = If(true_data.Length = rows * cols, cols, cols + 1)
            '这个地方下标需要+1 因为true_data.length = rows*cols + 1, 是 ((row - 1) * cols)至(row * cols + 1)的区间
            For row = 1 To rows
                ' Range.Value gives a 1-based array whose Length is rows*cols, so a source row
                ' starts at (row - 1) * cols + 1. In the destination, which is 1-based like
                ' Range.Value, sheet i, row r goes to data(i*rows + r, 1..cols). For example, with
                ' rows=2, cols=3, i=1, r=1 the flat index is (2+1-1)*3+1 = 7, which is data(3,1).
                System.Array.Copy(true_data, If(clst = cols, (row - 1) * clst + 1, row * clst + 1), data, (i * rows + row - 1) * cols + 1, cols) '复制数组
            Next


        Next
        ' Scaling rows lets WriteRange write the whole stack; with an empty sheet list data stays
        ' Nothing and rows becomes 0, so a later write returns False.
        Me.rows = lstws.Count * rows

        Return True
    End Function

    Public Function WriteRange(tar As Excel.Range) As Boolean
        On Error Resume Next
        If tar Is Nothing Or data Is Nothing Then Return False

        ' When nothing was read, rows*cols is 0, so neither branch writes and the method returns
        ' True.
        If (rows * cols) = 1 Then
            If UBound(data, 1) >= 1 And UBound(data, 2) >= 1 Then tar.Cells(1, 1).value = data(1, 1)
            Return Err.Number = 0
        ElseIf (rows * cols) > 1 Then '非空单元格
            ' Only the top-left cell of tar matters, because the block is resized to the stored
            ' shape whatever tar's own size is.
            tar.Cells(1, 1).Resize(rows, cols).value = data
            Return Err.Number = 0
        End If

        Return True
    End Function

    '二维数组
    Public Function ReadRangeFormula(all As Excel.Range) As Boolean
        ' Works like the first ReadRange but reads Formula, so formula cells keep their "=" text
        ' instead of their results.
        On Error Resume Next
        If all Is Nothing Then Return False

        If all.Areas.Count > 1 Then all = all.Areas(1)

        rows = all.Rows.Count
        cols = all.Columns.Count

        If all.Cells.Count = 1 Then
            ReDim data(1, 1)
            data(1, 1) = all.Cells(1, 1).Formula
        ElseIf all.Cells.Count > 1 Then
            data = all.Formula
        End If

        Return True
    End Function

    Public Function WriteRangeFormula(tar As Excel.Range) As Boolean
        On Error Resume Next
        If tar Is Nothing Or data Is Nothing Then Return False

        If (rows * cols) = 1 Then
            If UBound(data, 1) >= 1 And UBound(data, 2) >= 1 Then tar.Cells(1, 1).Formula = data(1, 1)
            Return Err.Number = 0
        ElseIf (rows * cols) > 1 Then '非空单元格
            tar.Cells(1, 1).Resize(rows, cols).Formula = data
            Return Err.Number = 0
        End If

        Return True
    End Function

    ''' <summary>
    ''' Returns True only for a non-Nothing string whose first character is "="; an empty string
    ''' gives False.
    ''' </summary>
    Public Shared Function isFormula(formula As String) As Boolean
        If formula Is Nothing Then
            Return False
        ElseIf formula.Length > 0 AndAlso formula.Substring(0, 1) = "=" Then
            Return True
        End If

        Return False
    End Function
End Class

''' <summary>
''' Maps the integer error codes that interop returns for error cells to the text Excel shows for
''' them.
''' </summary>
Public Class ExcelErrorHelper

    Public Enum ExcelErrorType
        ErrDiv0 = CInt(&H800A07D7)
        ErrNA = CInt(&H800A07FA)
        ErrName = CInt(&H800A07ED)
        ErrNull = CInt(&H800A07D0)
        ErrNum = CInt(&H800A07F4)
        ErrRef = CInt(&H800A07E7)
        ErrValue = CInt(&H800A07DF)
        ErrSpill = CInt(&H800A07FD)
    End Enum

    Public Shared Function IsError(v As Object) As Boolean
        On Error Resume Next
        If v Is Nothing Then Return False

        If Not IsNumeric(v) Then Return False

        ' A numeric value outside the Int32 range fails to convert; under Resume Next n stays 0
        ' and the method returns False.
        Dim n As Integer = Convert.ToInt32(v)
        If n = 0 Then Return False

        ' Compares n with each of the eight enum codes; any other nonzero number counts as an
        ' ordinary value.
        If n = ExcelErrorType.ErrDiv0 Or n = ExcelErrorType.ErrNA Or n = ExcelErrorType.ErrName Or n = ExcelErrorType.ErrNull _
                Or n = ExcelErrorType.ErrNum Or n = ExcelErrorType.ErrRef Or n = ExcelErrorType.ErrValue Or n = ExcelErrorType.ErrSpill Then Return True

        Return False
    End Function

    Public Shared Function ErrorToText(v As Object) As String
        On Error Resume Next
        If v Is Nothing Then Return ""

        ' Non-numeric values, and zero below, come back as their own ToString text.
        If Not IsNumeric(v) Then Return v.ToString()

        Dim n As Integer = Convert.ToInt32(v)
        If n = 0 Then Return v.ToString()

        Select Case n
            Case ExcelErrorType.ErrDiv0
                Return "#DIV/0!"
            Case ExcelErrorType.ErrNA
                Return "#N/A"
            Case ExcelErrorType.ErrName
                Return "#NAME?"
            Case ExcelErrorType.ErrNull
                Return "#NULL!"
            Case ExcelErrorType.ErrNum
                Return "#NUM!"
            Case ExcelErrorType.ErrRef
                Return "#REF!"
            Case ExcelErrorType.ErrValue
                Return "#VALUE!"
            Case ExcelErrorType.ErrSpill
                Return "#SPILL!"
            Case Else
                Return v.ToString()
        End Select

    End Function
End Class
''' <summary>
''' Queries about the Excel installation and the running instance; the version methods read
''' GLB.xlApp, so that instance must already be set.
''' </summary>
Public Class ExcelHelper

    Public Shared Function IsExcel2013More() As Boolean
        ' Parsing with InvariantCulture lets a version string such as "16.0" parse with a dot in
        ' any locale. Versions 12 through 14 give False and every other version gives True.
        Dim exc_version As Double = Convert.ToDouble(GLB.xlApp.Version, System.Globalization.CultureInfo.InvariantCulture)
        If exc_version < 12 Or exc_version > 14 Then
            Return True
        End If

        Return False
    End Function

    Public Shared Function IsExcelInstalled() As Boolean
        '判断注册表中是否存在Excel.Application类型
        Dim excelApp As System.Type = System.Type.GetTypeFromProgID("Excel.Application")
        Return Not excelApp Is Nothing
    End Function

    Public Shared Function IsEditing(excelApp As Excel.Application) As Boolean
        Dim ctrl As CommandBarControl

        '编辑状态下是false
        ctrl = excelApp.CommandBars.FindControl(1, 18)

        ' Returns the opposite of the control's Enabled state, and False when the control cannot
        ' be found.
        If Not ctrl Is Nothing Then
            Return Not ctrl.Enabled
        End If
        Return False
    End Function

    ''' <summary>
    '''  获得当前Excle版本(注册表强制读取)
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetExcelVersion_ByRegister2() As Double
        On Error Resume Next
        Dim AppVersions() As String = New String() {"11.0", "12.0", "14.0", "15.0", "16.0"}

        '从多个版本中择优获取最新的版本1

        Dim ExcelPath As String
        Dim Ver As Double = 0
        ' Each version is probed in array order and Ver is overwritten on each hit. The result is
        ' therefore the last listed version whose InstallRoot path holds Excel.exe: with 14.0 and
        ' 16.0 both present it is 16, and with none it is 0.
        For i = 0 To UBound(AppVersions)
            Dim KeyRegistry As RegistryKey
            KeyRegistry = Registry.LocalMachine.OpenSubKey("SOFTWARE\\Microsoft\\Office\\" & AppVersions(i) & "\\Excel\\InstallRoot\\")
            If KeyRegistry IsNot Nothing Then
                ExcelPath = KeyRegistry.GetValue("Path").ToString
                If System.IO.File.Exists(ExcelPath & "Excel.exe") Then
                    Ver = Convert.ToDouble(AppVersions(i), System.Globalization.CultureInfo.InvariantCulture)

                End If
                KeyRegistry.Close()
            End If


        Next i
        Return Ver
    End Function

    ''' <summary>
    ''' 获得当前Excle版本(不会读取装在VM中的Excel版本)
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetExcelVersion_ByApp() As Double
        Dim ver As Double = 0
        ' Any failure, including an unset GLB.xlApp, is caught and reported as version 0.
        Try
            ver = Convert.ToDouble(GLB.xlApp.Version, System.Globalization.CultureInfo.InvariantCulture)
            Log.Info("Excel version is " & ver.ToString)
        Catch ex As Exception
            ver = 0
        End Try
        Return ver
    End Function
End Class

''' <summary>
''' Opens an .xlsx package with the Open XML SDK to list style usage, hidden rows and columns, and
''' cells that only carry formatting.
''' </summary>
Public Class ExcelOpenXML

    Public xlDocument As SpreadsheetDocument
    Public WbPart As WorkbookPart
    Public fPath As String
    Public ErrMsg As String = ""
    Public isReadOnly As Boolean
    ''' <summary>
    ''' Positions in CellFormats whose format applies a fill or a border, compared against each
    ''' cell's StyleIndex in GetAllStyleList.
    ''' </summary>
    Private lstFillBorder As New List(Of Integer)
    ''' <summary>
    ''' On failure ErrMsg holds the exception message and xlDocument and WbPart stay Nothing, so
    ''' callers check ErrMsg before using the other members.
    ''' </summary>
    Sub New(fn As String, Optional isWrite As Boolean = False)
        Try
            xlDocument = SpreadsheetDocument.Open(fn, isWrite)
            isReadOnly = Not isWrite
            fPath = fn
        Catch ex As Exception
            ErrMsg = ex.Message
            Return
        End Try
        WbPart = xlDocument.WorkbookPart
    End Sub


    Public Sub Save()
        ' A document opened without write access is never saved, so this call does nothing for it.
        If isReadOnly Then Return
        xlDocument.Save()
    End Sub

    ''' <summary>
    ''' Returns the custom cell styles whose FormatId no cell format refers to. The ones that are
    ''' referred to are returned through lstCustom, which is always replaced with a new list.
    ''' </summary>
    Public Function GetUnUsedStyleList(Optional ByRef lstCustom As List(Of String) = Nothing, Optional ByRef usedCount As Integer = 0) As List(Of String)
        lstCustom = New List(Of String)
        Dim lst As New List(Of String)
        Dim css As Stylesheet = WbPart.WorkbookStylesPart.Stylesheet
        Dim lstFormat As New List(Of UInt32Value)

        ' usedCount is set to the number of cell formats, converted through its string form.
        usedCount = css.CellFormats.Count.ToString
        lstFillBorder = New List(Of Integer)
        Dim idx As Integer = 0
        ' idx is the position of each format in CellFormats, which is the same number a cell's
        ' StyleIndex holds. A format with both fill and border set is still added only once.
        For Each i As CellFormat In css.CellFormats
            If Not lstFormat.Contains(i.FormatId) Then lstFormat.Add(i.FormatId)
            If Not i.ApplyFill Is Nothing AndAlso i.ApplyFill.Value Then
                lstFillBorder.Add(idx)
            ElseIf Not i.ApplyBorder Is Nothing AndAlso i.ApplyBorder.Value Then
                lstFillBorder.Add(idx) '区分绝对填充或者是边框的
            End If
            idx += 1
        Next

        For Each i As CellStyle In css.CellStyles
            ' Styles with a BuiltinId are skipped, so only user-defined styles land in either
            ' list.
            If Not i.BuiltinId Is Nothing Then Continue For '排除内建样式
            If lstFormat.Contains(i.FormatId) Then
                lstCustom.Add(CStr(i.Name))
            Else
                lst.Add(CStr(i.Name))
            End If
        Next

        Return lst
    End Function

    Public Function GetXmlValue(xlmnt As System.Xml.Linq.XElement, node As String) As String
        Dim value As String = ""
        Return value
    End Function

    ''' <summary>
    ''' 得到隐藏行列
    ''' </summary>
    ''' <param name="sheetName">sheet的名称</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetHiddenRowsOrCols(sheetName As String, detectRows As Boolean) As List(Of UInteger)
        Dim lstRowCols As New List(Of UInteger)
        ' Sheet names are compared exactly; an unknown name returns an empty list.
        Dim mySheet As Sheet = WbPart.Workbook.Descendants(Of Sheet)().Where(Function(s) CStr(s.Name) = sheetName).FirstOrDefault()

        If mySheet Is Nothing Then Return lstRowCols

        Dim myWorksheetPart As WorksheetPart = WbPart.GetPartById(mySheet.Id)
        Dim wsht As Worksheet = myWorksheetPart.Worksheet

        If detectRows Then
            Dim rows As IEnumerable(Of Row) = wsht.Descendants(Of Row)()
            ' A row with no Hidden attribute counts as visible.
            Dim hiddenRows As IEnumerable(Of Row) = rows.Where(Function(r) Not r.Hidden Is Nothing AndAlso r.Hidden.Value)
            lstRowCols = hiddenRows.Select(Function(r) CType(r.RowIndex, UInteger)).ToList()
        Else
            Dim cols As IEnumerable(Of Column) = wsht.Descendants(Of Column)()
            Dim hiddenCols As IEnumerable(Of Column) = cols.Where(Function(c) Not c.Hidden Is Nothing AndAlso c.Hidden.Value)

            ' A Column element covers the span Min..Max, so each hidden span is expanded; for
            ' example, Min = 3 and Max = 5 adds 3, 4 and 5.
            For Each c As Column In hiddenCols
                Dim min As UInteger = c.Min.Value
                Dim max As UInteger = c.Max.Value

                ' 将每个隐藏列的最小列号和最大列号之间的所有列号添加到列表中
                For j As UInteger = min To max
                    lstRowCols.Add(j)
                Next
            Next

        End If

        Return lstRowCols
    End Function

    ''' <summary>
    ''' 得到工作表中带样式、空白及只有填充边框的单元格
    ''' </summary>
    Public Sub GetAllStyleList(SheetName As String, ByRef AllStyleLst As List(Of String), ByRef BlankLst As List(Of String), ByRef FillBorderLst As List(Of String))
        ' Lists passed in are appended to, not cleared, so repeated calls add to the same lists.
        If BlankLst Is Nothing Then BlankLst = New List(Of String)
        If FillBorderLst Is Nothing Then FillBorderLst = New List(Of String)
        If AllStyleLst Is Nothing Then AllStyleLst = New List(Of String)
        Dim mySheet As Sheet = WbPart.Workbook.Descendants(Of Sheet)().Where(Function(s) CStr(s.Name) = SheetName).FirstOrDefault()
        If mySheet Is Nothing Then Return
        Dim css As Stylesheet = WbPart.WorkbookStylesPart.Stylesheet
        Dim myWorksheetPart As WorksheetPart = WbPart.GetPartById(mySheet.Id)
        Dim wsht As Worksheet = myWorksheetPart.Worksheet
        Dim shtData As SheetData = wsht.Elements(Of SheetData)().First()
        For Each r As Row In shtData.Elements(Of Row)()
            For Each c As DocumentFormat.OpenXml.Spreadsheet.Cell In r.Elements(Of Cell)()
                ' Entries take the form SheetName!CellReference, for example Sheet1!B3.
                Dim cellm As String = SheetName & "!" & c.CellReference.Value
                Dim strValue = c.CellValue?.Text
                '处理空白单元格
                If Not c.DataType Is Nothing AndAlso c.DataType.Value = CellValues.SharedString Then
                    ' For a shared-string cell the CellValue text is an index into the shared
                    ' string table. A whitespace-only string counts as blank, and strValue is
                    ' cleared so the fill and border test below treats it as empty.
                    Dim k As String = WbPart.SharedStringTablePart.SharedStringTable.ChildElements(CInt(strValue)).InnerText
                    If String.IsNullOrWhiteSpace(k) Then
                        BlankLst.Add(cellm)
                        strValue = ""
                    End If
                End If

                If Not c.StyleIndex Is Nothing Then
                    AllStyleLst.Add(cellm) '拿到所有单元格后,判断是否只有格式
                    ' A cell counts as fill or border only if its style index was recorded by
                    ' GetUnUsedStyleList and it has no value or only blank text.
                    If lstFillBorder.Contains(c.StyleIndex.Value) And String.IsNullOrEmpty(strValue) Then '设置背景色及边框的筛选
                        FillBorderLst.Add(cellm)
                    End If
                End If
            Next
        Next
    End Sub


    Private Sub ReadExcelFileDOM()

        Dim wsPart As WorksheetPart = WbPart.WorksheetParts.First
        Dim shtData As SheetData = wsPart.Worksheet.Elements(Of SheetData).First()
        Dim text As String

        Dim css As Stylesheet = WbPart.WorkbookStylesPart.Stylesheet
        For Each r As Row In shtData.Elements(Of Row)()
            For Each c As DocumentFormat.OpenXml.Spreadsheet.Cell In r.Elements(Of Cell)()
                text = c.CellValue.Text

            Next
        Next
    End Sub


    Private Sub ReadExcelFileSAX()
        Dim mydoc As SpreadsheetDocument = xlDocument
        Dim bookPart As WorkbookPart = mydoc.WorkbookPart
        Dim wsPart As WorksheetPart = bookPart.WorksheetParts.First()
        Dim reader As OpenXmlReader = OpenXmlReader.Create(wsPart)
        While reader.Read
            If reader.ElementType = GetType(CellValue) Then
                Dim v As String = reader.GetText()
            End If
        End While

    End Sub
End Class
