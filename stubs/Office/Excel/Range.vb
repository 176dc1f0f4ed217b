' Stand-in for Excel's Range object: one or more blocks of cells of a worksheet. Values, formulas, formats,
' merged areas, hidden rows/columns, copy/paste, find, special cells and selection work on the NPOI sheet.
Imports System.Runtime.InteropServices
Imports NPOI.SS.UserModel
Imports NPOI.SS.Util
Imports XL = Microsoft.Office.Interop.Excel

Namespace Microsoft.Office.Interop.Excel.Impl
    Public Class Range
        Implements XL.Range

        Friend ReadOnly Ws As Worksheet
        Friend ReadOnly AreaList As List(Of Area)
        ''' <summary>Set on Rows/Columns collections: Count and Item then count rows or columns.</summary>
        Friend ByRows, ByColumns As Boolean
        Private Shared _lastFind As Object()

        Friend Sub New(ws As Worksheet, a As Area)
            Me.Ws = ws
            AreaList = New List(Of Area) From {a}
        End Sub
        Friend Sub New(ws As Worksheet, areas As IEnumerable(Of Area))
            Me.Ws = ws
            AreaList = areas.ToList()
        End Sub

        Private ReadOnly Property A0 As Area
            Get
                Return AreaList(0)
            End Get
        End Property
        Friend Function Bounds() As Area
            Return New Area(AreaList.Min(Function(a) a.R1), AreaList.Min(Function(a) a.C1), AreaList.Max(Function(a) a.R2), AreaList.Max(Function(a) a.C2))
        End Function
        Private ReadOnly Property Book As WorkbookClass
            Get
                Return Ws.WB
            End Get
        End Property

        ''' <summary>The cells of the range, area by area, row by row; whole rows/columns stop at the used range.</summary>
        Friend Iterator Function CellRC() As IEnumerable(Of Integer())
            For Each a In AreaList
                Dim b = a
                If a.Rows * CLng(a.Cols) > 100000 AndAlso Not a.Intersect(Ws.UsedArea(), b) Then Continue For
                For r = b.R1 To b.R2
                    For c = b.C1 To b.C2
                        Yield {r, c}
                    Next
                Next
            Next
        End Function
        Private Function Cell(Optional create As Boolean = False) As ICell
            Return Ws.GetCell(A0.R1, A0.C1, create)
        End Function
        Private Function OneCell(r As Integer, c As Integer) As Range
            Return New Range(Ws, New Area(r, c, r, c))
        End Function

        ' ---- value conversion ----
        Friend Function ReadCell(ce As ICell, asValue2 As Boolean) As Object
            If ce Is Nothing Then Return Nothing
            Dim t = ce.CellType
            If t = CellType.Formula Then Return FormulaEval.CellResult(Book, ce, asValue2)
            Select Case t
                Case CellType.Numeric
                    ' Currency-formatted numbers come back here as Double, unlike Excel, whose
                    ' Value gives them as Currency (a Decimal through interop); only Value2 gives
                    ' a Double there.
                    If Not asValue2 AndAlso DateUtil.IsCellDateFormatted(ce) Then Return DateTime.FromOADate(ce.NumericCellValue)
                    Return ce.NumericCellValue
                Case CellType.String : Return ce.StringCellValue
                Case CellType.Boolean : Return ce.BooleanCellValue
                Case CellType.Error : Return XlAddr.ErrorValue(ce.ErrorCellValue)
                Case Else : Return Nothing
            End Select
        End Function

        Friend Sub WriteCell(r As Integer, c As Integer, v As Object)
            If v Is Nothing OrElse TypeOf v Is DBNull OrElse (TypeOf v Is String AndAlso CStr(v) = "") Then
                Dim old = Ws.GetCell(r, c)
                If old IsNot Nothing Then old.SetBlank()
                Return
            End If
            Dim ce = Ws.GetCell(r, c, True)
            ' A text cell stored inline (as programs other than Excel write it) keeps that text under NPOI's SetCellValue: it is emptied first.
            If ce.CellType = CellType.String Then ce.SetBlank()
            ' A value written over a formula replaces it, as in Excel (NPOI would only set the cached result).
            If ce.CellType = CellType.Formula AndAlso Not (TypeOf v Is String AndAlso CStr(v).StartsWith("=") AndAlso CStr(v).Length > 1) Then ce.SetCellFormula(Nothing)
            If TypeOf v Is String Then
                Dim s = CStr(v)
                Dim d As Double
                If s.StartsWith("=") AndAlso s.Length > 1 Then
                    SetFormula(ce, s.Substring(1))
                ElseIf s.StartsWith("'") Then
                    ce.SetCellValue(s.Substring(1))
                ElseIf ce.CellStyle.GetDataFormatString() <> "@" AndAlso Double.TryParse(s, Globalization.NumberStyles.Float Or Globalization.NumberStyles.AllowThousands, Globalization.CultureInfo.CurrentCulture, d) AndAlso s.Trim() = s Then
                    ce.SetCellValue(d)
                ElseIf String.Equals(s, "TRUE", StringComparison.OrdinalIgnoreCase) OrElse String.Equals(s, "FALSE", StringComparison.OrdinalIgnoreCase) Then
                    ce.SetCellValue(String.Equals(s, "TRUE", StringComparison.OrdinalIgnoreCase))
                Else
                    ' Date or time text such as "2020/1/2" and percent text such as "50%" are kept
                    ' as text in this stub, unlike Excel, which reads them as a date or a number
                    ' when written through Value.
                    ce.SetCellValue(s)
                End If
            ElseIf TypeOf v Is Boolean Then
                ce.SetCellValue(CBool(v))
            ElseIf TypeOf v Is DateTime Then
                ce.SetCellValue(CDate(v).ToOADate())
                If Not DateUtil.IsCellDateFormatted(ce) Then
                    Dim f = If(CDate(v).TimeOfDay.Ticks = 0, "yyyy/m/d", "yyyy/m/d h:mm")
                    ce.CellStyle = Book.DeriveStyle(ce.CellStyle, "nf:" & f, Sub(st) st.DataFormat = Book.Book.CreateDataFormat().GetFormat(f))
                End If
            ElseIf TypeOf v Is ErrorWrapper Then
                ce.SetCellErrorValue(CByte(DirectCast(v, ErrorWrapper).ErrorCode - XlAddr.ErrBase))
            ElseIf IsNumeric(v) AndAlso Not TypeOf v Is Char Then
                ce.SetCellValue(CDbl(v))
            Else
                ce.SetCellValue(v.ToString())
            End If
        End Sub

        Private Sub SetFormula(ce As ICell, f As String)
            ' A reference naming this workbook ([Book1]Sheet1!A1, as Address(External:=True) gives) is one to its own sheet, as in Excel.
            f = f.Replace("[" & Book.Name & "]", "")
            Book.LinkFiles(f)
            Try
                ce.SetCellFormula(f)
            Catch ex As Exception
                Throw New COMException("The formula '=" & f & "' is not valid: " & ex.Message)
            End Try
        End Sub

        Private Function Grid(read As Func(Of Integer, Integer, Object)) As Object
            Dim a = A0
            If a.Rows = 1 AndAlso a.Cols = 1 Then Return read(a.R1, a.C1)
            ' Whole columns/rows give the used part, as a full-size array would be of no use here.
            Dim used = Ws.UsedArea()
            Dim b = a
            ' Over a million cells, the grid is cut to the used part of the sheet, unlike Excel,
            ' which gives a full-size array for a whole column or row, such as 1048576 rows by 1
            ' column.
            If a.Rows * CLng(a.Cols) > 1000000 Then
                If Not a.Intersect(New Area(1, 1, used.R2, used.C2), b) Then b = New Area(a.R1, a.C1, a.R1, a.C1)
                b = New Area(a.R1, a.C1, b.R2, b.C2)
            End If
            Dim arr = Array.CreateInstance(GetType(Object), {b.Rows, b.Cols}, {1, 1})
            For r = b.R1 To b.R2
                For c = b.C1 To b.C2
                    arr.SetValue(read(r, c), r - b.R1 + 1, c - b.C1 + 1)
                Next
            Next
            Return arr
        End Function

        ''' <summary>A scalar fills every cell; an array writes its block from the top-left cell (#N/A beyond its size, as Excel).</summary>
        Private Sub Fill(value As Object, write As Action(Of Integer, Integer, Object))
            If TypeOf value Is Range Then value = DirectCast(value, Range).Value2
            Dim arr = TryCast(value, Array)
            For Each a In AreaList
                For r = a.R1 To a.R2
                    For c = a.C1 To a.C2
                        If arr Is Nothing OrElse TypeOf value Is Byte() Then
                            write(r, c, value)
                        ElseIf arr.Rank = 1 Then
                            Dim i = c - a.C1 + arr.GetLowerBound(0)
                            write(r, c, If(i <= arr.GetUpperBound(0) AndAlso (arr.Length = 0 OrElse True), If(i <= arr.GetUpperBound(0), arr.GetValue(i), ErrNA()), ErrNA()))
                        Else
                            Dim i = r - a.R1 + arr.GetLowerBound(0), j = c - a.C1 + arr.GetLowerBound(1)
                            If i <= arr.GetUpperBound(0) AndAlso j <= arr.GetUpperBound(1) Then
                                write(r, c, arr.GetValue(i, j))
                            ElseIf arr.GetLength(0) = 1 AndAlso j <= arr.GetUpperBound(1) Then
                                write(r, c, arr.GetValue(arr.GetLowerBound(0), j))
                            ElseIf arr.GetLength(1) = 1 AndAlso i <= arr.GetUpperBound(0) Then
                                write(r, c, arr.GetValue(i, arr.GetLowerBound(1)))
                            Else
                                write(r, c, ErrNA())
                            End If
                        End If
                    Next
                Next
            Next
            Ws.OnChange(Me)
        End Sub
        Private Shared Function ErrNA() As Object
            Return New ErrorWrapper(XlAddr.ErrorValue(42))
        End Function

        ' ---- identity ----
        Public ReadOnly Property Application As Application Implements XL.Range.Application
            Get
                Return Book.App
            End Get
        End Property
        Public ReadOnly Property Parent As Object Implements XL.Range.Parent
            Get
                Return Ws
            End Get
        End Property
        Public ReadOnly Property Worksheet As XL.Worksheet Implements XL.Range.Worksheet
            Get
                Return Ws
            End Get
        End Property

        ''' <summary>Item(row, col) counts from the range's top-left cell (may go outside it); Item(n) runs row-wise, or over rows/columns for Rows/Columns.</summary>
        Default Public Property Item(RowIndex As Object, Optional ColumnIndex As Object = Nothing) As Object Implements XL.Range.Item
            Get
                Return ItemRange(RowIndex, ColumnIndex)
            End Get
            Set(value As Object)
                ItemRange(RowIndex, ColumnIndex).Value = value
            End Set
        End Property
        Private Function ItemRange(RowIndex As Object, ColumnIndex As Object) As Range
            Dim a = A0
            If Not IsNone(ColumnIndex) Then
                Dim c = If(TypeOf ColumnIndex Is String, XlAddr.ColIndex(CStr(ColumnIndex)), CInt(ColumnIndex))
                Return OneCell(a.R1 + CInt(RowIndex) - 1, a.C1 + c - 1)
            End If
            If TypeOf RowIndex Is String AndAlso (ByRows OrElse ByColumns) Then
                ' Rows("2:4"), Columns("B"), Columns("B:D"): whole rows/columns counted from this range.
                Dim t = CStr(RowIndex)
                If Not t.Contains(":") Then t = t & ":" & t
                Dim w = Ws.RangeOf(t, Nothing).A0
                Return New Range(Ws, New Area(If(ByRows, a.R1 + w.R1 - 1, a.R1), If(ByColumns, a.C1 + w.C1 - 1, a.C1), If(ByRows, a.R1 + w.R2 - 1, a.R2), If(ByColumns, a.C1 + w.C2 - 1, a.C2))) With {.ByRows = ByRows, .ByColumns = ByColumns}
            End If
            Dim n = CInt(RowIndex) - 1
            If ByRows Then Return New Range(Ws, New Area(a.R1 + n, a.C1, a.R1 + n, a.C2))
            If ByColumns Then Return New Range(Ws, New Area(a.R1, a.C1 + n, a.R2, a.C1 + n))
            Return OneCell(a.R1 + n \ a.Cols, a.C1 + n Mod a.Cols)
        End Function

        Public ReadOnly Property Address(Optional RowAbsolute As Object = Nothing, Optional ColumnAbsolute As Object = Nothing, Optional ReferenceStyle As XlReferenceStyle = XlReferenceStyle.xlA1, Optional External As Object = Nothing, Optional RelativeTo As Object = Nothing) As String Implements XL.Range.Address
            Get
                Dim ra = IsNone(RowAbsolute) OrElse CBool(RowAbsolute), ca = IsNone(ColumnAbsolute) OrElse CBool(ColumnAbsolute)
                Dim baseR = 1, baseC = 1
                If TypeOf RelativeTo Is Range Then baseR = DirectCast(RelativeTo, Range).Row : baseC = DirectCast(RelativeTo, Range).Column
                Dim parts As New List(Of String)
                For Each a In AreaList
                    Dim wholeCols = a.R1 = 1 AndAlso a.R2 = Ws.MaxRow, wholeRows = a.C1 = 1 AndAlso a.C2 = Ws.MaxCol
                    If ReferenceStyle = XlReferenceStyle.xlR1C1 Then
                        Dim p1 = XlAddr.R1C1Text(a.R1, a.C1, ra, ca, baseR, baseC), p2 = XlAddr.R1C1Text(a.R2, a.C2, ra, ca, baseR, baseC)
                        parts.Add(If(p1 = p2, p1, p1 & ":" & p2))
                    ElseIf wholeCols AndAlso Not wholeRows Then
                        parts.Add(If(ca, "$", "") & XlAddr.ColName(a.C1) & ":" & If(ca, "$", "") & XlAddr.ColName(a.C2))
                    ElseIf wholeRows AndAlso Not wholeCols Then
                        parts.Add(If(ra, "$", "") & a.R1 & ":" & If(ra, "$", "") & a.R2)
                    Else
                        Dim p1 = XlAddr.CellText(a.R1, a.C1, ra, ca)
                        parts.Add(If(a.Rows = 1 AndAlso a.Cols = 1, p1, p1 & ":" & XlAddr.CellText(a.R2, a.C2, ra, ca)))
                    End If
                Next
                Dim s = String.Join(",", parts)
                If Not IsNone(External) AndAlso CBool(External) Then
                    Dim sheet = "[" & Book.Name & "]" & Ws.Name
                    s = If(System.Text.RegularExpressions.Regex.IsMatch(sheet, "^[\[\]\w\.]+$"), sheet, "'" & sheet.Replace("'", "''") & "'") & "!" & s
                End If
                Return s
            End Get
        End Property
        Public ReadOnly Property AddressLocal(Optional RowAbsolute As Object = Nothing, Optional ColumnAbsolute As Object = Nothing, Optional ReferenceStyle As XlReferenceStyle = XlReferenceStyle.xlA1, Optional External As Object = Nothing, Optional RelativeTo As Object = Nothing) As String Implements XL.Range.AddressLocal
            Get
                ' AddressLocal gives exactly what Address gives in this stub, unlike Excel, which
                ' writes the reference in the user's language (for example, localized R and C
                ' letters in the R1C1 style).
                Return Address(RowAbsolute, ColumnAbsolute, ReferenceStyle, External, RelativeTo)
            End Get
        End Property

        ' ---- sub-ranges ----
        Public ReadOnly Property Cells As XL.Range Implements XL.Range.Cells
            Get
                Return New Range(Ws, AreaList)
            End Get
        End Property
        Public ReadOnly Property Rows As XL.Range Implements XL.Range.Rows
            Get
                Return New Range(Ws, AreaList) With {.ByRows = True}
            End Get
        End Property
        Public ReadOnly Property Columns As XL.Range Implements XL.Range.Columns
            Get
                Return New Range(Ws, AreaList) With {.ByColumns = True}
            End Get
        End Property
        Public ReadOnly Property EntireRow As XL.Range Implements XL.Range.EntireRow
            Get
                Return New Range(Ws, AreaList.Select(Function(a) New Area(a.R1, 1, a.R2, Ws.MaxCol))) With {.ByRows = True}
            End Get
        End Property
        Public ReadOnly Property EntireColumn As XL.Range Implements XL.Range.EntireColumn
            Get
                Return New Range(Ws, AreaList.Select(Function(a) New Area(1, a.C1, Ws.MaxRow, a.C2))) With {.ByColumns = True}
            End Get
        End Property
        Public ReadOnly Property Areas As Areas Implements XL.Range.Areas
            Get
                Return New Areas(AreaList.Select(Function(a) New Range(Ws, a)))
            End Get
        End Property
        Public ReadOnly Property Range(Cell1 As Object, Optional Cell2 As Object = Nothing) As XL.Range Implements XL.Range.Range
            Get
                ' Addresses count from this range's top-left cell.
                Dim r = Ws.RangeOf(Cell1, Cell2)
                Return New Range(Ws, r.AreaList.Select(Function(a) New Area(a.R1 + A0.R1 - 1, a.C1 + A0.C1 - 1, a.R2 + A0.R1 - 1, a.C2 + A0.C1 - 1)))
            End Get
        End Property
        Public ReadOnly Property Resize(Optional RowSize As Object = Nothing, Optional ColumnSize As Object = Nothing) As XL.Range Implements XL.Range.Resize
            Get
                Dim a = A0
                Dim rs = If(IsNone(RowSize), a.Rows, CInt(RowSize)), cs = If(IsNone(ColumnSize), a.Cols, CInt(ColumnSize))
                If rs < 1 OrElse cs < 1 OrElse a.R1 + rs - 1 > Ws.MaxRow OrElse a.C1 + cs - 1 > Ws.MaxCol Then Throw New COMException("Application-defined or object-defined error")
                Return New Range(Ws, New Area(a.R1, a.C1, a.R1 + rs - 1, a.C1 + cs - 1))
            End Get
        End Property
        Public ReadOnly Property Offset(Optional RowOffset As Object = Nothing, Optional ColumnOffset As Object = Nothing) As XL.Range Implements XL.Range.Offset
            Get
                Dim dr = If(IsNone(RowOffset), 0, CInt(RowOffset)), dc = If(IsNone(ColumnOffset), 0, CInt(ColumnOffset))
                Dim moved = AreaList.Select(Function(a) New Area(a.R1 + dr, a.C1 + dc, a.R2 + dr, a.C2 + dc)).ToList()
                If moved.Any(Function(a) a.R1 < 1 OrElse a.C1 < 1 OrElse a.R2 > Ws.MaxRow OrElse a.C2 > Ws.MaxCol) Then Throw New COMException("Application-defined or object-defined error")
                Return New Range(Ws, moved)
            End Get
        End Property
        ''' <summary>Ctrl+arrow from the top-left cell: to the edge of the filled block, or to the next filled cell.</summary>
        Public ReadOnly Property [End](Direction As XlDirection) As XL.Range Implements XL.Range.End
            Get
                Dim dr = 0, dc = 0
                Select Case Direction
                    Case XlDirection.xlUp : dr = -1
                    Case XlDirection.xlDown : dr = 1
                    Case XlDirection.xlToLeft : dc = -1
                    Case Else : dc = 1
                End Select
                Dim r = A0.R1, c = A0.C1
                Dim inside = Function(rr As Integer, cc As Integer) rr >= 1 AndAlso cc >= 1 AndAlso rr <= Ws.MaxRow AndAlso cc <= Ws.MaxCol
                Dim filled = Function(rr As Integer, cc As Integer) Not IsBlank(Ws.GetCell(rr, cc))
                If filled(r, c) AndAlso inside(r + dr, c + dc) AndAlso filled(r + dr, c + dc) Then
                    Do While inside(r + dr, c + dc) AndAlso filled(r + dr, c + dc)
                        r += dr : c += dc
                    Loop
                Else
                    ' Jump to the next filled cell; stop at the sheet's edge (only cells that exist are visited).
                    Dim limitR = If(dr > 0, Math.Min(Ws.MaxRow, Ws.Sh.LastRowNum + 1), If(dr < 0, 1, r))
                    Do While inside(r + dr, c + dc)
                        r += dr : c += dc
                        If filled(r, c) Then Exit Do
                        If dr > 0 AndAlso r > limitR Then r = Ws.MaxRow : Exit Do
                        If dc > 0 AndAlso c > 16384 Then Exit Do
                    Loop
                    If dc > 0 AndAlso Not filled(r, c) Then c = Ws.MaxCol
                End If
                Return OneCell(r, c)
            End Get
        End Property
        Friend Shared Function IsBlank(ce As ICell) As Boolean
            Return ce Is Nothing OrElse ce.CellType = CellType.Blank OrElse (ce.CellType = CellType.String AndAlso ce.StringCellValue = "")
        End Function
        ''' <summary>The block around the top-left cell bounded by empty rows and columns.</summary>
        Public ReadOnly Property CurrentRegion As XL.Range Implements XL.Range.CurrentRegion
            Get
                Dim a = New Area(A0.R1, A0.C1, A0.R1, A0.C1)
                Dim grown = True
                Do While grown
                    grown = False
                    If a.R1 > 1 AndAlso AnyFilled(a.R1 - 1, Math.Max(1, a.C1 - 1), a.R1 - 1, a.C2 + 1) Then a.R1 -= 1 : grown = True
                    If AnyFilled(a.R2 + 1, Math.Max(1, a.C1 - 1), a.R2 + 1, a.C2 + 1) Then a.R2 += 1 : grown = True
                    If a.C1 > 1 AndAlso AnyFilled(Math.Max(1, a.R1 - 1), a.C1 - 1, a.R2 + 1, a.C1 - 1) Then a.C1 -= 1 : grown = True
                    If AnyFilled(Math.Max(1, a.R1 - 1), a.C2 + 1, a.R2 + 1, a.C2 + 1) Then a.C2 += 1 : grown = True
                Loop
                Return New Range(Ws, a)
            End Get
        End Property
        Private Function AnyFilled(r1 As Integer, c1 As Integer, r2 As Integer, c2 As Integer) As Boolean
            For r = r1 To r2
                For c = c1 To c2
                    If Not IsBlank(Ws.GetCell(r, c)) Then Return True
                Next
            Next
            Return False
        End Function
        Public ReadOnly Property CurrentArray As XL.Range Implements XL.Range.CurrentArray
            Get
                Dim ce = Cell()
                If ce Is Nothing OrElse Not ce.IsPartOfArrayFormulaGroup Then Throw New COMException("No array formula here.")
                Dim g = ce.ArrayFormulaRange
                Return New Range(Ws, New Area(g.FirstRow + 1, g.FirstColumn + 1, g.LastRow + 1, g.LastColumn + 1))
            End Get
        End Property
        Friend Function MergedAt(r As Integer, c As Integer) As Integer
            For i = 0 To Ws.Sh.NumMergedRegions - 1
                Dim m = Ws.Sh.GetMergedRegion(i)
                If m.IsInRange(r - 1, c - 1) Then Return i
            Next
            Return -1
        End Function
        Public ReadOnly Property MergeArea As XL.Range Implements XL.Range.MergeArea
            Get
                Dim i = MergedAt(A0.R1, A0.C1)
                If i < 0 Then Return OneCell(A0.R1, A0.C1)
                Dim m = Ws.Sh.GetMergedRegion(i)
                Return New Range(Ws, New Area(m.FirstRow + 1, m.FirstColumn + 1, m.LastRow + 1, m.LastColumn + 1))
            End Get
        End Property
        Public ReadOnly Property [Next] As XL.Range Implements XL.Range.Next
            Get
                ' Next is always the cell to the right in this stub, unlike Excel, where a
                ' protected sheet gives the next unlocked cell instead.
                Return OneCell(A0.R1, A0.C1 + 1)
            End Get
        End Property
        Public ReadOnly Property SpillingToRange As XL.Range Implements XL.Range.SpillingToRange
            Get
                ' Always Nothing in this stub, unlike Excel, which gives the range that the cell's
                ' dynamic-array formula spills into.
                Return Nothing
            End Get
        End Property
        Public ReadOnly Property SpillParent As XL.Range Implements XL.Range.SpillParent
            Get
                ' Always Nothing in this stub, unlike Excel, which gives the cell holding the
                ' formula that spills into this cell.
                Return Nothing
            End Get
        End Property
        ''' <summary>Past Integer.MaxValue cells (a whole sheet) Excel's Count overflows: OverflowException, as Excel's overflow error comes through interop.</summary>
        Public ReadOnly Property Count As Integer Implements XL.Range.Count
            Get
                Return CInt(CountLarge)
            End Get
        End Property
        Public ReadOnly Property CountLarge As Object Implements XL.Range.CountLarge
            Get
                ' Rows and Columns are counted over every area in this stub, unlike Excel, where
                ' Rows and Columns of a multi-area range take only the first area.
                If ByRows Then Return CLng(AreaList.Sum(Function(a) a.Rows))
                If ByColumns Then Return CLng(AreaList.Sum(Function(a) a.Cols))
                Return AreaList.Sum(Function(a) a.Rows * CLng(a.Cols))
            End Get
        End Property
        Public ReadOnly Property Row As Integer Implements XL.Range.Row
            Get
                Return A0.R1
            End Get
        End Property
        Public ReadOnly Property Column As Integer Implements XL.Range.Column
            Get
                Return A0.C1
            End Get
        End Property

        ' ---- values ----
        Public Property Value(Optional RangeValueDataType As Object = Nothing) As Object Implements XL.Range.Value
            Get
                ' RangeValueDataType is ignored in this stub, so the same grid comes back for any
                ' value of it, unlike Excel, which gives the range as an XML spreadsheet for
                ' xlRangeValueXMLSpreadsheet and similar values.
                Return Grid(Function(r, c) ReadCell(Ws.GetCell(r, c), False))
            End Get
            Set(v As Object)
                Fill(v, AddressOf WriteCell)
            End Set
        End Property
        Public Property Value2 As Object Implements XL.Range.Value2
            Get
                Return Grid(Function(r, c) ReadCell(Ws.GetCell(r, c), True))
            End Get
            Set(v As Object)
                Fill(v, AddressOf WriteCell)
            End Set
        End Property
        Public Property Formula As Object Implements XL.Range.Formula
            Get
                Return Grid(Function(r, c) FormulaOf(Ws.GetCell(r, c)))
            End Get
            Set(v As Object)
                Fill(v, AddressOf WriteCell)
            End Set
        End Property
        Private Function FormulaOf(ce As ICell) As Object
            If ce Is Nothing Then Return ""
            If ce.CellType = CellType.Formula Then Return "=" & ce.CellFormula
            Dim v = ReadCell(ce, True)
            Return If(v Is Nothing, "", If(TypeOf v Is Double, CDbl(v).ToString(Globalization.CultureInfo.InvariantCulture), If(TypeOf v Is Boolean, CStr(v).ToUpperInvariant(), If(XlAddr.IsErrorValue(v), XlAddr.ErrorText(CInt(v) - XlAddr.ErrBase), CStr(v)))))
        End Function
        Public Property FormulaR1C1 As Object Implements XL.Range.FormulaR1C1
            Get
                Return Grid(Function(r, c) Book.App.ConvertFormula(FormulaOf(Ws.GetCell(r, c)), XlReferenceStyle.xlA1, XlReferenceStyle.xlR1C1, XlReferenceType.xlRelative, OneCell(r, c)))
            End Get
            Set(v As Object)
                Fill(v, Sub(r, c, x) WriteCell(r, c, If(TypeOf x Is String, Book.App.ConvertFormula(x, XlReferenceStyle.xlR1C1, XlReferenceStyle.xlA1, XlReferenceType.xlRelative, OneCell(r, c)), x)))
            End Set
        End Property
        Public Property FormulaArray As Object Implements XL.Range.FormulaArray
            Get
                Return Formula
            End Get
            Set(v As Object)
                Dim f = CStr(v).TrimStart("="c)
                Ws.Sh.SetArrayFormula(f, New CellRangeAddress(A0.R1 - 1, A0.R2 - 1, A0.C1 - 1, A0.C2 - 1))
                Ws.OnChange(Me)
            End Set
        End Property
        ''' <summary>What the cell shows: the value in its number format.</summary>
        Public ReadOnly Property Text As Object Implements XL.Range.Text
            Get
                ' Only the top-left cell is shown in this stub, unlike Excel, whose Text gives
                ' Null for a range of cells whose texts differ.
                Dim ce = Cell()
                If ce Is Nothing Then Return ""
                If ce.CellType = CellType.Formula Then
                    Dim v = FormulaEval.CellResult(Book, ce, True)
                    If XlAddr.IsErrorValue(v) Then Return XlAddr.ErrorText(CInt(v) - XlAddr.ErrBase)
                End If
                If ce.CellType = CellType.Error Then Return XlAddr.ErrorText(ce.ErrorCellValue)
                Try
                    ' Column width is not taken into account here, unlike Excel, whose Text gives
                    ' "####" when the column is too narrow for the formatted value.
                    Return New DataFormatter(Globalization.CultureInfo.CurrentCulture).FormatCellValue(ce, Book.Evaluator)
                Catch
                    Return ce.ToString()
                End Try
            End Get
        End Property
        Public ReadOnly Property HasFormula As Object Implements XL.Range.HasFormula
            Get
                Dim n = CellRC().Count(Function(p) If(Ws.GetCell(p(0), p(1))?.CellType = CellType.Formula, False))
                If n = 0 Then Return False
                If n = CLng(CountLarge) Then Return True
                Return DBNull.Value
            End Get
        End Property
        Public ReadOnly Property HasArray As Object Implements XL.Range.HasArray
            Get
                Dim ce = Cell()
                Return ce IsNot Nothing AndAlso ce.IsPartOfArrayFormulaGroup
            End Get
        End Property
        Public ReadOnly Property HasSpill As Object Implements XL.Range.HasSpill
            Get
                ' Always False in this stub, unlike Excel, which gives True when the range holds
                ' spilled cells.
                Return False
            End Get
        End Property

        ' ---- formats ----
        ''' <summary>Gives each cell of the range (created where missing) a style changed by modify.</summary>
        Friend Sub ApplyStyle(key As String, modify As Action(Of ICellStyle))
            ' Whole columns/rows also get the style as their default, so cells filled later show it.
            Dim st0 = Book.Book.GetCellStyleAt(0)
            For Each a In AreaList
                If a.R1 = 1 AndAlso a.R2 = Ws.MaxRow AndAlso a.Cols <= 1000 Then
                    For c = a.C1 To a.C2
                        Ws.Sh.SetDefaultColumnStyle(c - 1, Book.DeriveStyle(If(Ws.Sh.GetColumnStyle(c - 1), st0), key, modify))
                    Next
                ElseIf a.C1 = 1 AndAlso a.C2 = Ws.MaxCol AndAlso a.Rows <= 10000 Then
                    For r = a.R1 To a.R2
                        Dim row = If(Ws.Sh.GetRow(r - 1), Ws.Sh.CreateRow(r - 1))
                        row.RowStyle = Book.DeriveStyle(If(row.RowStyle, st0), key, modify)
                    Next
                End If
            Next
            For Each p In CellRC().ToList()
                Dim ce = Ws.GetCell(p(0), p(1), True)
                ce.CellStyle = Book.DeriveStyle(ce.CellStyle, key, modify)
            Next
            Book.Saved = False
        End Sub
        ''' <summary>
        ''' Only the first cell's style is read in this stub, so NumberFormat, the alignments,
        ''' WrapText, ShrinkToFit, Locked and FormulaHidden give its value, unlike Excel, which
        ''' gives Null when the cells of the range differ.
        ''' </summary>
        Friend Function FirstStyle() As ICellStyle
            Dim ce = Cell()
            Return If(ce Is Nothing, Book.Book.GetCellStyleAt(0), ce.CellStyle)
        End Function
        Public Property NumberFormat As Object Implements XL.Range.NumberFormat
            Get
                Dim f = FirstStyle().GetDataFormatString()
                Return If(String.IsNullOrEmpty(f), "General", f)
            End Get
            Set(v As Object)
                Dim f = CStr(v)
                Dim idx = Book.Book.CreateDataFormat().GetFormat(If(f = "", "General", f))
                ApplyStyle("nf:" & f, Sub(st) st.DataFormat = idx)
            End Set
        End Property
        Public Property NumberFormatLocal As Object Implements XL.Range.NumberFormatLocal
            Get
                ' NumberFormatLocal reads and writes the same codes as NumberFormat in this stub,
                ' unlike Excel, which uses the format codes of the user's language.
                Return NumberFormat
            End Get
            Set(v As Object)
                NumberFormat = v
            End Set
        End Property
        Public ReadOnly Property Interior As Interior Implements XL.Range.Interior
            Get
                Return New Interior(Me)
            End Get
        End Property
        Public ReadOnly Property Font As Font Implements XL.Range.Font
            Get
                Return New Font(Me, 0, 0)
            End Get
        End Property
        Public ReadOnly Property Borders As Borders Implements XL.Range.Borders
            Get
                Return New Borders(Me)
            End Get
        End Property
        Public ReadOnly Property Characters(Optional Start As Object = Nothing, Optional Length As Object = Nothing) As Characters Implements XL.Range.Characters
            Get
                Return New Characters(Me, If(IsNone(Start), 1, CInt(Start)), If(IsNone(Length), -1, CInt(Length)))
            End Get
        End Property
        Public Property HorizontalAlignment As Object Implements XL.Range.HorizontalAlignment
            Get
                Dim map = {XlHAlign.xlHAlignGeneral, XlHAlign.xlHAlignLeft, XlHAlign.xlHAlignCenter, XlHAlign.xlHAlignRight, XlHAlign.xlHAlignFill, XlHAlign.xlHAlignJustify, XlHAlign.xlHAlignCenterAcrossSelection, XlHAlign.xlHAlignDistributed}
                Return CInt(map(CInt(FirstStyle().Alignment)))
            End Get
            Set(v As Object)
                Dim h As NPOI.SS.UserModel.HorizontalAlignment
                Select Case CInt(v)
                    Case XlHAlign.xlHAlignLeft : h = NPOI.SS.UserModel.HorizontalAlignment.Left
                    Case XlHAlign.xlHAlignCenter : h = NPOI.SS.UserModel.HorizontalAlignment.Center
                    Case XlHAlign.xlHAlignRight : h = NPOI.SS.UserModel.HorizontalAlignment.Right
                    Case XlHAlign.xlHAlignFill : h = NPOI.SS.UserModel.HorizontalAlignment.Fill
                    Case XlHAlign.xlHAlignJustify : h = NPOI.SS.UserModel.HorizontalAlignment.Justify
                    Case XlHAlign.xlHAlignCenterAcrossSelection : h = NPOI.SS.UserModel.HorizontalAlignment.CenterSelection
                    Case XlHAlign.xlHAlignDistributed : h = NPOI.SS.UserModel.HorizontalAlignment.Distributed
                    Case Else : h = NPOI.SS.UserModel.HorizontalAlignment.General
                End Select
                ApplyStyle("ha:" & CInt(h), Sub(st) st.Alignment = h)
            End Set
        End Property
        Public Property VerticalAlignment As Object Implements XL.Range.VerticalAlignment
            Get
                Select Case FirstStyle().VerticalAlignment
                    Case NPOI.SS.UserModel.VerticalAlignment.Top : Return CInt(XlVAlign.xlVAlignTop)
                    Case NPOI.SS.UserModel.VerticalAlignment.Center : Return CInt(XlVAlign.xlVAlignCenter)
                    Case NPOI.SS.UserModel.VerticalAlignment.Justify : Return CInt(XlVAlign.xlVAlignJustify)
                    Case NPOI.SS.UserModel.VerticalAlignment.Distributed : Return CInt(XlVAlign.xlVAlignDistributed)
                    Case Else : Return CInt(XlVAlign.xlVAlignBottom)
                End Select
            End Get
            Set(v As Object)
                Dim h = NPOI.SS.UserModel.VerticalAlignment.Bottom
                Select Case CInt(v)
                    Case XlVAlign.xlVAlignTop : h = NPOI.SS.UserModel.VerticalAlignment.Top
                    Case XlVAlign.xlVAlignCenter : h = NPOI.SS.UserModel.VerticalAlignment.Center
                    Case XlVAlign.xlVAlignJustify : h = NPOI.SS.UserModel.VerticalAlignment.Justify
                    Case XlVAlign.xlVAlignDistributed : h = NPOI.SS.UserModel.VerticalAlignment.Distributed
                End Select
                ApplyStyle("va:" & CInt(h), Sub(st) st.VerticalAlignment = h)
            End Set
        End Property
        Public Property WrapText As Object Implements XL.Range.WrapText
            Get
                Return FirstStyle().WrapText
            End Get
            Set(v As Object)
                Dim b = CBool(v)
                ApplyStyle("wrap:" & b, Sub(st) st.WrapText = b)
            End Set
        End Property
        Public Property ShrinkToFit As Object Implements XL.Range.ShrinkToFit
            Get
                Return FirstStyle().ShrinkToFit
            End Get
            Set(v As Object)
                Dim b = CBool(v)
                ApplyStyle("shrink:" & b, Sub(st) st.ShrinkToFit = b)
            End Set
        End Property
        Public Property Orientation As Object Implements XL.Range.Orientation
            Get
                Return CInt(FirstStyle().Rotation)
            End Get
            Set(v As Object)
                Dim d = CShort(v)
                ApplyStyle("rot:" & d, Sub(st) st.Rotation = d)
            End Set
        End Property
        Public Property Locked As Object Implements XL.Range.Locked
            Get
                Return FirstStyle().IsLocked
            End Get
            Set(v As Object)
                Dim b = CBool(v)
                ApplyStyle("lock:" & b, Sub(st) st.IsLocked = b)
            End Set
        End Property
        Public Property FormulaHidden As Object Implements XL.Range.FormulaHidden
            Get
                Return FirstStyle().IsHidden
            End Get
            Set(v As Object)
                Dim b = CBool(v)
                ApplyStyle("fh:" & b, Sub(st) st.IsHidden = b)
            End Set
        End Property
        ''' <summary>
        ''' The getter always gives a style named Normal and the setter does nothing in this stub,
        ''' unlike Excel, which gives the cell's applied Style and applies the named style when this
        ''' is set.
        ''' </summary>
        Public Property Style As Object Implements XL.Range.Style
            Get
                Return New Style With {.Name = "Normal"}
            End Get
            Set(v As Object)
            End Set
        End Property

        ' ---- rows and columns ----
        ''' <summary>True when all rows (whole rows) or all columns (whole columns) of the range are hidden.</summary>
        Public Property Hidden As Object Implements XL.Range.Hidden
            Get
                Dim a = A0
                If a.R1 = 1 AndAlso a.R2 = Ws.MaxRow Then
                    Return Enumerable.Range(a.C1, a.Cols).All(Function(c) Ws.Sh.IsColumnHidden(c - 1))
                End If
                Return Enumerable.Range(a.R1, a.Rows).All(Function(r) If(Ws.Sh.GetRow(r - 1)?.ZeroHeight, False))
            End Get
            Set(v As Object)
                Dim b = CBool(v)
                For Each a In AreaList
                    If a.R1 = 1 AndAlso a.R2 = Ws.MaxRow AndAlso Not ByRows Then
                        For c = a.C1 To a.C2
                            Ws.Sh.SetColumnHidden(c - 1, b)
                        Next
                    End If
                    ' Rows too for the Rows collection and for the whole sheet (Cells), whose rows past the last one in use hold nothing to show.
                    If Not (a.R1 = 1 AndAlso a.R2 = Ws.MaxRow) OrElse ByRows OrElse (a.C1 = 1 AndAlso a.C2 = Ws.MaxCol) Then
                        For r = a.R1 To If(b, a.R2, Math.Min(a.R2, Ws.Sh.LastRowNum + 1))
                            Dim row = If(Ws.Sh.GetRow(r - 1), If(b, Ws.Sh.CreateRow(r - 1), Nothing))
                            If row IsNot Nothing Then row.ZeroHeight = b
                        Next
                    End If
                Next
                Book.Saved = False
            End Set
        End Property
        Public Property RowHeight As Object Implements XL.Range.RowHeight
            Get
                ' Only the first row is read in this stub, unlike Excel, which gives Null when the
                ' rows of the range are not all the same height.
                Dim row = Ws.Sh.GetRow(A0.R1 - 1)
                Return CDbl(If(row Is Nothing, Ws.Sh.DefaultRowHeightInPoints, If(row.ZeroHeight, 0, row.HeightInPoints)))
            End Get
            Set(v As Object)
                For Each a In AreaList
                    ' Rows after the first that lie past the sheet's last row in use keep their
                    ' height in this stub, unlike Excel, which sets every row of the range.
                    For r = a.R1 To Math.Min(a.R2, Math.Max(a.R1, Ws.Sh.LastRowNum + 1))
                        Dim row = If(Ws.Sh.GetRow(r - 1), Ws.Sh.CreateRow(r - 1))
                        row.HeightInPoints = CSng(v)
                        row.ZeroHeight = CDbl(v) = 0
                    Next
                Next
            End Set
        End Property
        ''' <summary>Width in characters of the default font, as Excel counts it.</summary>
        Public Property ColumnWidth As Object Implements XL.Range.ColumnWidth
            Get
                ' Only the first column is read in this stub, unlike Excel, which gives Null when
                ' the columns of the range differ in width.
                Return If(Ws.Sh.IsColumnHidden(A0.C1 - 1), 0.0, Ws.Sh.GetColumnWidth(A0.C1 - 1) / 256.0)
            End Get
            Set(v As Object)
                For Each a In AreaList
                    For c = a.C1 To a.C2
                        ' Widths over 255 are cut to 255 in this stub, unlike Excel, which raises
                        ' an error for them.
                        Ws.Sh.SetColumnWidth(c - 1, CInt(Math.Min(255, CDbl(v)) * 256))
                    Next
                Next
            End Set
        End Property
        Public ReadOnly Property Height As Object Implements XL.Range.Height
            Get
                ' Only the first 100000 rows are summed in this stub, unlike Excel, which adds the
                ' height of every row of the range.
                Return Enumerable.Range(A0.R1, Math.Min(A0.Rows, 100000)).Sum(Function(r) CDbl(OneCell(r, A0.C1).RowHeight))
            End Get
        End Property
        Public ReadOnly Property Width As Object Implements XL.Range.Width
            Get
                Return Enumerable.Range(A0.C1, A0.Cols).Sum(Function(c) If(CDbl(OneCell(A0.R1, c).ColumnWidth) > 0, (CDbl(OneCell(A0.R1, c).ColumnWidth) * 7 + 5) * 0.75, 0))
            End Get
        End Property
        Public ReadOnly Property Left As Object Implements XL.Range.Left
            Get
                Return If(A0.C1 = 1, 0.0, CDbl(New Range(Ws, New Area(A0.R1, 1, A0.R1, A0.C1 - 1)).Width))
            End Get
        End Property
        Public ReadOnly Property Top As Object Implements XL.Range.Top
            Get
                Return If(A0.R1 = 1, 0.0, CDbl(New Range(Ws, New Area(1, A0.C1, A0.R1 - 1, A0.C1)).Height))
            End Get
        End Property
        Public Function AutoFit() As Object Implements XL.Range.AutoFit
            For Each a In AreaList
                If ByRows OrElse (a.C1 = 1 AndAlso a.C2 = Ws.MaxCol AndAlso Not ByColumns) Then
                    For r = a.R1 To Math.Min(a.R2, Ws.Sh.LastRowNum + 1)
                        Dim row = Ws.Sh.GetRow(r - 1)
                        If row IsNot Nothing Then row.Height = -1
                    Next
                Else
                    ' At most 1001 columns of each area are fitted in this stub, unlike Excel,
                    ' which fits every column of the range.
                    For c = a.C1 To Math.Min(a.C2, a.C1 + 1000)
                        Ws.Sh.AutoSizeColumn(c - 1)
                    Next
                End If
            Next
            Return True
        End Function

        ' ---- merging ----
        Public Property MergeCells As Object Implements XL.Range.MergeCells
            Get
                Dim i = MergedAt(A0.R1, A0.C1)
                If i < 0 Then Return False
                Dim m = Ws.Sh.GetMergedRegion(i)
                Return m.FirstRow = A0.R1 - 1 AndAlso m.LastRow = A0.R2 - 1 AndAlso m.FirstColumn = A0.C1 - 1 AndAlso m.LastColumn = A0.C2 - 1 OrElse (A0.Rows = 1 AndAlso A0.Cols = 1)
            End Get
            Set(v As Object)
                If CBool(v) Then Merge() Else UnMerge()
            End Set
        End Property
        ''' <summary>Merges each area (each row of it when Across); the top-left value stays, the others are cleared.</summary>
        Public Function Merge(Optional Across As Object = Nothing) As Object Implements XL.Range.Merge
            UnMerge()
            For Each a In AreaList
                Dim blocks = If(Not IsNone(Across) AndAlso CBool(Across), Enumerable.Range(a.R1, a.Rows).Select(Function(r) New Area(r, a.C1, r, a.C2)), {a})
                For Each b In blocks
                    If b.Rows * b.Cols < 2 Then Continue For
                    For r = b.R1 To b.R2
                        For c = b.C1 To b.C2
                            If r <> b.R1 OrElse c <> b.C1 Then Ws.GetCell(r, c)?.SetBlank()
                        Next
                    Next
                    Ws.Sh.AddMergedRegion(New CellRangeAddress(b.R1 - 1, b.R2 - 1, b.C1 - 1, b.C2 - 1))
                Next
            Next
            Book.Changed()
            Return True
        End Function
        Public Function UnMerge() As Object Implements XL.Range.UnMerge
            For i = Ws.Sh.NumMergedRegions - 1 To 0 Step -1
                Dim m = Ws.Sh.GetMergedRegion(i)
                Dim ma As New Area(m.FirstRow + 1, m.FirstColumn + 1, m.LastRow + 1, m.LastColumn + 1), x As Area
                If AreaList.Any(Function(a) a.Intersect(ma, x)) Then Ws.Sh.RemoveMergedRegion(i)
            Next
            Return True
        End Function

        ' ---- names, comments, links ----
        Public Property Name As Object Implements XL.Range.Name
            Get
                Return Book.Names.NameFor(Me)
            End Get
            Set(v As Object)
                Book.Names.Add(CStr(v), "=" & Address(External:=True))
            End Set
        End Property
        Public Property ID As String = "" Implements XL.Range.ID
        Public ReadOnly Property Comment As Comment Implements XL.Range.Comment
            Get
                Dim ce = Cell()
                Return If(ce?.CellComment Is Nothing, Nothing, New Comment(Ws, ce))
            End Get
        End Property
        Public Function AddComment(Optional Text As Object = Nothing) As Comment Implements XL.Range.AddComment
            Dim ce = Cell(True)
            If ce.CellComment IsNot Nothing Then Throw New COMException("Application-defined or object-defined error")
            Ws.CommentShapes.Remove(Address(False, False))
            Dim helper = Book.Book.GetCreationHelper()
            Dim anchor = helper.CreateClientAnchor()
            anchor.Col1 = ce.ColumnIndex + 1 : anchor.Col2 = ce.ColumnIndex + 4
            anchor.Row1 = ce.RowIndex : anchor.Row2 = ce.RowIndex + 4
            Dim cm = Ws.Sh.CreateDrawingPatriarch().CreateCellComment(anchor)
            cm.String = helper.CreateRichTextString(CStr(If(NoneToNull(Text), "")))
            cm.Author = Book.App.UserName
            ce.CellComment = cm
            Return New Comment(Ws, ce)
        End Function
        Public ReadOnly Property Hyperlinks As Hyperlinks Implements XL.Range.Hyperlinks
            Get
                Return New Hyperlinks(Ws, Me)
            End Get
        End Property
        Public ReadOnly Property ListObject As ListObject Implements XL.Range.ListObject
            Get
                ' Always Nothing in this stub, unlike Excel, which gives the table that holds the
                ' range when there is one.
                Return Nothing
            End Get
        End Property
        Public ReadOnly Property PivotTable As PivotTable Implements XL.Range.PivotTable
            Get
                ' This always raises an error in this stub, unlike Excel, which gives the
                ' PivotTable that holds the cell and raises an error only when there is none.
                Throw New COMException("Unable to get the PivotTable property of the Range class")
            End Get
        End Property

        Public ReadOnly Property Validation As Validation Implements XL.Range.Validation
            Get
                Return New Validation(Me)
            End Get
        End Property

        ' ---- actions ----
        Public Function Activate() As Object Implements XL.Range.Activate
            Dim sel = Ws.SelectionRange
            Dim x As Area
            If Ws.WB.ActiveWs Is Ws AndAlso sel IsNot Nothing AndAlso sel.AreaList.Any(Function(a) a.Intersect(New Area(A0.R1, A0.C1, A0.R1, A0.C1), x)) AndAlso A0.Rows = 1 AndAlso A0.Cols = 1 Then
                Ws.ActiveCellRange = OneCell(A0.R1, A0.C1)
                Return True
            End If
            Return [Select]()
        End Function
        Public Function [Select]() As Object Implements XL.Range.Select
            ' The selection is set even on a sheet that is not active in this stub, unlike Excel,
            ' where Select fails there.
            Ws.SetSelection(Me, OneCell(A0.R1, A0.C1))
            Return True
        End Function
        Public Function Clear() As Object Implements XL.Range.Clear
            ClearContents()
            ClearFormats()
            ClearComments()
            Return True
        End Function
        Public Function ClearContents() As Object Implements XL.Range.ClearContents
            For Each p In CellRC().ToList()
                Dim ce = Ws.GetCell(p(0), p(1))
                If ce IsNot Nothing Then
                    If ce.IsPartOfArrayFormulaGroup Then Ws.Sh.RemoveArrayFormula(ce) Else ce.SetBlank()
                End If
            Next
            Ws.OnChange(Me)
            Return True
        End Function
        Public Function ClearFormats() As Object Implements XL.Range.ClearFormats
            Dim st0 = Book.Book.GetCellStyleAt(0)
            For Each p In CellRC().ToList()
                Dim ce = Ws.GetCell(p(0), p(1))
                If ce IsNot Nothing Then ce.CellStyle = st0
            Next
            Book.Changed()
            Return True
        End Function
        Public Function ClearComments() As Object Implements XL.Range.ClearComments
            For Each p In CellRC().ToList()
                Dim ce = Ws.GetCell(p(0), p(1))
                If ce?.CellComment IsNot Nothing Then ce.RemoveCellComment()
            Next
            Return True
        End Function
        Public Function ClearNotes() As Object Implements XL.Range.ClearNotes
            Return ClearComments()
        End Function
        Public Function Calculate() As Object Implements XL.Range.Calculate
            ' The whole workbook is recalculated in this stub, unlike Excel, which calculates only
            ' the cells of the range.
            Book.Recalculate()
            Return True
        End Function

        ''' <summary>Deletes the cells and moves the rest up or left (whole rows/columns always so).</summary>
        Public Function Delete(Optional Shift As Object = Nothing) As Object Implements XL.Range.Delete
            For Each a In AreaList.OrderByDescending(Function(x) x.R1).ThenByDescending(Function(x) x.C1)
                Dim up = If(IsNone(Shift), Not (a.R1 = 1 AndAlso a.R2 = Ws.MaxRow) AndAlso (a.C1 = 1 AndAlso a.C2 = Ws.MaxCol OrElse a.Cols >= a.Rows), CInt(Shift) = XlDeleteShiftDirection.xlShiftUp)
                If a.C1 = 1 AndAlso a.C2 = Ws.MaxCol Then
                    ShiftRows(a.R1, -a.Rows)
                ElseIf up Then
                    MoveBlock(New Area(a.R2 + 1, a.C1, Math.Max(a.R2 + 1, Ws.Sh.LastRowNum + 1), a.C2), -a.Rows, 0, a)
                Else
                    MoveBlock(New Area(a.R1, a.C2 + 1, a.R2, Math.Max(a.C2 + 1, LastCol())), 0, -a.Cols, a)
                End If
            Next
            Ws.OnChange(Me)
            Return True
        End Function

        ''' <summary>Inserts blank cells here and moves the cells down or right (whole rows/columns always so).</summary>
        Public Function Insert(Optional Shift As Object = Nothing, Optional CopyOrigin As Object = Nothing) As Object Implements XL.Range.Insert
            ' CopyOrigin is ignored in this stub, unlike Excel, which uses it to choose whether
            ' inserted cells take their format from above or left, or from below or right.
            For Each a In AreaList
                Dim down = If(IsNone(Shift), Not (a.R1 = 1 AndAlso a.R2 = Ws.MaxRow) AndAlso (a.C1 = 1 AndAlso a.C2 = Ws.MaxCol OrElse a.Cols >= a.Rows), CInt(Shift) = XlInsertShiftDirection.xlShiftDown)
                If a.C1 = 1 AndAlso a.C2 = Ws.MaxCol Then
                    ShiftRows(a.R1, a.Rows)
                ElseIf down Then
                    MoveBlock(New Area(a.R1, a.C1, Math.Max(a.R1, Ws.Sh.LastRowNum + 1), a.C2), a.Rows, 0, Nothing)
                Else
                    MoveBlock(New Area(a.R1, a.C1, a.R2, Math.Max(a.C1, LastCol())), 0, a.Cols, Nothing)
                End If
            Next
            Ws.OnChange(Me)
            Return True
        End Function
        Private Function LastCol() As Integer
            Dim m = 0
            For Each row As IRow In Ws.Sh
                m = Math.Max(m, CInt(row.LastCellNum))
            Next
            Return m
        End Function
        Private Sub ShiftRows(fromRow As Integer, n As Integer)
            Dim last = Ws.Sh.LastRowNum
            If n < 0 Then
                For r = fromRow To fromRow - n - 1
                    Dim row = Ws.Sh.GetRow(r - 1)
                    If row IsNot Nothing Then Ws.Sh.RemoveRow(row)
                Next
                If fromRow - n - 1 <= last Then Ws.Sh.ShiftRows(fromRow - n - 1, last, n)
            ElseIf fromRow - 1 <= last Then
                Ws.Sh.ShiftRows(fromRow - 1, last, n)
            End If
        End Sub
        ''' <summary>Moves a block of cells (values, formulas as text, styles) by dr/dc; cleared is emptied first.</summary>
        Private Sub MoveBlock(src As Area, dr As Integer, dc As Integer, cleared As Area?)
            If cleared.HasValue Then Call New Range(Ws, cleared.Value).Clear()
            src.R2 = Math.Min(src.R2, Ws.Sh.LastRowNum + 1)
            If src.R2 < src.R1 Then Return
            Dim rows = Enumerable.Range(src.R1, src.Rows), cols = Enumerable.Range(src.C1, src.Cols)
            If dr > 0 Then rows = rows.Reverse()
            If dc > 0 Then cols = cols.Reverse()
            For Each r In rows.ToList()
                For Each c In cols.ToList()
                    CopyCell(Ws.GetCell(r, c), Ws, r + dr, c + dc, XlPasteType.xlPasteAll)
                    Ws.GetCell(r, c)?.Row.RemoveCell(Ws.GetCell(r, c))
                Next
            Next
        End Sub
        Friend Shared Sub CopyCell(src As ICell, dstWs As Worksheet, r As Integer, c As Integer, what As XlPasteType, Optional srcWs As Worksheet = Nothing)
            If src Is Nothing Then
                If what <> XlPasteType.xlPasteFormats Then dstWs.GetCell(r, c)?.SetBlank()
                Return
            End If
            Dim dst = dstWs.GetCell(r, c, True)
            If what <> XlPasteType.xlPasteFormats AndAlso what <> XlPasteType.xlPasteComments Then
                Select Case src.CellType
                    Case CellType.Formula
                        If what = XlPasteType.xlPasteValues OrElse what = XlPasteType.xlPasteValuesAndNumberFormats Then
                            Dim v = FormulaEval.CellResult(If(srcWs, dstWs).WB, src, True)
                            Call New Range(dstWs, New Area(r, c, r, c)).WriteCell(r, c, If(TypeOf v Is String, "'" & CStr(v), v))
                        Else
                            dst.SetCellFormula(FormulaEval.Shift(src.CellFormula, r - 1 - src.RowIndex, c - 1 - src.ColumnIndex))
                        End If
                    Case CellType.Numeric : dst.SetCellValue(src.NumericCellValue)
                    Case CellType.String : dst.SetCellValue(src.StringCellValue)
                    Case CellType.Boolean : dst.SetCellValue(src.BooleanCellValue)
                    Case CellType.Error : dst.SetCellErrorValue(src.ErrorCellValue)
                    Case Else : dst.SetBlank()
                End Select
            End If
            If what = XlPasteType.xlPasteAll OrElse what = XlPasteType.xlPasteFormats Then
                If dstWs.WB.Book Is src.Sheet.Workbook Then
                    dst.CellStyle = src.CellStyle
                Else
                    Dim st = dstWs.WB.Book.CreateCellStyle()
                    Try
                        st.CloneStyleFrom(src.CellStyle)
                    Catch
                    End Try
                    dst.CellStyle = st
                End If
            ElseIf what = XlPasteType.xlPasteValuesAndNumberFormats OrElse what = XlPasteType.xlPasteFormulasAndNumberFormats Then
                Dim f = src.CellStyle.GetDataFormatString()
                dst.CellStyle = dstWs.WB.DeriveStyle(dst.CellStyle, "nf:" & f, Sub(st) st.DataFormat = dstWs.WB.Book.CreateDataFormat().GetFormat(f))
            End If
            If (what = XlPasteType.xlPasteAll OrElse what = XlPasteType.xlPasteComments) AndAlso src.CellComment IsNot Nothing AndAlso dst.CellComment Is Nothing Then
                Call New Range(dstWs, New Area(r, c, r, c)).AddComment(src.CellComment.String.String)
            End If
        End Sub

        ''' <summary>Copies to Destination (its top-left cell), or puts the range on the clipboard for PasteSpecial.</summary>
        Public Function Copy(Optional Destination As Object = Nothing) As Object Implements XL.Range.Copy
            If IsNone(Destination) Then
                ' The range is kept only in the application object in this stub, unlike Excel,
                ' which also places it on the system clipboard.
                Book.App.ClipRange = Me
                Book.App.CutCopyMode = XlCutCopyMode.xlCopy
                Return True
            End If
            PasteFrom(Me, DirectCast(Destination, Range), XlPasteType.xlPasteAll, XlPasteSpecialOperation.xlPasteSpecialOperationNone, False, False)
            Return True
        End Function
        Public Function CopyPicture(Optional Appearance As XlPictureAppearance = XlPictureAppearance.xlScreen, Optional Format As XlCopyPictureFormat = XlCopyPictureFormat.xlPicture) As Object Implements XL.Range.CopyPicture
            ' Appearance and Format are ignored in this stub, so the same image is always placed,
            ' unlike Excel, which honors screen or printer appearance and picture or bitmap
            ' format.
            Dim img = RangePicture.Render(Me)
            System.Windows.Forms.Clipboard.SetImage(img)
            Return True
        End Function
        Public Function PasteSpecial(Optional Paste As XlPasteType = XlPasteType.xlPasteAll, Optional Operation As XlPasteSpecialOperation = XlPasteSpecialOperation.xlPasteSpecialOperationNone, Optional SkipBlanks As Object = Nothing, Optional Transpose As Object = Nothing) As Object Implements XL.Range.PasteSpecial
            Dim src = Book.App.ClipRange
            If src Is Nothing Then Throw New COMException("PasteSpecial method of Range class failed")
            Dim tr = Not IsNone(Transpose) AndAlso CBool(Transpose)
            PasteFrom(src, Me, Paste, Operation, Not IsNone(SkipBlanks) AndAlso CBool(SkipBlanks), tr)
            ' As Excel, the pasted block becomes the selection of the sheet shown.
            If Book.App.ActiveBook Is Book AndAlso Book.ActiveWs Is Ws Then DirectCast(Resize(If(tr, src.A0.Cols, src.A0.Rows), If(tr, src.A0.Rows, src.A0.Cols)), Range).Select()
            Return True
        End Function
        Private Shared Sub PasteFrom(src As Range, dest As Range, what As XlPasteType, op As XlPasteSpecialOperation, skipBlanks As Boolean, transpose As Boolean)
            ' As Excel, a protected sheet refuses a paste onto its locked cells.
            If dest.Ws.Sh.Protect AndAlso CBool(dest.Locked) Then Throw New COMException("The cell or chart you're trying to change is on a protected sheet.")
            Dim s = src.A0, d = dest.A0
            ' Read first, so a paste onto an overlapping block uses the old cells.
            Dim cells As New List(Of Tuple(Of Integer, Integer, ICell, Object))
            Dim tmp As New NPOI.XSSF.UserModel.XSSFWorkbook()
            ' As Excel, a block pasted onto a selection that is a whole multiple of it in both directions fills it, repeated.
            Dim h = If(transpose, s.Cols, s.Rows), w = If(transpose, s.Rows, s.Cols)
            Dim tiled = d.Rows Mod h = 0 AndAlso d.Cols Mod w = 0
            For r = s.R1 To Math.Min(s.R2, s.R1 + Math.Max(0, src.Ws.Sh.LastRowNum + 1 - s.R1))
                For c = s.C1 To s.C2
                    Dim ce = src.Ws.GetCell(r, c)
                    If skipBlanks AndAlso IsBlank(ce) Then Continue For
                    Dim dr = If(transpose, c - s.C1, r - s.R1), dc = If(transpose, r - s.R1, c - s.C1), v = src.ReadCell(ce, True)
                    For i = 0 To If(tiled, d.Rows \ h - 1, 0)
                        For j = 0 To If(tiled, d.Cols \ w - 1, 0)
                            cells.Add(Tuple.Create(d.R1 + i * h + dr, d.C1 + j * w + dc, ce, v))
                        Next
                    Next
                Next
            Next
            If what = XlPasteType.xlPasteColumnWidths Then
                For c = 0 To s.Cols - 1
                    dest.Ws.Sh.SetColumnWidth(d.C1 + c - 1, src.Ws.Sh.GetColumnWidth(s.C1 + c - 1))
                Next
                Return
            End If
            For Each t In cells
                If op <> XlPasteSpecialOperation.xlPasteSpecialOperationNone Then
                    Dim old = dest.ReadCell(dest.Ws.GetCell(t.Item1, t.Item2), True)
                    Dim a = If(TypeOf old Is Double, CDbl(old), 0.0), b = If(TypeOf t.Item4 Is Double, CDbl(t.Item4), 0.0)
                    Dim v = If(op = XlPasteSpecialOperation.xlPasteSpecialOperationAdd, a + b, If(op = XlPasteSpecialOperation.xlPasteSpecialOperationSubtract, a - b, If(op = XlPasteSpecialOperation.xlPasteSpecialOperationMultiply, a * b, a / b)))
                    dest.WriteCell(t.Item1, t.Item2, v)
                Else
                    CopyCell(t.Item3, dest.Ws, t.Item1, t.Item2, what, src.Ws)
                End If
            Next
            If what = XlPasteType.xlPasteAll OrElse what = XlPasteType.xlPasteFormats Then
                ' As Excel, the pasted block's merges replace those of the cells it covers.
                DirectCast(dest.Resize(If(tiled, d.Rows, h), If(tiled, d.Cols, w)), Range).UnMerge()
                For i = 0 To src.Ws.Sh.NumMergedRegions - 1
                    Dim m = src.Ws.Sh.GetMergedRegion(i)
                    Dim ma As New Area(m.FirstRow + 1, m.FirstColumn + 1, m.LastRow + 1, m.LastColumn + 1), x As Area
                    If s.Intersect(ma, x) AndAlso x.Equals(ma) AndAlso Not transpose Then
                        dest.Ws.Sh.AddMergedRegion(New CellRangeAddress(d.R1 + ma.R1 - s.R1 - 1, d.R1 + ma.R2 - s.R1 - 1, d.C1 + ma.C1 - s.C1 - 1, d.C1 + ma.C2 - s.C1 - 1))
                    End If
                Next
            End If
            dest.Ws.OnChange(dest)
        End Sub

        Public Function Group(Optional Start As Object = Nothing, Optional [End] As Object = Nothing, Optional By As Object = Nothing, Optional Periods As Object = Nothing) As Object Implements XL.Range.Group
            For Each a In AreaList
                ' Start, End, By and Periods are ignored in this stub, unlike Excel, which uses
                ' them to group PivotTable fields by value or date.
                If a.C1 = 1 AndAlso a.C2 = Ws.MaxCol Then Ws.Sh.GroupRow(a.R1 - 1, a.R2 - 1) Else Ws.Sh.GroupColumn(a.C1 - 1, a.C2 - 1)
            Next
            Return True
        End Function
        Public Function Show() As Object Implements XL.Range.Show
            ' Show activates the cell, which may change the selection, in this stub, unlike Excel,
            ' which only scrolls the active window to bring the range into view.
            Return Activate()
        End Function

        ''' <summary>Cells of one kind in the range (a single cell means the used range); an error when there are none.</summary>
        Public Function SpecialCells(Type As XlCellType, Optional Value As Object = Nothing) As XL.Range Implements XL.Range.SpecialCells
            Dim scope As Range = If(CLng(CountLarge) = 1, DirectCast(Ws.UsedRange, Range), Me)
            If Type = XlCellType.xlCellTypeLastCell Then
                Dim u = Ws.UsedArea()
                Return OneCell(u.R2, u.C2)
            End If
            Dim kinds = If(IsNone(Value), 23, CInt(Value))
            Dim hits As New List(Of Area)
            For Each p In scope.CellRC()
                Dim r = p(0), c = p(1)
                Dim ce = Ws.GetCell(r, c)
                Dim ok As Boolean
                ' Types not handled below, such as conditional-format and validation types, match
                ' no cell and so end in the "No cells were found." error, unlike Excel, which
                ' gives the matching cells.
                Select Case Type
                    Case XlCellType.xlCellTypeBlanks : ok = IsBlank(ce)
                    Case XlCellType.xlCellTypeComments : ok = ce?.CellComment IsNot Nothing
                    Case XlCellType.xlCellTypeVisible
                        ok = Not If(Ws.Sh.GetRow(r - 1)?.ZeroHeight, False) AndAlso Not Ws.Sh.IsColumnHidden(c - 1)
                    Case XlCellType.xlCellTypeConstants, XlCellType.xlCellTypeFormulas
                        If ce Is Nothing OrElse IsBlank(ce) OrElse (ce.CellType = CellType.Formula) <> (Type = XlCellType.xlCellTypeFormulas) Then Continue For
                        Dim v = ReadCell(ce, True)
                        Dim k = If(XlAddr.IsErrorValue(v), 16, If(TypeOf v Is Boolean, 4, If(TypeOf v Is Double, 1, 2)))
                        ok = (kinds And k) <> 0
                End Select
                If ok Then AddCell(hits, r, c)
            Next
            If hits.Count = 0 Then Throw New COMException("No cells were found.")
            Return New Range(Ws, hits)
        End Function
        ''' <summary>Adds a cell, joining it to the area just left of it or above it when they line up.</summary>
        Private Shared Sub AddCell(hits As List(Of Area), r As Integer, c As Integer)
            If hits.Count > 0 Then
                Dim l = hits(hits.Count - 1)
                If l.R1 = r AndAlso l.R2 = r AndAlso l.C2 = c - 1 Then l.C2 = c : hits(hits.Count - 1) = l : JoinBlockAbove(hits) : Return
            End If
            hits.Add(New Area(r, c, r, c))
            JoinBlockAbove(hits)
        End Sub
        Private Shared Sub JoinBlockAbove(hits As List(Of Area))
            ' A finished row segment joins the block above it with the same columns.
            Dim n = hits.Count
            If n < 2 Then Return
            Dim last = hits(n - 1)
            For i = n - 2 To Math.Max(0, n - 50) Step -1
                Dim a = hits(i)
                If a.R2 = last.R1 - 1 AndAlso a.C1 = last.C1 AndAlso a.C2 = last.C2 Then
                    a.R2 = last.R2 : hits(i) = a : hits.RemoveAt(n - 1) : Return
                End If
            Next
        End Sub

        ''' <summary>Searches the range for What (text compare; * and ? wildcards) starting after After.</summary>
        Public Function Find(What As Object, Optional After As Object = Nothing, Optional LookIn As Object = Nothing, Optional LookAt As Object = Nothing, Optional SearchOrder As Object = Nothing, Optional SearchDirection As XlSearchDirection = XlSearchDirection.xlNext, Optional MatchCase As Object = Nothing, Optional MatchByte As Object = Nothing, Optional SearchFormat As Object = Nothing) As XL.Range Implements XL.Range.Find
            ' MatchByte and SearchFormat are ignored in this stub, and omitted settings fall back
            ' to defaults on each call, unlike Excel, which honors them and keeps LookIn, LookAt,
            ' SearchOrder and MatchByte from the last search.
            _lastFind = {What, LookIn, LookAt, SearchOrder, SearchDirection, MatchCase}
            Dim whole = Not IsNone(LookAt) AndAlso CInt(LookAt) = XlLookAt.xlWhole
            Dim cs = Not IsNone(MatchCase) AndAlso CBool(MatchCase)
            Dim pattern = "^" & If(whole, "", ".*") & System.Text.RegularExpressions.Regex.Escape(CStr(What)).Replace("\*", ".*").Replace("\?", ".").Replace("~\.\*", "\*") & If(whole, "", ".*") & "$"
            Dim rx As New System.Text.RegularExpressions.Regex(pattern, If(cs, System.Text.RegularExpressions.RegexOptions.Singleline, System.Text.RegularExpressions.RegexOptions.IgnoreCase Or System.Text.RegularExpressions.RegexOptions.Singleline))
            Dim byCols = Not IsNone(SearchOrder) AndAlso CInt(SearchOrder) = XlSearchOrder.xlByColumns
            Dim list = CellRC().Where(Function(p) Not IsBlank(Ws.GetCell(p(0), p(1))) OrElse CStr(What) = "").ToList()
            If byCols Then list = list.OrderBy(Function(p) p(1)).ThenBy(Function(p) p(0)).ToList()
            If SearchDirection = XlSearchDirection.xlPrevious Then list.Reverse()
            If list.Count = 0 Then Return Nothing
            ' Without After, the search starts at the first cell of the range in this stub, unlike
            ' Excel, which starts after the top-left cell, so that cell is checked last.
            Dim startAt = 0
            Dim aft = TryCast(After, Range)
            If aft IsNot Nothing Then
                Dim key = Function(p As Integer()) If(byCols, CLng(p(1)) * 10000000 + p(0), CLng(p(0)) * 100000 + p(1))
                Dim ak = key({aft.Row, aft.Column})
                Dim idx = list.FindIndex(Function(p) If(SearchDirection = XlSearchDirection.xlPrevious, key(p) < ak, key(p) > ak))
                startAt = If(idx < 0, 0, idx)
            End If
            For k = 0 To list.Count - 1
                Dim p = list((startAt + k) Mod list.Count)
                Dim ce = Ws.GetCell(p(0), p(1))
                Dim text As String
                If Not IsNone(LookIn) AndAlso CInt(LookIn) = XlFindLookIn.xlComments Then
                    text = If(ce?.CellComment?.String?.String, "")
                    If text = "" Then Continue For
                ElseIf Not IsNone(LookIn) AndAlso CInt(LookIn) = XlFindLookIn.xlValues Then
                    text = CStr(OneCell(p(0), p(1)).Text)
                Else
                    text = CStr(FormulaOf(ce))
                End If
                If rx.IsMatch(text) Then Return OneCell(p(0), p(1))
            Next
            Return Nothing
        End Function
        Public Function FindNext(Optional After As Object = Nothing) As XL.Range Implements XL.Range.FindNext
            If _lastFind Is Nothing Then Return Nothing
            Return Find(_lastFind(0), After, _lastFind(1), _lastFind(2), _lastFind(3), CType(_lastFind(4), XlSearchDirection), _lastFind(5))
        End Function
        Public Function Replace(What As Object, Replacement As Object, Optional LookAt As Object = Nothing, Optional SearchOrder As Object = Nothing, Optional MatchCase As Object = Nothing, Optional MatchByte As Object = Nothing, Optional SearchFormat As Object = Nothing, Optional ReplaceFormat As Object = Nothing) As Boolean Implements XL.Range.Replace
            Dim whole = Not IsNone(LookAt) AndAlso CInt(LookAt) = XlLookAt.xlWhole
            ' SearchOrder, MatchByte, SearchFormat and ReplaceFormat are ignored in this stub,
            ' unlike Excel, which uses them.
            Dim opts = If(Not IsNone(MatchCase) AndAlso CBool(MatchCase), System.Text.RegularExpressions.RegexOptions.None, System.Text.RegularExpressions.RegexOptions.IgnoreCase)
            Dim pat = System.Text.RegularExpressions.Regex.Escape(CStr(What)).Replace("\*", ".*").Replace("\?", ".")
            If whole Then pat = "^" & pat & "$"
            For Each p In CellRC().ToList()
                Dim ce = Ws.GetCell(p(0), p(1))
                If IsBlank(ce) Then Continue For
                Dim f = CStr(FormulaOf(ce))
                Dim n = System.Text.RegularExpressions.Regex.Replace(f, pat, CStr(Replacement).Replace("$", "$$"), opts)
                If n <> f Then WriteCell(p(0), p(1), If(ce.CellType = CellType.String AndAlso Not n.StartsWith("="), "'" & n, n))
            Next
            Ws.OnChange(Me)
            Return True
        End Function

        ''' <summary>Filters the rows below the header row on column Field; no Field toggles the filter off.</summary>
        Public Function AutoFilter(Optional Field As Object = Nothing, Optional Criteria1 As Object = Nothing, Optional [Operator] As XlAutoFilterOperator = XlAutoFilterOperator.xlAnd, Optional Criteria2 As Object = Nothing, Optional VisibleDropDown As Object = Nothing) As Object Implements XL.Range.AutoFilter
            ' VisibleDropDown is ignored, and operators other than xlOr, such as top-ten, color or
            ' dynamic filters, are treated as xlAnd in this stub, unlike Excel, which applies
            ' them.
            If IsNone(Field) Then
                If Ws.AutoFilterRange IsNot Nothing Then Ws.AutoFilterMode = False Else Ws.AutoFilterRange = DirectCast(CurrentRegion, Range)
                Return True
            End If
            Dim area = If(A0.Rows = 1, DirectCast(CurrentRegion, Range).A0, A0)
            Ws.AutoFilterRange = New Range(Ws, area)
            Dim col = area.C1 + CInt(Field) - 1
            Dim mine As New HashSet(Of Integer)
            Ws.FieldHidden(col) = mine
            Dim crit1 = If(TypeOf Criteria1 Is Array, DirectCast(Criteria1, Array).Cast(Of Object)().Select(Function(o) CStr(o)).ToList(), Nothing)
            For r = area.R1 + 1 To area.R2
                Dim text = CStr(OneCell(r, col).Text)
                Dim keep As Boolean
                If IsNone(Criteria1) Then
                    keep = True
                ElseIf crit1 IsNot Nothing Then
                    keep = crit1.Contains(text)
                Else
                    Dim k1 = Matches(text, CStr(Criteria1)), k2 = IsNone(Criteria2) OrElse Matches(text, CStr(Criteria2))
                    keep = If([Operator] = XlAutoFilterOperator.xlOr AndAlso Not IsNone(Criteria2), k1 OrElse Matches(text, CStr(Criteria2)), k1 AndAlso k2)
                End If
                If Not keep Then mine.Add(r)
                keep = Not Ws.FieldHidden.Values.Any(Function(h) h.Contains(r))
                Dim row = If(Ws.Sh.GetRow(r - 1), Ws.Sh.CreateRow(r - 1))
                row.ZeroHeight = Not keep
                If keep Then Ws.FilteredRows.Remove(r) Else Ws.FilteredRows.Add(r)
            Next
            Return True
        End Function
        Private Shared Function Matches(text As String, crit As String) As Boolean
            Dim m = System.Text.RegularExpressions.Regex.Match(crit, "^(<>|>=|<=|=|>|<)?(.*)$")
            Dim op = m.Groups(1).Value, v = m.Groups(2).Value
            Dim a, b As Double
            Dim num = Double.TryParse(text, a) AndAlso Double.TryParse(v, b)
            Select Case op
                Case ">" : Return num AndAlso a > b
                Case "<" : Return num AndAlso a < b
                Case ">=" : Return num AndAlso a >= b
                Case "<=" : Return num AndAlso a <= b
                Case "<>" : Return Not (text Like v)
                Case Else : Return If(v = "", text = "", text Like v)
            End Select
        End Function

        ''' <summary>Sorts the rows of the range by up to three key columns (values: numbers before text).</summary>
        Public Function Sort(Optional Key1 As Object = Nothing, Optional Order1 As XlSortOrder = XlSortOrder.xlAscending, Optional Key2 As Object = Nothing, Optional Type As Object = Nothing, Optional Order2 As XlSortOrder = XlSortOrder.xlAscending, Optional Key3 As Object = Nothing, Optional Order3 As XlSortOrder = XlSortOrder.xlAscending, Optional Header As XlYesNoGuess = XlYesNoGuess.xlNo) As Object Implements XL.Range.Sort
            Dim keys As New List(Of Tuple(Of Integer, Boolean))
            For Each k In {Tuple.Create(Key1, Order1), Tuple.Create(Key2, Order2), Tuple.Create(Key3, Order3)}
                ' Keys are cast straight to Range in this stub, unlike Excel, which also accepts a
                ' key given as a range name string.
                If k.Item1 IsNot Nothing Then keys.Add(Tuple.Create(DirectCast(k.Item1, Range).Column, k.Item2 = XlSortOrder.xlDescending))
            Next
            ' xlGuess is treated as no header and Type is ignored in this stub, unlike Excel,
            ' which guesses from the first row whether it is a header.
            SortRows(A0, keys, Header = XlYesNoGuess.xlYes)
            Return True
        End Function
        Friend Sub SortRows(a As Area, keys As List(Of Tuple(Of Integer, Boolean)), header As Boolean)
            Dim first = If(header, a.R1 + 1, a.R1)
            If first > a.R2 Then Return
            Dim rows = Enumerable.Range(first, a.R2 - first + 1).Select(Function(r) Enumerable.Range(a.C1, a.Cols).Select(Function(c) Ws.GetCell(r, c)).ToArray()).ToList()
            Dim cmp = Function(x As Object, y As Object) As Integer
                          If x Is Nothing Then Return If(y Is Nothing, 0, 1)
                          If y Is Nothing Then Return -1
                          If TypeOf x Is Double AndAlso TypeOf y Is Double Then Return CDbl(x).CompareTo(CDbl(y))
                          If TypeOf x Is Double Then Return -1
                          If TypeOf y Is Double Then Return 1
                          Return String.Compare(CStr(x), CStr(y), StringComparison.CurrentCultureIgnoreCase)
                      End Function
            Dim vals = rows.Select(Function(cells) cells.Select(Function(ce) ReadCell(ce, True)).ToArray()).ToList()
            Dim order = Enumerable.Range(0, rows.Count).ToList()
            order.Sort(Function(i, j)
                           For Each k In keys
                               Dim x = vals(i)(k.Item1 - a.C1), y = vals(j)(k.Item1 - a.C1)
                               Dim d = cmp(x, y)
                               If x IsNot Nothing AndAlso y IsNot Nothing AndAlso k.Item2 Then d = -d
                               If d <> 0 Then Return d
                           Next
                           Return i.CompareTo(j)
                       End Function)
            ' Stage through a scratch sheet so no cell is overwritten before it is read.
            Dim tmpBook As New NPOI.XSSF.UserModel.XSSFWorkbook()
            Dim tmpWs As New Worksheet(New WorkbookClass(Book.App, tmpBook, ""), tmpBook.CreateSheet("s"))
            For i = 0 To rows.Count - 1
                For c = 0 To a.Cols - 1
                    If rows(i)(c) IsNot Nothing Then
                        Dim t = tmpWs.GetCell(i + 1, c + 1, True)
                        If rows(i)(c).CellType = CellType.Formula Then t.SetCellFormula(rows(i)(c).CellFormula) Else CopyCell(rows(i)(c), tmpWs, i + 1, c + 1, XlPasteType.xlPasteValues, Ws)
                        t.CellStyle = Nothing
                    End If
                Next
            Next
            Dim styles = rows.Select(Function(cells) cells.Select(Function(ce) ce?.CellStyle).ToArray()).ToList()
            For i = 0 To order.Count - 1
                Dim srcRow = order(i)
                For c = 0 To a.Cols - 1
                    Dim t = tmpWs.GetCell(srcRow + 1, c + 1)
                    Dim r = first + i
                    If t Is Nothing Then
                        Ws.GetCell(r, a.C1 + c)?.SetBlank()
                    Else
                        Dim dst = Ws.GetCell(r, a.C1 + c, True)
                        If t.CellType = CellType.Formula Then
                            dst.SetCellFormula(FormulaEval.Shift(t.CellFormula, i - srcRow, 0))
                        Else
                            CopyCell(t, Ws, r, a.C1 + c, XlPasteType.xlPasteValues)
                        End If
                    End If
                    If styles(srcRow)(c) IsNot Nothing Then Ws.GetCell(r, a.C1 + c, True).CellStyle = styles(srcRow)(c)
                Next
            Next
            Ws.OnChange(Me)
        End Sub

        Friend Function IntersectWith(o As Range) As Range
            If o.Ws IsNot Ws Then Return Nothing
            Dim res As New List(Of Area)
            For Each a In AreaList
                For Each b In o.AreaList
                    Dim x As Area
                    If a.Intersect(b, x) Then res.Add(x)
                Next
            Next
            Return If(res.Count = 0, Nothing, New Range(Ws, res))
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            If ByRows Then Return AreaList.SelectMany(Function(a) Enumerable.Range(a.R1, a.Rows).Select(Function(r) New Range(Ws, New Area(r, a.C1, r, a.C2)))).GetEnumerator()
            If ByColumns Then Return AreaList.SelectMany(Function(a) Enumerable.Range(a.C1, a.Cols).Select(Function(c) New Range(Ws, New Area(a.R1, c, a.R2, c)))).GetEnumerator()
            Return CellRC().Select(Function(p) OneCell(p(0), p(1))).GetEnumerator()
        End Function

        Public Overrides Function ToString() As String
            Return Address(False, False)
        End Function
    End Class
End Namespace
