' Stand-in for Excel's Workbooks, Workbook, Sheets/Worksheets and Window objects. A workbook's content is an NPOI
' workbook (XSSF for .xlsx/.xlsm, HSSF for .xls); Open/Add/Save/SaveAs/Close read and write real files.
Imports System.IO
Imports NPOI.SS.UserModel
Imports NPOI.XSSF.UserModel
Imports NPOI.HSSF.UserModel

Namespace Microsoft.Office.Interop.Excel
    Public Class Workbooks
        Implements IEnumerable
        Private ReadOnly _app As ApplicationClass
        Private _newCount As Integer
        Friend Sub New(app As ApplicationClass)
            _app = app
        End Sub
        Public ReadOnly Property Count As Integer
            Get
                Return _app.Books.Count
            End Get
        End Property
        Default Public ReadOnly Property Item(Index As Object) As Workbook
            Get
                If TypeOf Index Is String Then
                    Dim n = CStr(Index)
                    Dim b = _app.Books.Find(Function(x) String.Equals(x.Name, n, StringComparison.OrdinalIgnoreCase) OrElse String.Equals(x.FullName, n, StringComparison.OrdinalIgnoreCase))
                    If b Is Nothing Then Throw New Global.System.Runtime.InteropServices.COMException("Subscript out of range")
                    Return b
                End If
                ' A number outside 1 to Count raises the list's ArgumentOutOfRangeException here,
                ' whereas Excel raises a COM "Subscript out of range" error.
                Return _app.Books(CInt(Index) - 1)
            End Get
        End Property
        Public ReadOnly Property Application As Application
            Get
                Return _app
            End Get
        End Property
        ''' <summary>A new workbook with one sheet; a path in Template opens that file as the template.</summary>
        Public Function Add(Optional Template As Object = Nothing) As Workbook
            _newCount += 1
            Dim wb As WorkbookClass
            If TypeOf Template Is String AndAlso File.Exists(CStr(Template)) Then
                wb = New WorkbookClass(_app, LoadBook(CStr(Template)), "")
            Else
                Dim book As New XSSFWorkbook()
                book.CreateSheet("Sheet1")
                wb = New WorkbookClass(_app, book, "")
            End If
            wb.NewName = "Book" & _newCount
            _app.Books.Add(wb)
            _app.OnWorkbookOpened(wb, True)
            Return wb
        End Function
        ''' <summary>
        ''' Only ReadOnly is used here; UpdateLinks, Format, Password, Delimiter and the other
        ''' options are ignored, whereas Excel uses them (a password-protected file, for example,
        ''' cannot be opened here with its Password).
        ''' </summary>
        Public Function Open(Filename As String, Optional UpdateLinks As Object = Nothing, Optional [ReadOnly] As Object = Nothing, Optional Format As Object = Nothing, Optional Password As Object = Nothing, Optional WriteResPassword As Object = Nothing, Optional IgnoreReadOnlyRecommended As Object = Nothing, Optional Origin As Object = Nothing, Optional Delimiter As Object = Nothing, Optional Editable As Object = Nothing, Optional Notify As Object = Nothing, Optional Converter As Object = Nothing, Optional AddToMru As Object = Nothing, Optional Local As Object = Nothing, Optional CorruptLoad As Object = Nothing) As Workbook
            Dim full = System.IO.Path.GetFullPath(Filename)
            Dim already = _app.Books.Find(Function(b) String.Equals(b.FullName, full, StringComparison.OrdinalIgnoreCase))
            If already IsNot Nothing Then
                already.Activate()
                Return already
            End If
            If Not File.Exists(full) Then Throw New Global.System.Runtime.InteropServices.COMException("'" & Filename & "' could not be found.")
            Dim wb As New WorkbookClass(_app, LoadBook(full), full) With {.IsReadOnly = Not IsNone([ReadOnly]) AndAlso CBool([ReadOnly])}
            _app.Books.Add(wb)
            ' A workbook saved with its window hidden opens hidden and leaves the active workbook as it was.
            _app.OnWorkbookOpened(wb, False, Not wb.WindowHidden)
            Return wb
        End Function
        Private Shared Function LoadBook(path As String) As IWorkbook
            If path.EndsWith(".csv", StringComparison.OrdinalIgnoreCase) Then
                Dim book As New XSSFWorkbook()
                Dim sh = book.CreateSheet(System.IO.Path.GetFileNameWithoutExtension(path))
                Dim r = 0
                For Each line In File.ReadAllLines(path)
                    Dim row = sh.CreateRow(r)
                    Dim c = 0
                    ' Each line is split at every comma with no quote handling, so a quoted field
                    ' that contains a comma becomes several cells, unlike Excel, which keeps a
                    ' quoted field whole.
                    For Each v In line.Split(","c)
                        Dim d As Double
                        If Double.TryParse(v, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, d) Then row.CreateCell(c).SetCellValue(d) Else If v <> "" Then row.CreateCell(c).SetCellValue(v)
                        c += 1
                    Next
                    r += 1
                Next
                Return book
            End If
            Using fs As New FileStream(path, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                Return WorkbookFactory.Create(fs)
            End Using
        End Function
        ''' <summary>
        ''' Each workbook is closed with no arguments, so unsaved changes are dropped without the
        ''' save prompt Excel shows.
        ''' </summary>
        Public Sub Close()
            For Each b In _app.Books.ToArray()
                b.Close()
            Next
        End Sub
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _app.Books.ToArray().GetEnumerator()
        End Function
    End Class

    Public Class WorkbookClass
        Implements Workbook

        Friend ReadOnly App As ApplicationClass
        Friend Book As IWorkbook
        Friend ReadOnly SheetList As New List(Of Impl.Worksheet)
        Friend ActiveWs As Impl.Worksheet
        Friend NewName As String = ""
        Friend IsReadOnly As Boolean
        Private _fullName As String
        Private _evaluator As IFormulaEvaluator
        Private ReadOnly _linked As New Dictionary(Of String, IFormulaEvaluator)
        Private ReadOnly _styleCache As New Dictionary(Of String, ICellStyle)
        Private ReadOnly _fontCache As New Dictionary(Of String, IFont)
        Private ReadOnly _sheets As Sheets
        Private ReadOnly _window As Window
        Private ReadOnly _names As Names

        Public Event SheetSelectionChange As WorkbookEvents_SheetSelectionChangeEventHandler Implements Workbook.SheetSelectionChange
        Public Event BeforeClose As WorkbookEvents_BeforeCloseEventHandler Implements Workbook.BeforeClose
        Public Event BeforeSave As WorkbookEvents_BeforeSaveEventHandler Implements Workbook.BeforeSave

        ''' <summary>A workbook outside any Application (New Excel.Workbook is not possible in Excel; kept for the coclass).</summary>
        Public Sub New()
            Me.New(New ApplicationClass(), New XSSFWorkbook(), "")
            Book.CreateSheet("Sheet1")
            SheetList.Add(New Impl.Worksheet(Me, Book.GetSheetAt(0)))
            ActiveWs = SheetList(0)
        End Sub

        Friend Sub New(app As ApplicationClass, book As IWorkbook, fullName As String)
            Me.App = app
            Me.Book = book
            _fullName = fullName
            _sheets = New Sheets(Me)
            _window = New Window(Me)
            _names = New Names(Me)
            UdfRegistry.Attach(book)
            For i = 0 To book.NumberOfSheets - 1
                SheetList.Add(New Impl.Worksheet(Me, book.GetSheetAt(i)))
            Next
            ActiveWs = If(SheetList.Count > 0, SheetList(Math.Min(Math.Max(book.ActiveSheetIndex, 0), SheetList.Count - 1)), Nothing)
        End Sub

        ''' <summary>The workbook window's hidden state, as the file keeps it (XSSF: the first bookView's visibility).</summary>
        Friend Property WindowHidden As Boolean
            Get
                Dim x = TryCast(Book, XSSFWorkbook)
                If x Is Nothing Then Return Book.IsHidden
                Dim views = x.GetCTWorkbook().bookViews
                Return views IsNot Nothing AndAlso views.workbookView.Count > 0 AndAlso views.workbookView(0).visibility <> NPOI.OpenXmlFormats.Spreadsheet.ST_Visibility.visible
            End Get
            Set(value As Boolean)
                Dim x = TryCast(Book, XSSFWorkbook)
                If x Is Nothing Then
                    Book.IsHidden = value
                    Return
                End If
                Dim ct = x.GetCTWorkbook()
                Dim views = If(ct.bookViews, ct.AddNewBookViews())
                Dim v = If(views.workbookView.Count > 0, views.workbookView(0), views.AddNewWorkbookView())
                v.visibility = If(value, NPOI.OpenXmlFormats.Spreadsheet.ST_Visibility.hidden, NPOI.OpenXmlFormats.Spreadsheet.ST_Visibility.visible)
            End Set
        End Property

        Friend ReadOnly Property IsXlsx As Boolean
            Get
                Return TypeOf Book Is XSSFWorkbook
            End Get
        End Property

        Friend ReadOnly Property Evaluator As IFormulaEvaluator
            Get
                If _evaluator Is Nothing Then _evaluator = FormulaEval.NewEvaluator(Book)
                Return _evaluator
            End Get
        End Property

        ''' <summary>Reads the files a formula links to ('dir\[book.xlsx]Sheet1'!A1), as Excel does when it is entered: their cells as saved.</summary>
        Friend Sub LinkFiles(formula As String)
            Dim known = _linked.Count
            For Each m As Text.RegularExpressions.Match In FormulaEval.QuotedSheetRx.Matches(formula)
                Dim linked = FormulaEval.LinkedFile(m.Groups(1).Value.Replace("''", "'"))
                If linked Is Nothing OrElse _linked.ContainsKey(linked) OrElse Not File.Exists(linked) Then Continue For
                _linked(linked) = WorkbookFactory.Create(New MemoryStream(File.ReadAllBytes(linked))).GetCreationHelper().CreateFormulaEvaluator()
            Next
            If _linked.Count > known Then Evaluator.SetupReferencedWorkbooks(New Dictionary(Of String, IFormulaEvaluator)(_linked) From {{"", Evaluator}})
        End Sub

        ''' <summary>Called after any cell write: formulas are evaluated afresh on the next read.</summary>
        Friend Sub Changed()
            _evaluator?.ClearAllCachedResultValues()
            Saved = False
        End Sub

        Friend Sub Recalculate()
            Changed()
            For Each ws In SheetList
                For Each row As IRow In ws.Sh
                    For Each cell In row.Cells
                        If cell.CellType = CellType.Formula Then
                            Try
                                Evaluator.EvaluateFormulaCell(cell)
                            Catch
                            End Try
                        End If
                    Next
                Next
            Next
        End Sub

        ''' <summary>The style a cell gets when one property changes; equal changes of equal styles share one new style.</summary>
        Friend Function DeriveStyle(old As ICellStyle, key As String, modify As Action(Of ICellStyle)) As ICellStyle
            Dim k = old.Index & "|" & key
            Dim st As ICellStyle = Nothing
            If _styleCache.TryGetValue(k, st) Then Return st
            st = Book.CreateCellStyle()
            st.CloneStyleFrom(old)
            modify(st)
            _styleCache(k) = st
            Return st
        End Function

        Friend Function DeriveFont(old As IFont, key As String, modify As Action(Of IFont)) As IFont
            Dim k = old.Index & "|" & key
            Dim f As IFont = Nothing
            If _fontCache.TryGetValue(k, f) Then Return f
            f = Book.CreateFont()
            f.FontName = old.FontName
            f.FontHeightInPoints = old.FontHeightInPoints
            f.IsBold = old.IsBold
            f.IsItalic = old.IsItalic
            f.IsStrikeout = old.IsStrikeout
            f.Underline = old.Underline
            f.TypeOffset = old.TypeOffset
            f.Color = old.Color
            If TypeOf old Is XSSFFont AndAlso DirectCast(old, XSSFFont).GetXSSFColor() IsNot Nothing Then DirectCast(f, XSSFFont).SetColor(DirectCast(old, XSSFFont).GetXSSFColor())
            modify(f)
            _fontCache(k) = f
            Return f
        End Function

        Friend Function SheetByName(name As String) As Impl.Worksheet
            Return SheetList.Find(Function(s) String.Equals(s.Name, name, StringComparison.OrdinalIgnoreCase))
        End Function

        Friend ReadOnly Property Window As Window
            Get
                Return _window
            End Get
        End Property

        Public ReadOnly Property Application As Application Implements _Workbook.Application
            Get
                Return App
            End Get
        End Property
        Public ReadOnly Property Parent As Object Implements _Workbook.Parent
            Get
                Return App
            End Get
        End Property
        Public ReadOnly Property Name As String Implements _Workbook.Name
            Get
                Return If(_fullName = "", NewName, System.IO.Path.GetFileName(_fullName))
            End Get
        End Property
        Public ReadOnly Property FullName As String Implements _Workbook.FullName
            Get
                Return If(_fullName = "", NewName, _fullName)
            End Get
        End Property
        Public ReadOnly Property Path As String Implements _Workbook.Path
            Get
                Return If(_fullName = "", "", System.IO.Path.GetDirectoryName(_fullName))
            End Get
        End Property
        Public ReadOnly Property ActiveSheet As Object Implements _Workbook.ActiveSheet
            Get
                Return ActiveWs
            End Get
        End Property
        Public ReadOnly Property Worksheets As Sheets Implements _Workbook.Worksheets
            Get
                Return _sheets
            End Get
        End Property
        Public ReadOnly Property Sheets As Sheets Implements _Workbook.Sheets
            Get
                Return _sheets
            End Get
        End Property
        Public ReadOnly Property Names As Names Implements _Workbook.Names
            Get
                Return _names
            End Get
        End Property
        Public ReadOnly Property Windows As Windows Implements _Workbook.Windows
            Get
                Return New Windows({_window})
            End Get
        End Property
        Public ReadOnly Property Styles As New Styles Implements _Workbook.Styles
        Public ReadOnly Property VBProject As New Microsoft.Vbe.Interop.VBProject Implements _Workbook.VBProject
        Public ReadOnly Property [ReadOnly] As Boolean Implements _Workbook.ReadOnly
            Get
                Return IsReadOnly
            End Get
        End Property
        Public ReadOnly Property FileFormat As XlFileFormat Implements _Workbook.FileFormat
            Get
                Return If(IsXlsx, XlFileFormat.xlOpenXMLWorkbook, XlFileFormat.xlExcel8)
            End Get
        End Property
        Public Property ProtectStructure As Boolean Implements _Workbook.ProtectStructure
        Public Property ProtectWindows As Boolean Implements _Workbook.ProtectWindows
        Public Property Saved As Boolean = True Implements _Workbook.Saved
        Public Property Password As String = "" Implements _Workbook.Password
        Public Property RemovePersonalInformation As Boolean Implements _Workbook.RemovePersonalInformation
        Public Property CheckCompatibility As Boolean Implements _Workbook.CheckCompatibility

        Public Sub Activate() Implements _Workbook.Activate
            App.ActivateBook(Me)
        End Sub

        Public Sub Save() Implements _Workbook.Save
            If _fullName = "" Then
                SaveAs(System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), NewName & ".xlsx"))
                Return
            End If
            If App.OnBeforeSave(Me, False) Then Return
            WriteTo(_fullName)
            Saved = True
        End Sub

        ''' <summary>Writes the workbook; the format follows FileFormat, else the extension (.xls = Excel 97-2003).</summary>
        Public Sub SaveAs(Optional Filename As Object = Nothing, Optional FileFormat As Object = Nothing, Optional Password As Object = Nothing, Optional WriteResPassword As Object = Nothing, Optional ReadOnlyRecommended As Object = Nothing, Optional CreateBackup As Object = Nothing, Optional AccessMode As XlSaveAsAccessMode = XlSaveAsAccessMode.xlNoChange, Optional ConflictResolution As Object = Nothing, Optional AddToMru As Object = Nothing, Optional TextCodepage As Object = Nothing, Optional TextVisualLayout As Object = Nothing, Optional Local As Object = Nothing) Implements _Workbook.SaveAs
            Dim full = System.IO.Path.GetFullPath(CStr(Filename))
            ' Any FileFormat other than xlExcel8 or xlWorkbookNormal writes an .xlsx workbook, so
            ' xlCSV or other text formats do not produce the file Excel would write. Password,
            ' WriteResPassword, CreateBackup, AccessMode and the remaining arguments are ignored
            ' rather than applied.
            Dim wantXls = If(Not IsNone(FileFormat), CInt(FileFormat) = XlFileFormat.xlExcel8 OrElse CInt(FileFormat) = XlFileFormat.xlWorkbookNormal, full.EndsWith(".xls", StringComparison.OrdinalIgnoreCase))
            If System.IO.Path.GetExtension(full) = "" Then full &= If(wantXls, ".xls", ".xlsx")
            If App.OnBeforeSave(Me, True) Then Return
            If wantXls = IsXlsx Then Convert(wantXls)
            WriteTo(full)
            _fullName = full
            Saved = True
        End Sub

        Public Sub SaveCopyAs(Optional Filename As Object = Nothing) Implements _Workbook.SaveCopyAs
            WriteTo(System.IO.Path.GetFullPath(CStr(Filename)))
        End Sub

        Private Sub WriteTo(path As String)
            Book.SetActiveSheet(Math.Max(0, SheetList.IndexOf(ActiveWs)))
            Using ms As New MemoryStream()
                Book.Write(ms, True)
                File.WriteAllBytes(path, ms.ToArray())
            End Using
        End Sub

        ''' <summary>Moves the content into the other file format (values, formulas, number formats, merged areas).</summary>
        Private Sub Convert(toXls As Boolean)
            Dim nb As IWorkbook = If(toXls, CType(New HSSFWorkbook(), IWorkbook), New XSSFWorkbook())
            Dim fmt = nb.CreateDataFormat()
            Dim styleMap As New Dictionary(Of String, ICellStyle)
            For Each ws In SheetList
                Dim ns = nb.CreateSheet(ws.Name)
                For Each row As IRow In ws.Sh
                    Dim nr = ns.CreateRow(row.RowNum)
                    If row.ZeroHeight Then nr.ZeroHeight = True
                    For Each cell In row.Cells
                        Dim nc = nr.CreateCell(cell.ColumnIndex)
                        Select Case cell.CellType
                            Case CellType.Numeric : nc.SetCellValue(cell.NumericCellValue)
                            Case CellType.String : nc.SetCellValue(cell.StringCellValue)
                            Case CellType.Boolean : nc.SetCellValue(cell.BooleanCellValue)
                            Case CellType.Formula
                                Try
                                    nc.SetCellFormula(cell.CellFormula)
                                Catch
                                    nc.SetCellValue(cell.ToString())
                                End Try
                        End Select
                        Dim f = cell.CellStyle.GetDataFormatString()
                        If f IsNot Nothing AndAlso f <> "General" Then
                            Dim st As ICellStyle = Nothing
                            If Not styleMap.TryGetValue(f, st) Then
                                st = nb.CreateCellStyle()
                                st.DataFormat = fmt.GetFormat(f)
                                styleMap(f) = st
                            End If
                            nc.CellStyle = st
                        End If
                    Next
                Next
                For Each m In ws.Sh.MergedRegions
                    ns.AddMergedRegion(m)
                Next
            Next
            Book = nb
            UdfRegistry.Attach(nb)
            _evaluator = Nothing
            _styleCache.Clear()
            _fontCache.Clear()
            For i = 0 To SheetList.Count - 1
                SheetList(i).Sh = nb.GetSheetAt(i)
            Next
        End Sub

        Public Sub Close(Optional SaveChanges As Object = Nothing, Optional Filename As Object = Nothing, Optional RouteWorkbook As Object = Nothing) Implements _Workbook.Close
            If App.OnBeforeClose(Me) Then Return
            Dim cancel = False
            RaiseEvent BeforeClose(cancel)
            If cancel Then Return
            ' When SaveChanges is omitted and the workbook has unsaved changes, it closes without
            ' saving, where Excel would prompt.
            If Not IsNone(SaveChanges) AndAlso CBool(SaveChanges) Then
                If Not IsNone(Filename) Then SaveAs(Filename) Else Save()
            End If
            Dim i = App.Books.IndexOf(Me)
            App.Books.Remove(Me)
            Global.Microsoft.Office.Tools.CustomTaskPane.WindowClosed(_window)
            If App.ActiveBook Is Me Then App.ActivateBook(If(App.Books.Count = 0, Nothing, App.Books(Math.Min(i, App.Books.Count - 1))))
            If App.ClipRange IsNot Nothing AndAlso App.ClipRange.Ws.WB Is Me Then App.ClipRange = Nothing
        End Sub

        Public Sub Protect(Optional Password As Object = Nothing, Optional [Structure] As Object = Nothing, Optional Windows As Object = Nothing) Implements _Workbook.Protect
            ' The Windows argument is ignored, so ProtectWindows is never set by this call as it
            ' is in Excel.
            ProtectStructure = IsNone([Structure]) OrElse CBool([Structure])
            Me.Password = CStr(If(NoneToNull(Password), ""))
        End Sub

        Public Sub Unprotect(Optional Password As Object = Nothing) Implements _Workbook.Unprotect
            If Me.Password <> "" AndAlso CStr(If(NoneToNull(Password), "")) <> Me.Password Then Throw New Global.System.Runtime.InteropServices.COMException("The password you supplied is not correct.")
            ProtectStructure = False
        End Sub

        Friend Sub RaiseSheetSelectionChange(ws As Impl.Worksheet, target As Impl.Range)
            RaiseEvent SheetSelectionChange(ws, target)
        End Sub
    End Class

    Public Class Sheets
        Implements IEnumerable
        Private ReadOnly _wb As WorkbookClass
        Friend Sub New(wb As WorkbookClass)
            _wb = wb
        End Sub
        Public ReadOnly Property Count As Integer
            Get
                Return _wb.SheetList.Count
            End Get
        End Property
        Default Public ReadOnly Property Item(Index As Object) As Object
            Get
                Dim ws As Impl.Worksheet
                If TypeOf Index Is String Then
                    ws = _wb.SheetByName(CStr(Index))
                Else
                    Dim i = CInt(Index)
                    ws = If(i >= 1 AndAlso i <= _wb.SheetList.Count, _wb.SheetList(i - 1), Nothing)
                End If
                If ws Is Nothing Then Throw New Global.System.Runtime.InteropServices.COMException("Subscript out of range")
                Return ws
            End Get
        End Property
        Public ReadOnly Property Application As Application
            Get
                Return _wb.App
            End Get
        End Property
        Public ReadOnly Property Parent As Object
            Get
                Return _wb
            End Get
        End Property
        ''' <summary>Adds Count new sheets before Before, after After, or before the active sheet; returns the last one added.</summary>
        Public Function Add(Optional Before As Object = Nothing, Optional After As Object = Nothing, Optional Count As Object = Nothing, Optional Type As Object = Nothing) As Object
            If _wb.ProtectStructure Then Throw New Global.System.Runtime.InteropServices.COMException("Method 'Add' of object 'Sheets' failed")
            Dim pos As Integer
            If Not IsNone(Before) Then
                pos = _wb.SheetList.IndexOf(DirectCast(Before, Impl.Worksheet))
            ElseIf Not IsNone(After) Then
                pos = _wb.SheetList.IndexOf(DirectCast(After, Impl.Worksheet)) + 1
            Else
                pos = Math.Max(0, _wb.SheetList.IndexOf(_wb.ActiveWs))
            End If
            Dim ws As Impl.Worksheet = Nothing
            For k = 1 To If(IsNone(Count), 1, CInt(Count))
                Dim n = 1
                Do While _wb.Book.GetSheet("Sheet" & n) IsNot Nothing
                    n += 1
                Loop
                Dim sh = _wb.Book.CreateSheet("Sheet" & n)
                _wb.Book.SetSheetOrder(sh.SheetName, pos)
                ws = New Impl.Worksheet(_wb, sh)
                _wb.SheetList.Insert(pos, ws)
            Next
            _wb.Changed()
            ws.Activate()
            Return ws
        End Function
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _wb.SheetList.ToArray().GetEnumerator()
        End Function
        ''' <summary>
        ''' The body is empty, so no sheets become selected, unlike Excel.
        ''' </summary>
        Public Sub [Select](Optional Replace As Object = Nothing)
        End Sub
    End Class

    Public Class Window
        Private ReadOnly _wb As WorkbookClass
        ''' <summary>
        ''' Hwnd is a counter starting at 1001, not an operating-system window handle as in Excel.
        ''' </summary>
        Private Shared _nextHwnd As Integer = 1000
        Friend Sub New(wb As WorkbookClass)
            _wb = wb
            _nextHwnd += 1
            Hwnd = _nextHwnd
        End Sub
        Public ReadOnly Property Hwnd As Integer
        Public Property Caption As Object
            Get
                Return _wb.Name
            End Get
            Set(value As Object)
            End Set
        End Property
        Public ReadOnly Property Application As Application
            Get
                Return _wb.App
            End Get
        End Property
        Public ReadOnly Property Parent As Object
            Get
                Return _wb
            End Get
        End Property
        Public ReadOnly Property ActiveSheet As Object
            Get
                Return _wb.ActiveWs
            End Get
        End Property
        Public ReadOnly Property ActiveCell As Range
            Get
                Return _wb.ActiveWs.ActiveCellRange
            End Get
        End Property
        Public ReadOnly Property Selection As Object
            Get
                Return _wb.ActiveWs.SelectionRange
            End Get
        End Property
        Public ReadOnly Property SelectedSheets As Sheets
            Get
                ' Every sheet of the workbook is returned, not only the selected ones as in Excel.
                Return _wb.Worksheets
            End Get
        End Property
        Public ReadOnly Property ActivePane As Pane
            Get
                Return New Pane(Me)
            End Get
        End Property
        ''' <summary>The rows and columns a grid of about 40 rows by 15 columns shows from ScrollRow/ScrollColumn.</summary>
        Public ReadOnly Property VisibleRange As Range
            Get
                Return New Impl.Range(_wb.ActiveWs, New Area(ScrollRow, ScrollColumn, ScrollRow + 39, ScrollColumn + 14))
            End Get
        End Property
        Public Property ScrollRow As Integer = 1
        Public Property ScrollColumn As Integer = 1
        Public Property DisplayGridlines As Boolean = True
        Public Property DisplayHeadings As Boolean = True
        Public Property View As XlWindowView = XlWindowView.xlNormalView
        Public Property Zoom As Object = 100
        ''' <summary>False for a hidden window (kept in the file); hiding the active workbook's window activates another.</summary>
        Public Property Visible As Boolean
            Get
                Return Not _wb.WindowHidden
            End Get
            Set(value As Boolean)
                _wb.WindowHidden = Not value
                If Not value AndAlso _wb.App.ActiveBook Is _wb Then _wb.App.ActivateBook(_wb.App.Books.LastOrDefault(Function(b) b IsNot _wb AndAlso Not b.WindowHidden))
                If value Then _wb.Activate()
            End Set
        End Property
        Public Property WindowState As XlWindowState = XlWindowState.xlMaximized
        Public Property Split As Boolean
        Public Property FreezePanes As Boolean
        Public Property Left As Double
        Public Property Top As Double
        Public Property Width As Double = 800
        Public Property Height As Double = 600
        Public Sub Activate()
            _wb.Activate()
        End Sub
        Public Function Close(Optional SaveChanges As Object = Nothing, Optional Filename As Object = Nothing, Optional RouteWorkbook As Object = Nothing) As Boolean
            _wb.Close(SaveChanges, Filename)
            Return True
        End Function
        ''' <summary>Screen pixels per point at 96 dpi.</summary>
        Public Function PointsToScreenPixelsX(Points As Integer) As Integer
            ' This is only a 96/72 scale of the measurement. Excel's version returns a screen
            ' coordinate that includes the window's position on screen.
            Return CInt(Points * 96 / 72)
        End Function
        Public Function PointsToScreenPixelsY(Points As Integer) As Integer
            Return CInt(Points * 96 / 72)
        End Function
        ''' <summary>Which cell is under a screen point; the host program answers this through CellFromPoint.</summary>
        Public Function RangeFromPoint(x As Integer, y As Integer) As Object
            Return CellFromPoint?.Invoke(x, y)
        End Function
        Public Shared Property CellFromPoint As Func(Of Integer, Integer, Object)
        ''' <summary>
        ''' The body is empty, unlike Excel, which synchronizes scrolling of windows compared side
        ''' by side.
        ''' </summary>
        Public Sub SyncScrollingSideBySide()
        End Sub
        Public Function CompareSideBySideWith(WindowName As Object) As Boolean
            ' Returns True without arranging any windows side by side, unlike Excel.
            Return True
        End Function
    End Class

    Public Class Pane
        Private ReadOnly _w As Window
        Friend Sub New(w As Window)
            _w = w
        End Sub
        Public ReadOnly Property VisibleRange As Range
            Get
                Return _w.VisibleRange
            End Get
        End Property
        Public Function PointsToScreenPixelsX(Points As Integer) As Integer
            Return _w.PointsToScreenPixelsX(Points)
        End Function
        Public Function PointsToScreenPixelsY(Points As Integer) As Integer
            Return _w.PointsToScreenPixelsY(Points)
        End Function
    End Class

    Public Class Windows
        Implements IEnumerable
        Private ReadOnly _items As List(Of Window)
        Friend Sub New(items As IEnumerable(Of Window))
            _items = items.ToList()
        End Sub
        Public ReadOnly Property Count As Integer
            Get
                Return _items.Count
            End Get
        End Property
        Default Public ReadOnly Property Item(Index As Object) As Window
            Get
                ' A caption that matches no window gives Nothing here, whereas Excel raises an
                ' error.
                If TypeOf Index Is String Then Return _items.Find(Function(w) CStr(w.Caption) = CStr(Index))
                Return _items(CInt(Index) - 1)
            End Get
        End Property
        Public Function CompareSideBySideWith(WindowName As Object) As Boolean
            ' Returns True without comparing or arranging windows, unlike Excel.
            Return True
        End Function
        Public Property SyncScrollingSideBySide As Boolean = True
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _items.GetEnumerator()
        End Function
    End Class
End Namespace
