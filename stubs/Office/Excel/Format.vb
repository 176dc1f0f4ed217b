' Stand-in for Excel's formatting objects (Interior, Font, Borders/Border, Characters, Style(s)): each reads the
' first cell's NPOI style and writes a derived style to every cell of its range. Colors are Excel's BGR longs.
Imports NPOI.SS.UserModel
Imports NPOI.XSSF.UserModel
Imports NPOI.HSSF.Util

Namespace Microsoft.Office.Interop.Excel
    Friend Module XlColor
        Public Function ToRgb(bgr As Integer) As Byte()
            Return {CByte(bgr And &HFF), CByte((bgr >> 8) And &HFF), CByte((bgr >> 16) And &HFF)}
        End Function
        Public Function ToBgr(rgb As Byte()) As Integer
            If rgb Is Nothing OrElse rgb.Length < 3 Then Return 0
            Dim o = If(rgb.Length = 4, 1, 0)
            Return rgb(o) Or (CInt(rgb(o + 1)) << 8) Or (CInt(rgb(o + 2)) << 16)
        End Function
        ''' <summary>Excel's ColorIndex n is palette entry n+7 of the 56-colour default palette.</summary>
        Public Function IndexToBgr(index As Integer) As Integer
            Dim c As HSSFColor = Nothing
            If HSSFColor.GetIndexHash().TryGetValue(index + 7, c) Then
                Dim t = c.GetTriplet()
                Return t(0) Or (t(1) << 8) Or (t(2) << 16)
            End If
            Return 0
        End Function
        Public Function BgrToIndex(bgr As Integer) As Integer
            Dim best = 1, dist = Integer.MaxValue
            For i = 1 To 56
                Dim x = IndexToBgr(i)
                Dim d = Math.Abs((x And &HFF) - (bgr And &HFF)) + Math.Abs(((x >> 8) And &HFF) - ((bgr >> 8) And &HFF)) + Math.Abs(((x >> 16) And &HFF) - ((bgr >> 16) And &HFF))
                If d < dist Then dist = d : best = i
            Next
            Return best
        End Function
        ''' <summary>The palette index nearest to a colour, for .xls styles.</summary>
        Public Function HssfIndex(bgr As Integer) As Short
            Return CShort(BgrToIndex(bgr) + 7)
        End Function
    End Module

    Public Class Interior
        Private ReadOnly _r As Impl.Range
        Friend Sub New(r As Impl.Range)
            _r = r
        End Sub
        ''' <summary>Fill colour; 16777215 (white) when the cell has no fill, as Excel answers.</summary>
        Public Property Color As Object
            Get
                Dim st = _r.FirstStyle()
                If Pattern = XlPattern.xlPatternNone Then Return 16777215.0
                If TypeOf st Is XSSFCellStyle Then
                    Dim c = DirectCast(st, XSSFCellStyle).FillForegroundXSSFColor
                    If c IsNot Nothing AndAlso c.RGB IsNot Nothing Then Return CDbl(XlColor.ToBgr(c.RGB))
                End If
                Return CDbl(XlColor.IndexToBgr(st.FillForegroundColor - 7))
            End Get
            Set(value As Object)
                Dim bgr = CInt(value)
                _r.ApplyStyle("fill:" & bgr, Sub(st)
                                                 st.FillPattern = FillPattern.SolidForeground
                                                 If TypeOf st Is XSSFCellStyle Then
                                                     DirectCast(st, XSSFCellStyle).SetFillForegroundColor(New XSSFColor(XlColor.ToRgb(bgr)))
                                                 Else
                                                     st.FillForegroundColor = XlColor.HssfIndex(bgr)
                                                 End If
                                             End Sub)
            End Set
        End Property
        Public Property ColorIndex As Object
            Get
                If Pattern = XlPattern.xlPatternNone Then Return CInt(XlColorIndex.xlColorIndexNone)
                Return XlColor.BgrToIndex(CInt(Color))
            End Get
            Set(value As Object)
                Dim i = CInt(value)
                If i = XlColorIndex.xlColorIndexNone OrElse i = XlColorIndex.xlColorIndexAutomatic Then
                    Pattern = XlPattern.xlPatternNone
                Else
                    Color = XlColor.IndexToBgr(i)
                End If
            End Set
        End Property
        Public Property Pattern As Object
            Get
                ' A fill without a pattern type (<patternFill/>, as programs other than Excel write it) is no fill; NPOI throws on it.
                Try
                    ' Reads back only none or solid, so a cell with, say, a gray pattern reports
                    ' xlPatternSolid here, while Excel reports that pattern.
                    Return If(_r.FirstStyle().FillPattern = FillPattern.NoFill, CInt(XlPattern.xlPatternNone), CInt(XlPattern.xlPatternSolid))
                Catch ex As InvalidOperationException
                    Return CInt(XlPattern.xlPatternNone)
                End Try
            End Get
            Set(value As Object)
                ' Only the choice between no fill and a fill is kept. Any other pattern gives a
                ' solid fill, or leaves an existing fill as it is, whereas Excel applies the named
                ' pattern.
                If CInt(value) = XlPattern.xlPatternNone Then
                    _r.ApplyStyle("nofill", Sub(st) st.FillPattern = FillPattern.NoFill)
                ElseIf Pattern = XlPattern.xlPatternNone Then
                    _r.ApplyStyle("solid", Sub(st) st.FillPattern = FillPattern.SolidForeground)
                End If
            End Set
        End Property
        ''' <summary>
        ''' These four properties are only stored on this object: setting them changes no cell,
        ''' unlike Excel, where they recolour or tint the fill.
        ''' </summary>
        Public Property ThemeColor As Object
        Public Property TintAndShade As Object = 0
        Public Property PatternColorIndex As Object = XlColorIndex.xlColorIndexAutomatic
        Public Property PatternTintAndShade As Object = 0
    End Class

    Public Class Font
        Private ReadOnly _r As Impl.Range
        Private ReadOnly _start, _len As Integer
        ''' <summary>start = 0: the cells' font; else characters start..start+len-1 of the first cell's text.</summary>
        Friend Sub New(r As Impl.Range, start As Integer, len As Integer)
            _r = r
            _start = start
            _len = len
        End Sub
        Private ReadOnly Property Book As WorkbookClass
            Get
                Return _r.Ws.WB
            End Get
        End Property
        Private Function Current() As IFont
            Dim st = _r.FirstStyle()
            Dim f = st.GetFont(Book.Book)
            If _start > 0 Then
                Dim ce = _r.Ws.GetCell(_r.Row, _r.Column)
                If ce IsNot Nothing AndAlso ce.CellType = CellType.String AndAlso TypeOf ce.RichStringCellValue Is XSSFRichTextString Then
                    Dim rf = DirectCast(ce.RichStringCellValue, XSSFRichTextString).GetFontAtIndex(_start - 1)
                    If rf IsNot Nothing Then Return rf
                End If
            End If
            Return f
        End Function
        Private Sub Apply(key As String, modify As Action(Of IFont))
            If _start = 0 Then
                _r.ApplyStyle("font:" & key, Sub(st)
                                                 Dim nf = Book.DeriveFont(st.GetFont(Book.Book), key, modify)
                                                 st.SetFont(nf)
                                             End Sub)
                Return
            End If
            Dim ce = _r.Ws.GetCell(_r.Row, _r.Column)
            If ce Is Nothing OrElse ce.CellType <> CellType.String Then Return
            Dim rs = ce.RichStringCellValue
            Dim e = If(_len < 0, rs.Length, Math.Min(rs.Length, _start - 1 + _len))
            If _start - 1 >= e Then Return
            rs.ApplyFont(_start - 1, e, Book.DeriveFont(Current(), key, modify))
            ce.SetCellValue(rs)
        End Sub
        Public Property Name As Object
            Get
                Return Current().FontName
            End Get
            Set(value As Object)
                Apply("name:" & CStr(value), Sub(f) f.FontName = CStr(value))
            End Set
        End Property
        Public Property Size As Object
            Get
                Return Current().FontHeightInPoints
            End Get
            Set(value As Object)
                Apply("size:" & CDbl(value), Sub(f) f.FontHeightInPoints = CDbl(value))
            End Set
        End Property
        Public Property Bold As Object
            Get
                Return Current().IsBold
            End Get
            Set(value As Object)
                Apply("bold:" & CBool(value), Sub(f) f.IsBold = CBool(value))
            End Set
        End Property
        Public Property Italic As Object
            Get
                Return Current().IsItalic
            End Get
            Set(value As Object)
                Apply("italic:" & CBool(value), Sub(f) f.IsItalic = CBool(value))
            End Set
        End Property
        Public Property Strikethrough As Object
            Get
                Return Current().IsStrikeout
            End Get
            Set(value As Object)
                Apply("strike:" & CBool(value), Sub(f) f.IsStrikeout = CBool(value))
            End Set
        End Property
        Public Property Superscript As Object
            Get
                Return Current().TypeOffset = FontSuperScript.Super
            End Get
            Set(value As Object)
                Apply("sup:" & CBool(value), Sub(f) f.TypeOffset = If(CBool(value), FontSuperScript.Super, FontSuperScript.None))
            End Set
        End Property
        Public Property Subscript As Object
            Get
                Return Current().TypeOffset = FontSuperScript.Sub
            End Get
            Set(value As Object)
                Apply("sub:" & CBool(value), Sub(f) f.TypeOffset = If(CBool(value), FontSuperScript.Sub, FontSuperScript.None))
            End Set
        End Property
        Public Property Underline As Object
            Get
                Select Case Current().Underline
                    Case FontUnderlineType.Single : Return CInt(XlUnderlineStyle.xlUnderlineStyleSingle)
                    Case FontUnderlineType.Double : Return CInt(XlUnderlineStyle.xlUnderlineStyleDouble)
                    Case Else : Return CInt(XlUnderlineStyle.xlUnderlineStyleNone)
                End Select
            End Get
            Set(value As Object)
                ' Only single and double map to NPOI underlines; any other style, such as Excel's
                ' accounting underlines, removes the underline here.
                Dim u = If(TypeOf value Is Boolean, If(CBool(value), 2, -4142), CInt(value))
                Apply("u:" & u, Sub(f) f.Underline = If(u = XlUnderlineStyle.xlUnderlineStyleSingle, FontUnderlineType.Single, If(u = XlUnderlineStyle.xlUnderlineStyleDouble, FontUnderlineType.Double, FontUnderlineType.None)))
            End Set
        End Property
        Public Property Color As Object
            Get
                Dim f = Current()
                If TypeOf f Is XSSFFont AndAlso DirectCast(f, XSSFFont).GetXSSFColor()?.RGB IsNot Nothing Then Return CDbl(XlColor.ToBgr(DirectCast(f, XSSFFont).GetXSSFColor().RGB))
                Return If(f.Color = IndexedColors.Automatic.Index OrElse f.Color = 0 OrElse f.Color = 8, 0.0, CDbl(XlColor.IndexToBgr(f.Color - 7)))
            End Get
            Set(value As Object)
                Dim bgr = CInt(value)
                Apply("color:" & bgr, Sub(f)
                                          If TypeOf f Is XSSFFont Then DirectCast(f, XSSFFont).SetColor(New XSSFColor(XlColor.ToRgb(bgr))) Else f.Color = XlColor.HssfIndex(bgr)
                                      End Sub)
            End Set
        End Property
        Public Property ColorIndex As Object
            Get
                Return XlColor.BgrToIndex(CInt(Color))
            End Get
            Set(value As Object)
                ' Values of zero or below are ignored, so xlColorIndexAutomatic leaves the font
                ' colour unchanged, whereas Excel resets it to automatic.
                If CInt(value) > 0 Then Color = XlColor.IndexToBgr(CInt(value))
            End Set
        End Property
        Public Property FontStyle As Object
            Get
                Return If(CBool(Bold), If(CBool(Italic), "Bold Italic", "Bold"), If(CBool(Italic), "Italic", "Regular"))
            End Get
            Set(value As Object)
                Dim s = CStr(value).ToLowerInvariant()
                Bold = s.Contains("bold")
                Italic = s.Contains("italic")
            End Set
        End Property
        ''' <summary>
        ''' Stored only: setting these changes no font in the workbook, unlike Excel.
        ''' </summary>
        Public Property ThemeColor As Object
        Public Property ThemeFont As Object
        Public Property TintAndShade As Object = 0
        Public Property OutlineFont As Object = False
        Public Property Shadow As Object = False
    End Class

    Public Class Characters
        Private ReadOnly _r As Impl.Range
        Private ReadOnly _start, _len As Integer
        Friend Sub New(r As Impl.Range, start As Integer, len As Integer)
            _r = r
            _start = start
            _len = len
        End Sub
        Public ReadOnly Property Font As Font
            Get
                Return New Font(_r, _start, _len)
            End Get
        End Property
        Public Property Text As String
            Get
                Dim t = CStr(_r.Text)
                If _start > t.Length Then Return ""
                Return If(_len < 0, t.Substring(_start - 1), t.Substring(_start - 1, Math.Min(_len, t.Length - _start + 1)))
            End Get
            Set(value As String)
                Dim t = CStr(_r.Text)
                Dim s = Math.Min(_start - 1, t.Length)
                _r.Value = "'" & t.Substring(0, s) & value & t.Substring(Math.Min(t.Length, s + If(_len < 0, t.Length, _len)))
            End Set
        End Property
        Public ReadOnly Property Count As Integer
            Get
                Return Text.Length
            End Get
        End Property
        Public Sub Delete()
            Text = ""
        End Sub
    End Class

    Public Class Borders
        Implements IEnumerable
        Private ReadOnly _r As Impl.Range
        Friend Sub New(r As Impl.Range)
            _r = r
        End Sub
        Default Public ReadOnly Property Item(Index As XlBordersIndex) As Border
            Get
                Return New Border(_r, {Index})
            End Get
        End Property
        Private ReadOnly Property All As Border
            Get
                Return New Border(_r, {XlBordersIndex.xlEdgeLeft, XlBordersIndex.xlEdgeTop, XlBordersIndex.xlEdgeBottom, XlBordersIndex.xlEdgeRight, XlBordersIndex.xlInsideVertical, XlBordersIndex.xlInsideHorizontal})
            End Get
        End Property
        Public Property LineStyle As Object
            Get
                ' Reads the left edge alone, since it is the first index of All, whereas Excel
                ' returns Null when the sides of the range differ.
                Return All.LineStyle
            End Get
            Set(value As Object)
                All.LineStyle = value
            End Set
        End Property
        Public Property Weight As Object
            Get
                Return All.Weight
            End Get
            Set(value As Object)
                All.Weight = value
            End Set
        End Property
        Public Property Color As Object
            Get
                Return All.Color
            End Get
            Set(value As Object)
                All.Color = value
            End Set
        End Property
        Public Property ColorIndex As Object
            Get
                Return All.ColorIndex
            End Get
            Set(value As Object)
                All.ColorIndex = value
            End Set
        End Property
        ''' <summary>
        ''' Stored only; setting it tints no border, unlike Excel.
        ''' </summary>
        Public Property TintAndShade As Object = 0
        Public ReadOnly Property Count As Integer = 6
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return {XlBordersIndex.xlEdgeLeft, XlBordersIndex.xlEdgeTop, XlBordersIndex.xlEdgeBottom, XlBordersIndex.xlEdgeRight}.Select(Function(i) Item(i)).GetEnumerator()
        End Function
    End Class

    ''' <summary>One border line kind of a range: edges apply to the outline cells only, insides to the cells within.</summary>
    Public Class Border
        Private ReadOnly _r As Impl.Range
        Private ReadOnly _which As XlBordersIndex()
        Private _weight As Integer = XlBorderWeight.xlThin
        Private _style As Integer = XlLineStyle.xlContinuous
        Friend Sub New(r As Impl.Range, which As XlBordersIndex())
            _r = r
            _which = which
            Dim bs = SideOf(EdgeStyle(which(0)), which(0))
            If bs <> BorderStyle.None Then
                _style = StyleOf(bs)
                _weight = WeightOf(bs)
            End If
        End Sub
        ''' <summary>The style of the cell that carries the edge: bottom and right edges sit on the last row/column.</summary>
        Private Function EdgeStyle(i As XlBordersIndex) As ICellStyle
            Dim a = _r.AreaList(0)
            Dim r = If(i = XlBordersIndex.xlEdgeBottom, a.R2, a.R1), c = If(i = XlBordersIndex.xlEdgeRight, a.C2, a.C1)
            Return New Impl.Range(_r.Ws, New Area(r, c, r, c)).FirstStyle()
        End Function
        Private Shared Function SideOf(st As ICellStyle, i As XlBordersIndex) As BorderStyle
            Select Case i
                Case XlBordersIndex.xlEdgeLeft, XlBordersIndex.xlInsideVertical : Return st.BorderLeft
                Case XlBordersIndex.xlEdgeRight : Return st.BorderRight
                Case XlBordersIndex.xlEdgeTop, XlBordersIndex.xlInsideHorizontal : Return st.BorderTop
                Case XlBordersIndex.xlEdgeBottom : Return st.BorderBottom
                Case Else : Return st.BorderDiagonalLineStyle
            End Select
        End Function
        Private Shared Function StyleOf(b As BorderStyle) As Integer
            Select Case b
                Case BorderStyle.None : Return XlLineStyle.xlLineStyleNone
                Case BorderStyle.Dashed, BorderStyle.MediumDashed : Return XlLineStyle.xlDash
                Case BorderStyle.Dotted, BorderStyle.Hair : Return XlLineStyle.xlDot
                Case BorderStyle.Double : Return XlLineStyle.xlDouble
                Case BorderStyle.DashDot, BorderStyle.MediumDashDot : Return XlLineStyle.xlDashDot
                Case BorderStyle.DashDotDot, BorderStyle.MediumDashDotDot : Return XlLineStyle.xlDashDotDot
                Case BorderStyle.SlantedDashDot : Return XlLineStyle.xlSlantDashDot
                Case Else : Return XlLineStyle.xlContinuous
            End Select
        End Function
        Private Shared Function WeightOf(b As BorderStyle) As Integer
            Select Case b
                Case BorderStyle.Hair : Return XlBorderWeight.xlHairline
                Case BorderStyle.Medium, BorderStyle.MediumDashed, BorderStyle.MediumDashDot, BorderStyle.MediumDashDotDot : Return XlBorderWeight.xlMedium
                Case BorderStyle.Thick : Return XlBorderWeight.xlThick
                Case Else : Return XlBorderWeight.xlThin
            End Select
        End Function
        Private Shared Function ToNpoi(style As Integer, weight As Integer) As BorderStyle
            Dim medium = weight = XlBorderWeight.xlMedium OrElse weight = XlBorderWeight.xlThick
            Select Case style
                Case XlLineStyle.xlLineStyleNone, XlConstantsNone : Return BorderStyle.None
                Case XlLineStyle.xlDash : Return If(medium, BorderStyle.MediumDashed, BorderStyle.Dashed)
                Case XlLineStyle.xlDot : Return BorderStyle.Dotted
                Case XlLineStyle.xlDouble : Return BorderStyle.Double
                Case XlLineStyle.xlDashDot : Return If(medium, BorderStyle.MediumDashDot, BorderStyle.DashDot)
                Case XlLineStyle.xlDashDotDot : Return If(medium, BorderStyle.MediumDashDotDot, BorderStyle.DashDotDot)
                Case XlLineStyle.xlSlantDashDot : Return BorderStyle.SlantedDashDot
                Case Else
                    Select Case weight
                        Case XlBorderWeight.xlHairline : Return BorderStyle.Hair
                        Case XlBorderWeight.xlMedium : Return BorderStyle.Medium
                        Case XlBorderWeight.xlThick : Return BorderStyle.Thick
                        Case Else : Return BorderStyle.Thin
                    End Select
            End Select
        End Function
        Private Const XlConstantsNone As Integer = -4142

        ''' <summary>Sets the line on the sides the border index names, for each cell of each area.</summary>
        Private Sub Draw(bs As BorderStyle, Optional bgr As Integer = -1)
            For Each a In _r.AreaList
                For Each w In _which
                    For Each p In New Impl.Range(_r.Ws, a).CellRC().ToList()
                        Dim r = p(0), c = p(1)
                        Dim sides As New List(Of String)
                        Select Case w
                            Case XlBordersIndex.xlEdgeLeft : If c = a.C1 Then sides.Add("L")
                            Case XlBordersIndex.xlEdgeRight : If c = a.C2 Then sides.Add("R")
                            Case XlBordersIndex.xlEdgeTop : If r = a.R1 Then sides.Add("T")
                            Case XlBordersIndex.xlEdgeBottom : If r = a.R2 Then sides.Add("B")
                            Case XlBordersIndex.xlInsideVertical : If c > a.C1 Then sides.Add("L")
                                If c < a.C2 Then sides.Add("R")
                            Case XlBordersIndex.xlInsideHorizontal : If r > a.R1 Then sides.Add("T")
                                If r < a.R2 Then sides.Add("B")
                            Case Else : sides.Add(If(w = XlBordersIndex.xlDiagonalDown, "D", "U"))
                        End Select
                        If sides.Count = 0 Then Continue For
                        Dim cell As New Impl.Range(_r.Ws, New Area(r, c, r, c))
                        Dim key = "b:" & String.Join("", sides) & ":" & CInt(bs) & ":" & bgr
                        cell.ApplyStyle(key, Sub(st)
                                                 For Each s In sides
                                                     Select Case s
                                                         Case "L" : st.BorderLeft = bs
                                                         Case "R" : st.BorderRight = bs
                                                         Case "T" : st.BorderTop = bs
                                                         Case "B" : st.BorderBottom = bs
                                                         Case Else
                                                             st.BorderDiagonalLineStyle = bs
                                                             st.BorderDiagonal = If(bs = BorderStyle.None, BorderDiagonal.None, If(s = "D", BorderDiagonal.Backward, BorderDiagonal.Forward))
                                                     End Select
                                                     If bgr >= 0 Then SetSideColor(st, s, bgr)
                                                 Next
                                             End Sub)
                    Next
                Next
            Next
        End Sub
        Private Shared Sub SetSideColor(st As ICellStyle, side As String, bgr As Integer)
            Dim x = TryCast(st, XSSFCellStyle)
            Dim idx = XlColor.HssfIndex(bgr)
            Select Case side
                Case "L" : If x IsNot Nothing Then x.SetLeftBorderColor(New XSSFColor(XlColor.ToRgb(bgr))) Else st.LeftBorderColor = idx
                Case "R" : If x IsNot Nothing Then x.SetRightBorderColor(New XSSFColor(XlColor.ToRgb(bgr))) Else st.RightBorderColor = idx
                Case "T" : If x IsNot Nothing Then x.SetTopBorderColor(New XSSFColor(XlColor.ToRgb(bgr))) Else st.TopBorderColor = idx
                Case "B" : If x IsNot Nothing Then x.SetBottomBorderColor(New XSSFColor(XlColor.ToRgb(bgr))) Else st.BottomBorderColor = idx
            End Select
        End Sub
        Public Property LineStyle As Object
            Get
                Return StyleOf(SideOf(EdgeStyle(_which(0)), _which(0)))
            End Get
            Set(value As Object)
                _style = CInt(value)
                Draw(ToNpoi(_style, _weight))
            End Set
        End Property
        Public Property Weight As Object
            Get
                Return WeightOf(SideOf(EdgeStyle(_which(0)), _which(0)))
            End Get
            Set(value As Object)
                _weight = CInt(value)
                If _style = XlLineStyle.xlLineStyleNone Then _style = XlLineStyle.xlContinuous
                Draw(ToNpoi(_style, _weight))
            End Set
        End Property
        Public Property Color As Object
            Get
                ' Always 0 (black) here, whatever colour the border has; Excel returns the
                ' border's actual colour.
                Return 0.0
            End Get
            Set(value As Object)
                Draw(ToNpoi(_style, _weight), CInt(value))
            End Set
        End Property
        Public Property ColorIndex As Object
            Get
                ' Always xlColorIndexAutomatic here, whereas Excel reports the palette index of
                ' the border's colour.
                Return CInt(XlColorIndex.xlColorIndexAutomatic)
            End Get
            Set(value As Object)
                ' Values of zero or below are ignored, so automatic or none leaves the border
                ' colour as it is.
                If CInt(value) > 0 Then Color = XlColor.IndexToBgr(CInt(value))
            End Set
        End Property
        ''' <summary>
        ''' Stored only: neither property changes how a border is drawn, unlike Excel.
        ''' </summary>
        Public Property TintAndShade As Object = 0
        Public Property ThemeColor As Object
    End Class

    ''' <summary>
    ''' Excel's Style also carries font, fill, borders and number format; here it holds a name only,
    ''' and a workbook starts with just Normal instead of Excel's built-in styles.
    ''' </summary>
    Public Class Style
        Public Property Name As String = "Normal"
    End Class

    Public Class Styles
        Implements IEnumerable
        Private ReadOnly _items As New List(Of Style) From {New Style}
        Default Public ReadOnly Property Item(Index As Object) As Style
            Get
                ' An unknown name yields the first style (Normal) here, whereas Excel raises an
                ' error.
                If TypeOf Index Is String Then Return If(_items.Find(Function(s) s.Name = CStr(Index)), _items(0))
                Return _items(CInt(Index) - 1)
            End Get
        End Property
        Public ReadOnly Property Count As Integer
            Get
                Return _items.Count
            End Get
        End Property
        ''' <summary>
        ''' BasedOn is ignored, and a name already in the list is added again; Excel copies the
        ''' format of a BasedOn range and rejects a duplicate name.
        ''' </summary>
        Public Function Add(Name As String, Optional BasedOn As Object = Nothing) As Style
            Dim s As New Style With {.Name = Name}
            _items.Add(s)
            Return s
        End Function
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _items.GetEnumerator()
        End Function
    End Class
End Namespace
