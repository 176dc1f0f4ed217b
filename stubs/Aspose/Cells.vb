Imports System.IO
Imports NPOI.SS.UserModel
Imports NPOI.SS.Util
Imports NPOI.XSSF.UserModel

' Stand-in for Aspose.Cells (paid): workbooks, sheets and cells handed on to NPOI. Rows and columns
' are 0-based, as in Aspose.
Namespace Aspose.Cells
    Public Class LoadOptions
        Public Property Password As String
    End Class

    ''' <summary>A text file read as one sheet, a row a line, cells split at tabs (at commas for .csv).</summary>
    Public Class TxtLoadOptions
        Inherits LoadOptions
        ''' <summary>
        ''' Ignored here; the text is read in the runtime's default encoding for ReadAllLines.
        ''' </summary>
        Public Property IsMultiEncoded As Boolean
    End Class

    Public Class Workbook
        Friend Book As IWorkbook
        Private _sheets As WorksheetCollection

        Public Sub New()
            Book = New XSSFWorkbook()
            Book.CreateSheet("Sheet1")
        End Sub

        Public Sub New(file As String)
            Me.New(file, New LoadOptions())
        End Sub

        Public Sub New(file As String, options As LoadOptions)
            If TypeOf options Is TxtLoadOptions Then
                Book = New XSSFWorkbook()
                Dim sh = Book.CreateSheet("Sheet1")
                Dim sep As Char = If(Path.GetExtension(file).ToLower() = ".csv", ","c, ControlChars.Tab)
                Dim lines = IO.File.ReadAllLines(file)
                For r As Integer = 0 To lines.Length - 1
                    Dim parts = lines(r).Split(sep)
                    Dim row = sh.CreateRow(r)
                    For c As Integer = 0 To parts.Length - 1
                        row.CreateCell(c).SetCellValue(parts(c))
                    Next
                Next
            Else
                Using fs = IO.File.OpenRead(file)
                    Book = WorkbookFactory.Create(fs, options.Password, False)
                End Using
            End If
        End Sub

        Public ReadOnly Property Worksheets As WorksheetCollection
            Get
                If _sheets Is Nothing Then _sheets = New WorksheetCollection(Me)
                Return _sheets
            End Get
        End Property

        ''' <summary>
        ''' The file is written in the workbook's own NPOI format whatever the file name's
        ''' extension, where Aspose chooses the format from the extension.
        ''' </summary>
        Public Sub Save(fileName As String)
            Using fs = IO.File.Create(fileName)
                Book.Write(fs, True)
            End Using
        End Sub

        ''' <summary>Makes this workbook a copy of source.</summary>
        Public Sub Copy(source As Workbook)
            Using ms As New MemoryStream()
                source.Book.Write(ms, True)
                Book = WorkbookFactory.Create(New MemoryStream(ms.ToArray()))
            End Using
            _sheets = Nothing
        End Sub

        ''' <summary>NPOI can't take a style out of a workbook's pool, so the pool stays as it is.</summary>
        Public Sub RemoveUnusedStyles()
        End Sub

        Public ReadOnly Property CountOfStylesInPool As Integer
            Get
                Return Book.NumCellStyles
            End Get
        End Property

        Public Function GetStyleInPool(index As Integer) As Style
            Return New Style(Book.GetCellStyleAt(index), index)
        End Function

        Public Function GetNamedStyle(name As String) As Style
            For i As Integer = 0 To Book.NumCellStyles - 1
                Dim st = GetStyleInPool(i)
                If st.Name = name Then Return st
            Next
            Return Nothing
        End Function
    End Class

    ''' <summary>A cell style of the pool; NPOI keeps names only for user styles of .xls files, the others are named by their pool index.</summary>
    Public Class Style
        Friend ReadOnly CellStyle As ICellStyle
        Public ReadOnly Property Name As String

        Friend Sub New(cellStyle As ICellStyle, index As Integer)
            Me.CellStyle = cellStyle
            Dim hs = TryCast(cellStyle, NPOI.HSSF.UserModel.HSSFCellStyle)
            Name = If(hs IsNot Nothing AndAlso Not String.IsNullOrEmpty(hs.UserStyleName), hs.UserStyleName, "Style" & index)
        End Sub
    End Class

    Public Class WorksheetCollection
        Implements IEnumerable(Of Worksheet)
        Private ReadOnly _wb As Workbook

        Friend Sub New(wb As Workbook)
            _wb = wb
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return _wb.Book.NumberOfSheets
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As Worksheet
            Get
                Return New Worksheet(_wb, _wb.Book.GetSheetAt(index))
            End Get
        End Property

        Default Public ReadOnly Property Item(name As String) As Worksheet
            Get
                Dim sh = _wb.Book.GetSheet(name)
                Return If(sh Is Nothing, Nothing, New Worksheet(_wb, sh))
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator(Of Worksheet) Implements IEnumerable(Of Worksheet).GetEnumerator
            Return Enumerable.Range(0, Count).Select(Function(i) Item(i)).GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    Public Class Worksheet
        Friend ReadOnly Workbook As Workbook
        Friend ReadOnly Sheet As ISheet
        Private _pictures As Drawing.PictureCollection

        Friend Sub New(wb As Workbook, sheet As ISheet)
            Workbook = wb
            Me.Sheet = sheet
        End Sub

        Public Property Name As String
            Get
                Return Sheet.SheetName
            End Get
            Set(value As String)
                Workbook.Book.SetSheetName(Workbook.Book.GetSheetIndex(Sheet), value)
            End Set
        End Property

        Public ReadOnly Property Cells As Cells
            Get
                Return New Cells(Me)
            End Get
        End Property

        Public ReadOnly Property Pictures As Drawing.PictureCollection
            Get
                If _pictures Is Nothing Then _pictures = New Drawing.PictureCollection(Me)
                Return _pictures
            End Get
        End Property
    End Class

    Public Structure CellArea
        Public StartRow As Integer
        Public StartColumn As Integer
        Public EndRow As Integer
        Public EndColumn As Integer
    End Structure

    Public Enum LookAtType
        Contains
        StartWith
        EndWith
        EntireContent
    End Enum

    Public Enum LookInType
        Formulas
        Values
    End Enum

    Public Class FindOptions
        Public Property LookAtType As LookAtType = LookAtType.Contains
        Public Property LookInType As LookInType = LookInType.Values
        Public Property SearchBackward As Boolean
        Friend Area As CellArea? = Nothing

        Public Sub SetRange(area As CellArea)
            Me.Area = area
        End Sub
    End Class

    Public Class Cell
        Friend ReadOnly NCell As ICell

        Friend Sub New(c As ICell)
            NCell = c
        End Sub

        ''' <summary>The value as displayed.</summary>
        Public ReadOnly Property StringValue As String
            Get
                Return New DataFormatter().FormatCellValue(NCell)
            End Get
        End Property

        ''' <summary>The cell's A1 name, such as "B3".</summary>
        Public ReadOnly Property Name As String
            Get
                Return New CellReference(NCell.RowIndex, NCell.ColumnIndex).FormatAsString()
            End Get
        End Property
    End Class

    Public Class Range
        Public ReadOnly Property FirstRow As Integer
        Public ReadOnly Property FirstColumn As Integer
        Public ReadOnly Property RowCount As Integer
        Public ReadOnly Property ColumnCount As Integer

        Friend Sub New(firstRow As Integer, firstColumn As Integer, rowCount As Integer, columnCount As Integer)
            Me.FirstRow = firstRow
            Me.FirstColumn = firstColumn
            Me.RowCount = rowCount
            Me.ColumnCount = columnCount
        End Sub
    End Class

    Public Class Cells
        Private ReadOnly _ws As Worksheet

        Friend Sub New(ws As Worksheet)
            _ws = ws
        End Sub

        ''' <summary>The sheet's cells that hold a value, row by row.</summary>
        Private Iterator Function DataCells() As IEnumerable(Of ICell)
            For Each row As IRow In _ws.Sheet
                For Each c In row.Cells
                    If c.CellType <> CellType.Blank AndAlso New DataFormatter().FormatCellValue(c) <> "" Then Yield c
                Next
            Next
        End Function

        Public ReadOnly Property MinDataRow As Integer
            Get
                Return DataCells().Select(Function(c) c.RowIndex).DefaultIfEmpty(-1).Min()
            End Get
        End Property

        Public ReadOnly Property MaxDataRow As Integer
            Get
                Return DataCells().Select(Function(c) c.RowIndex).DefaultIfEmpty(-1).Max()
            End Get
        End Property

        Public ReadOnly Property MinDataColumn As Integer
            Get
                Return DataCells().Select(Function(c) c.ColumnIndex).DefaultIfEmpty(-1).Min()
            End Get
        End Property

        Public ReadOnly Property MaxDataColumn As Integer
            Get
                Return DataCells().Select(Function(c) c.ColumnIndex).DefaultIfEmpty(-1).Max()
            End Get
        End Property

        ''' <summary>The rows and columns of every cell the sheet holds, formatted-only cells included; A1 on an empty sheet.</summary>
        Public ReadOnly Property MaxDisplayRange As Range
            Get
                Dim rows = _ws.Sheet.Cast(Of IRow)().Where(Function(r) r.LastCellNum > 0).ToList()
                If rows.Count = 0 Then Return New Range(0, 0, 1, 1)
                Dim r1 = rows.Min(Function(r) r.RowNum), r2 = rows.Max(Function(r) r.RowNum)
                Dim c1 = rows.Min(Function(r) CInt(r.FirstCellNum)), c2 = rows.Max(Function(r) r.LastCellNum - 1)
                Return New Range(r1, c1, r2 - r1 + 1, c2 - c1 + 1)
            End Get
        End Property

        Public Function CreateRange(address As String) As Range
            Dim a = CellRangeAddress.ValueOf(address)
            Return New Range(a.FirstRow, a.FirstColumn, a.LastRow - a.FirstRow + 1, a.LastColumn - a.FirstColumn + 1)
        End Function

        Public Function CreateRange(firstRow As Integer, firstColumn As Integer, totalRows As Integer, totalColumns As Integer) As Range
            Return New Range(firstRow, firstColumn, totalRows, totalColumns)
        End Function

        ''' <summary>The next cell after previousCell (row by row, within the options' range) whose text holds or equals what; Nothing when none is left.</summary>
        Public Function Find(what As Object, previousCell As Cell, options As FindOptions) As Cell
            ' SearchBackward and LookInType are ignored here: cells are always searched forward
            ' and by their displayed values, never by formula text.
            Dim txt As String = If(what Is Nothing, "", what.ToString())
            Dim passed As Boolean = previousCell Is Nothing
            For Each row As IRow In _ws.Sheet
                For Each c In row.Cells
                    If options.Area.HasValue Then
                        Dim a = options.Area.Value
                        If c.RowIndex < a.StartRow OrElse c.RowIndex > a.EndRow OrElse c.ColumnIndex < a.StartColumn OrElse c.ColumnIndex > a.EndColumn Then Continue For
                    End If
                    If Not passed Then
                        passed = c.RowIndex = previousCell.NCell.RowIndex AndAlso c.ColumnIndex = previousCell.NCell.ColumnIndex
                        Continue For
                    End If
                    Dim v As String = New DataFormatter().FormatCellValue(c)
                    Dim hit As Boolean
                    Select Case options.LookAtType
                        Case LookAtType.EntireContent : hit = v = txt
                        Case LookAtType.StartWith : hit = v.StartsWith(txt)
                        Case LookAtType.EndWith : hit = v.EndsWith(txt)
                        Case Else : hit = v.Contains(txt)
                    End Select
                    If hit Then Return New Cell(c)
                Next
            Next
            Return Nothing
        End Function
    End Class
End Namespace
