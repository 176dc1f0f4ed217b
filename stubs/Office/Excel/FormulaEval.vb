' Part of the Excel stand-in: formula results through NPOI's evaluator, Evaluate of a formula text, moving
' relative references, and UdfRegistry, the hook through which worksheet functions of add-ins reach NPOI.
Imports NPOI.SS.UserModel
Imports NPOI.SS.Formula
Imports NPOI.SS.Formula.Eval
Imports NPOI.SS.Formula.Functions
Imports NPOI.XSSF.UserModel
Imports System.Text.RegularExpressions

Namespace Microsoft.Office.Interop.Excel
    Friend Module FormulaEval
        Sub New()
            WorkbookEvaluator.RegisterFunction("DATEDIF", New DateDif())
        End Sub

        ''' <summary>A workbook's evaluator; an .xlsx book's reads the sheets of the files its formulas link to.</summary>
        Public Function NewEvaluator(book As IWorkbook) As IFormulaEvaluator
            If TypeOf book Is XSSFWorkbook Then Return New LinkEvaluator(book)
            Return book.GetCreationHelper().CreateFormulaEvaluator()
        End Function

        Friend ReadOnly QuotedSheetRx As New Regex("'((?:[^']|'')+)'!")

        ''' <summary>The file of a sheet named as Excel names another workbook's sheet in a link ('dir\[book.xlsx]Sheet1'!A1), else Nothing.</summary>
        Friend Function LinkedFile(sheetName As String) As String
            Dim m = Regex.Match(If(sheetName, ""), "^(.*[\\/])\[(.+)\].+$")
            If Not m.Success Then Return Nothing
            Return (m.Groups(1).Value & m.Groups(2).Value).Replace("\"c, System.IO.Path.DirectorySeparatorChar)
        End Function

        Private Class LinkBook
            Inherits XSSFEvaluationWorkbook
            Implements IEvaluationWorkbook
            Public Sub New(book As XSSFWorkbook)
                MyBase.New(book)
            End Sub
            ''' <summary>A linked file's sheet is in that workbook (WorkbookClass.LinkFiles reads it), other sheets where NPOI finds them.</summary>
            Private Function ExternalSheetOf(first As String, last As String, n As Integer) As ExternalSheet Implements IEvaluationWorkbook.GetExternalSheet
                Dim file = LinkedFile(first)
                If n > 0 OrElse file Is Nothing Then Return GetExternalSheet(first, last, n)
                Return New ExternalSheet(file, first.Substring(first.LastIndexOf("]"c) + 1))
            End Function
        End Class

        Private Class LinkEvaluator
            Inherits XSSFFormulaEvaluator
            Public Sub New(book As XSSFWorkbook)
                MyBase.New(book, New WorkbookEvaluator(New LinkBook(book), Nothing, Nothing))
            End Sub
        End Class

        ''' <summary>Excel's DATEDIF(start, end, unit), which NPOI lacks: whole years (Y), months (M) or days (D) from start to end.</summary>
        Private Class DateDif
            Implements [Function]
            Public Function Evaluate(args As ValueEval(), srcRow As Integer, srcCol As Integer) As ValueEval Implements [Function].Evaluate
                If args.Length <> 3 Then Return ErrorEval.VALUE_INVALID
                Try
                    Dim s = Math.Floor(OperandResolver.CoerceValueToDouble(OperandResolver.GetSingleValue(args(0), srcRow, srcCol)))
                    Dim e = Math.Floor(OperandResolver.CoerceValueToDouble(OperandResolver.GetSingleValue(args(1), srcRow, srcCol)))
                    If e < s Then Return ErrorEval.NUM_ERROR
                    Dim d1 = DateUtil.GetJavaDate(s), d2 = DateUtil.GetJavaDate(e)
                    Dim months = (d2.Year - d1.Year) * 12 + d2.Month - d1.Month - If(d2.Day < d1.Day, 1, 0)
                    ' Only the units Y, M and D are handled here, so MD, YM and YD fall through to
                    ' #NUM!, unlike Excel's DATEDIF, which accepts all six units.
                    Select Case OperandResolver.CoerceValueToString(OperandResolver.GetSingleValue(args(2), srcRow, srcCol)).ToUpperInvariant()
                        Case "Y" : Return New NumberEval(months \ 12)
                        Case "M" : Return New NumberEval(months)
                        Case "D" : Return New NumberEval(e - s)
                    End Select
                    Return ErrorEval.NUM_ERROR
                Catch ex As EvaluationException
                    Return ex.GetErrorEval()
                End Try
            End Function
        End Class

        ''' <summary>The value a formula cell shows; a function NPOI cannot evaluate leaves the result saved with the file.</summary>
        Public Function CellResult(wb As WorkbookClass, ce As ICell, asValue2 As Boolean) As Object
            Dim cv As CellValue
            Try
                UdfRegistry.Current = wb
                cv = wb.Evaluator.Evaluate(ce)
            Catch ex As Exception
                Return Cached(ce)
            End Try
            If cv Is Nothing Then Return Nothing
            Select Case cv.CellType
                Case CellType.Numeric
                    If Not asValue2 AndAlso DateUtil.IsCellDateFormatted(ce) Then Return DateTime.FromOADate(cv.NumberValue)
                    Return cv.NumberValue
                Case CellType.String : Return cv.StringValue
                Case CellType.Boolean : Return cv.BooleanValue
                Case CellType.Error : Return XlAddr.ErrorValue(cv.ErrorValue)
                Case Else : Return Nothing
            End Select
        End Function

        Private Function Cached(ce As ICell) As Object
            Select Case ce.CachedFormulaResultType
                Case CellType.Numeric : Return ce.NumericCellValue
                Case CellType.String : Return ce.StringCellValue
                Case CellType.Boolean : Return ce.BooleanCellValue
                Case CellType.Error : Return XlAddr.ErrorValue(ce.ErrorCellValue)
                Case Else : Return XlAddr.ErrorValue(29)
            End Select
        End Function

        ''' <summary>Evaluates a formula text (no leading =) as if it stood in a spare cell of the sheet.</summary>
        Public Function Evaluate(ws As Impl.Worksheet, formula As String) As Object
            ' The text is always set into a cell and only the cell's shown value comes back, so a
            ' formula that is just a reference gives that cell's value here, unlike Excel's
            ' Worksheet.Evaluate, which returns a Range for a reference.
            Dim r = ws.MaxRow, c = ws.MaxCol
            Dim rowExisted = ws.Sh.GetRow(r - 1) IsNot Nothing
            Dim ce = ws.GetCell(r, c, True)
            Try
                ce.SetCellFormula(formula)
                Return CellResult(ws.WB, ce, False)
            Catch ex As Exception
                Return XlAddr.ErrorValue(29)
            Finally
                ce.Row.RemoveCell(ce)
                If Not rowExisted Then ws.Sh.RemoveRow(ws.Sh.GetRow(r - 1))
                ws.WB.Evaluator.ClearAllCachedResultValues()
            End Try
        End Function

        Private ReadOnly RefRx As New Regex("(""[^""]*""|'[^']*')|(?<![A-Za-z_\d\.$])(\$?)([A-Za-z]{1,3})(\$?)(\d+)(?![\d(A-Za-z_])")

        ''' <summary>Moves the relative references of a formula by dr rows and dc columns, as a copy does.</summary>
        Public Function Shift(formula As String, dr As Integer, dc As Integer) As String
            If dr = 0 AndAlso dc = 0 Then Return formula
            Return RefRx.Replace(formula, Function(m)
                                               If m.Groups(1).Success Then Return m.Value
                                               Dim col = XlAddr.ColIndex(m.Groups(3).Value), row = CInt(m.Groups(5).Value)
                                               If m.Groups(2).Value = "" Then col += dc
                                               If m.Groups(4).Value = "" Then row += dr
                                               If col < 1 OrElse row < 1 Then Return "#REF!"
                                               Return m.Groups(2).Value & XlAddr.ColName(col) & m.Groups(4).Value & row
                                           End Function)
        End Function
    End Module

    ''' <summary>
    ''' Worksheet functions that add-ins supply (an automation add-in's methods, Excel-DNA's ExcelFunction methods).
    ''' A formula that names a registered function calls it with the calling cell and its arguments: a reference as a
    ''' Range, a literal as Double/String/Boolean, an omitted argument as Nothing; the result is a scalar, an Object(,)
    ''' (its top-left value is shown), Nothing (empty) or an Integer error value (e.g. -2146826246 for #N/A).
    ''' </summary>
    Public NotInheritable Class UdfRegistry
        Private Shared ReadOnly _fns As New Dictionary(Of String, Func(Of Range, Object(), Object))(StringComparer.OrdinalIgnoreCase)
        Private Shared ReadOnly _books As New Dictionary(Of IWorkbook, WorkbookClass)
        <ThreadStatic> Friend Shared Current As WorkbookClass

        Public Shared Sub Register(name As String, fn As Func(Of Range, Object(), Object))
            SyncLock _fns
                _fns(name) = fn
            End SyncLock
        End Sub

        Public Shared Function TryGet(name As String, ByRef fn As Func(Of Range, Object(), Object)) As Boolean
            SyncLock _fns
                Return _fns.TryGetValue(name, fn)
            End SyncLock
        End Function

        Public Shared ReadOnly Property Names As String()
            Get
                SyncLock _fns
                    Return _fns.Keys.ToArray()
                End SyncLock
            End Get
        End Property

        Friend Shared Sub Attach(book As IWorkbook, Optional owner As WorkbookClass = Nothing)
            book.AddToolPack(New Finder())
        End Sub

        Private Class Finder
            Inherits NPOI.SS.Formula.UDF.UDFFinder
            Public Overrides Function FindFunction(name As String) As FreeRefFunction
                Dim fn As Func(Of Range, Object(), Object) = Nothing
                If name Is Nothing OrElse Not TryGet(name.Replace("_xll.", ""), fn) Then Return Nothing
                Return New Caller(fn)
            End Function
        End Class

        Private Class Caller
            Implements FreeRefFunction
            Private ReadOnly _fn As Func(Of Range, Object(), Object)
            Public Sub New(fn As Func(Of Range, Object(), Object))
                _fn = fn
            End Sub
            Public Function Evaluate(args As ValueEval(), ec As OperationEvaluationContext) As ValueEval Implements FreeRefFunction.Evaluate
                Dim wb = Current
                Dim ws = If(wb Is Nothing, Nothing, wb.SheetByName(ec.GetWorkbook().GetSheetName(ec.SheetIndex)))
                Dim caller As Impl.Range = If(ws Is Nothing, Nothing, New Impl.Range(ws, New Area(ec.RowIndex + 1, ec.ColumnIndex + 1, ec.RowIndex + 1, ec.ColumnIndex + 1)))
                Dim a = args.Select(Function(v) ToObject(v, wb, ec)).ToArray()
                Try
                    Return ToEval(_fn(caller, a))
                Catch ex As Exception
                    Return ErrorEval.VALUE_INVALID
                End Try
            End Function
        End Class

        Private Shared Function ToObject(v As ValueEval, wb As WorkbookClass, ec As OperationEvaluationContext) As Object
            ' An array constant ({"a";"b"}) reaches the function as its values, as Excel hands it on.
            If TypeOf v Is CacheAreaEval Then
                Dim ce = DirectCast(v, CacheAreaEval)
                Dim arr(ce.Height - 1, ce.Width - 1) As Object
                For r = 0 To ce.Height - 1
                    For c = 0 To ce.Width - 1
                        arr(r, c) = ToObject(ce.GetRelativeValue(r, c), wb, ec)
                    Next
                Next
                Return arr
            End If
            If TypeOf v Is RefEval OrElse TypeOf v Is AreaEval Then
                Dim sr = DirectCast(v, ISheetRange)
                Dim ws = If(wb Is Nothing, Nothing, wb.SheetByName(ec.GetWorkbook().GetSheetName(sr.FirstSheetIndex)))
                If ws Is Nothing Then Return Nothing
                If TypeOf v Is RefEval Then
                    Dim re = DirectCast(v, RefEval)
                    Return New Impl.Range(ws, New Area(re.Row + 1, re.Column + 1, re.Row + 1, re.Column + 1))
                End If
                Dim ae = DirectCast(v, AreaEval)
                Return New Impl.Range(ws, New Area(ae.FirstRow + 1, ae.FirstColumn + 1, ae.LastRow + 1, ae.LastColumn + 1))
            End If
            If TypeOf v Is NumberEval Then Return DirectCast(v, NumberEval).NumberValue
            If TypeOf v Is StringEval Then Return DirectCast(v, StringEval).StringValue
            If TypeOf v Is BoolEval Then Return DirectCast(v, BoolEval).BooleanValue
            If TypeOf v Is ErrorEval Then Return XlAddr.ErrorValue(DirectCast(v, ErrorEval).ErrorCode)
            Return Nothing
        End Function

        Private Shared Function ToEval(o As Object) As ValueEval
            If TypeOf o Is Array AndAlso DirectCast(o, Array).Rank = 2 Then
                Dim arr = DirectCast(o, Array)
                o = If(arr.Length = 0, Nothing, arr.GetValue(arr.GetLowerBound(0), arr.GetLowerBound(1)))
            ElseIf TypeOf o Is Array AndAlso Not TypeOf o Is String Then
                Dim arr = DirectCast(o, Array)
                o = If(arr.Length = 0, Nothing, arr.GetValue(arr.GetLowerBound(0)))
            End If
            If TypeOf o Is Impl.Range Then o = DirectCast(o, Impl.Range).Value2
            If o Is Nothing OrElse TypeOf o Is DBNull Then Return BlankEval.instance
            If XlAddr.IsErrorValue(o) Then Return ErrorEval.ValueOf(CInt(o) - XlAddr.ErrBase)
            If TypeOf o Is Boolean Then Return BoolEval.ValueOf(CBool(o))
            If TypeOf o Is DateTime Then Return New NumberEval(CDate(o).ToOADate())
            If TypeOf o Is String OrElse TypeOf o Is Char Then Return New StringEval(CStr(o))
            If IsNumeric(o) Then Return New NumberEval(CDbl(o))
            Return New StringEval(o.ToString())
        End Function
    End Class
End Namespace
