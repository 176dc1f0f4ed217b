' Stand-in for Excel's smaller objects the suite calls: Areas, Comment(s), Hyperlink(s), Name(s), Shape(s) and
' Pictures, charts (kept in memory, not drawn), WorksheetFunction, PivotTables, ListObjects, Sort, AutoFilter,
' AddIns, dialogs, page setup. Comments, hyperlinks, names and pictures are stored in the NPOI workbook.
Imports System.Runtime.InteropServices
Imports NPOI.SS.UserModel
Imports Microsoft.Office.Core

Namespace Microsoft.Office.Interop.Excel
    ''' <summary>A read-only list the suite indexes from 1 and enumerates.</summary>
    Public MustInherit Class XlList(Of T)
        Implements IEnumerable
        Protected MustOverride Function Items() As IList(Of T)
        Public ReadOnly Property Count As Integer
            Get
                Return Items().Count
            End Get
        End Property
        ' As in Excel's type library: Item is a method (C# calls .Item(i)) and _Default the default property.
        Default Public ReadOnly Property _Default(Index As Object) As T
            Get
                Return Item(Index)
            End Get
        End Property
        Public Function Item(Index As Object) As T
            If TypeOf Index Is String Then Return ByName(CStr(Index))
            Dim i = CInt(Index)
            If i < 1 OrElse i > Items().Count Then Throw New COMException("The index into the specified collection is out of bounds.")
            Return Items()(i - 1)
        End Function
        Protected Overridable Function ByName(name As String) As T
            Throw New COMException("The item with the specified name wasn't found.")
        End Function
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Items().ToArray().GetEnumerator()
        End Function
    End Class

    Public Class Areas
        Inherits XlList(Of Range)
        Private ReadOnly _items As List(Of Range)
        Friend Sub New(items As IEnumerable(Of Impl.Range))
            _items = items.Cast(Of Range)().ToList()
        End Sub
        Protected Overrides Function Items() As IList(Of Range)
            Return _items
        End Function
    End Class

    Public Class Comment
        Private ReadOnly _ws As Impl.Worksheet
        Private ReadOnly _cell As ICell
        Friend Sub New(ws As Impl.Worksheet, cell As ICell)
            _ws = ws
            _cell = cell
        End Sub
        Public ReadOnly Property Parent As Range
            Get
                Return New Impl.Range(_ws, New Area(_cell.RowIndex + 1, _cell.ColumnIndex + 1, _cell.RowIndex + 1, _cell.ColumnIndex + 1))
            End Get
        End Property
        Public ReadOnly Property Author As String
            Get
                Return _cell.CellComment?.Author
            End Get
        End Property
        Public Property Visible As Boolean
            Get
                Return _cell.CellComment.Visible
            End Get
            Set(value As Boolean)
                _cell.CellComment.Visible = value
            End Set
        End Property
        ''' <summary>Reads the text, or writes it (Start: insert position; Overwrite: replace from there).</summary>
        Public Function Text(Optional NewText As Object = Nothing, Optional Start As Object = Nothing, Optional Overwrite As Object = Nothing) As String
            Dim cm = _cell.CellComment
            Dim cur = If(cm.String?.String, "")
            If Not IsNone(NewText) Then
                Dim t = CStr(NewText)
                If Not IsNone(Start) Then
                    Dim s = Math.Min(CInt(Start) - 1, cur.Length)
                    ' When Start is given and Overwrite is left out, the text after Start is
                    ' dropped as if Overwrite were True. Excel's Comment.Text defaults Overwrite
                    ' to False and inserts the new text at Start.
                    t = cur.Substring(0, s) & t & If(IsNone(Overwrite) OrElse CBool(Overwrite), "", cur.Substring(s))
                End If
                cm.String = _ws.WB.Book.GetCreationHelper().CreateRichTextString(t)
                cur = t
            End If
            Return cur
        End Function
        ''' <summary>The comment's box, one per comment: its size and fill (a picture) are kept while the comment stands.</summary>
        Public ReadOnly Property Shape As Shape
            Get
                Dim key = Parent.Address(False, False), s As Shape = Nothing
                If _ws.CommentShapes.TryGetValue(key, s) Then Return s
                s = New Shape(_ws) With {.Name = "Comment " & key, .Type = MsoShapeType.msoComment, .Left = CDbl(Parent.Left) + CDbl(Parent.Width), .Top = CDbl(Parent.Top), .Width = 108, .Height = 60}
                _ws.CommentShapes(key) = s
                Return s
            End Get
        End Property
        Public Sub Delete()
            _cell.RemoveCellComment()
        End Sub
        Public Function [Next]() As Comment
            Dim all = New Comments(_ws).Cast(Of Comment)().ToList()
            Dim i = all.FindIndex(Function(c) c._cell Is _cell)
            Return If(i >= 0 AndAlso i + 1 < all.Count, all(i + 1), Nothing)
        End Function
    End Class

    Public Class Comments
        Inherits XlList(Of Comment)
        Private ReadOnly _ws As Impl.Worksheet
        Friend Sub New(ws As Impl.Worksheet)
            _ws = ws
        End Sub
        Protected Overrides Function Items() As IList(Of Comment)
            Dim list As New List(Of Comment)
            For Each row As IRow In _ws.Sh
                For Each ce In row.Cells
                    If ce.CellComment IsNot Nothing Then list.Add(New Comment(_ws, ce))
                Next
            Next
            Return list
        End Function
    End Class

    Public Class Hyperlink
        Private ReadOnly _ws As Impl.Worksheet
        Private ReadOnly _cell As ICell
        Private ReadOnly _link As IHyperlink
        Friend Sub New(ws As Impl.Worksheet, cell As ICell)
            _ws = ws
            _cell = cell
        End Sub
        ''' <summary>A shape's link, kept with the shape rather than in a cell.</summary>
        Friend Sub New(ws As Impl.Worksheet, link As IHyperlink)
            _ws = ws
            _link = link
        End Sub
        ''' <summary>0 for a link anchored on a cell range, 1 for one on a shape.</summary>
        Public ReadOnly Property Type As Integer
            Get
                Return If(_cell Is Nothing, 1, 0)
            End Get
        End Property
        Private ReadOnly Property H As IHyperlink
            Get
                Return If(_cell Is Nothing, _link, _cell.Hyperlink)
            End Get
        End Property
        Public ReadOnly Property Parent As Range
            Get
                Return New Impl.Range(_ws, New Area(_cell.RowIndex + 1, _cell.ColumnIndex + 1, _cell.RowIndex + 1, _cell.ColumnIndex + 1))
            End Get
        End Property
        Public ReadOnly Property Range As Range
            Get
                Return Parent
            End Get
        End Property
        ''' <summary>The target outside the workbook (file or URL); "" for a link inside it.</summary>
        Public Property Address As String
            Get
                Dim h = Me.H
                Return If(h Is Nothing OrElse h.Type = HyperlinkType.Document, "", h.Address)
            End Get
            Set(value As String)
                ' As Excel, an address given to a link inside the workbook makes it a link to that file.
                If _cell IsNot Nothing AndAlso H.Type = HyperlinkType.Document AndAlso value <> "" Then
                    _cell.RemoveHyperlink()
                    _cell.Hyperlink = _ws.WB.Book.GetCreationHelper().CreateHyperlink(HyperlinkType.File)
                End If
                H.Address = value
            End Set
        End Property
        Public Property SubAddress As String
            Get
                Dim h = Me.H
                Return If(h IsNot Nothing AndAlso h.Type = HyperlinkType.Document, h.Address, "")
            End Get
            Set(value As String)
                H.Address = value
            End Set
        End Property
        Public Property ScreenTip As String
            Get
                Return If(H?.Label, "")
            End Get
            Set(value As String)
                H.Label = value
            End Set
        End Property
        Public Property TextToDisplay As String
            Get
                Return CStr(Parent.Text)
            End Get
            Set(value As String)
                Parent.Value = value
            End Set
        End Property
        Public Sub Delete()
            _cell.RemoveHyperlink()
        End Sub
        ''' <summary>
        ''' All five arguments are ignored here, so NewWindow True has no effect, whereas Excel then
        ''' displays the target in a new window.
        ''' </summary>
        Public Sub Follow(Optional NewWindow As Object = Nothing, Optional AddHistory As Object = Nothing, Optional ExtraInfo As Object = Nothing, Optional Method As Object = Nothing, Optional HeaderInfo As Object = Nothing)
            If SubAddress <> "" Then
                _ws.RangeOf(SubAddress, Nothing).Select()
            Else
                Process.Start(Address)
            End If
        End Sub
    End Class

    Public Class Hyperlinks
        Inherits XlList(Of Hyperlink)
        Private ReadOnly _ws As Impl.Worksheet
        Private ReadOnly _r As Impl.Range
        Friend Sub New(ws As Impl.Worksheet, r As Impl.Range)
            _ws = ws
            _r = r
        End Sub
        Protected Overrides Function Items() As IList(Of Hyperlink)
            Dim list As New List(Of Hyperlink)
            For Each row As IRow In _ws.Sh
                For Each ce In row.Cells
                    If ce.Hyperlink Is Nothing Then Continue For
                    If _r IsNot Nothing AndAlso Not _r.AreaList.Any(Function(a) a.Contains(ce.RowIndex + 1, ce.ColumnIndex + 1)) Then Continue For
                    list.Add(New Hyperlink(_ws, ce))
                Next
            Next
            Return list
        End Function
        ''' <summary>Links the top-left cell of Anchor to Address (file/URL) or SubAddress (a place in the workbook).</summary>
        Public Function Add(Anchor As Object, Address As String, Optional SubAddress As Object = Nothing, Optional ScreenTip As Object = Nothing, Optional TextToDisplay As Object = Nothing) As Object
            Dim shp = TryCast(Anchor, Shape)
            Dim ws = If(shp IsNot Nothing, shp.Ws, DirectCast(Anchor, Impl.Range).Ws)
            Dim internal = String.IsNullOrEmpty(Address) AndAlso Not IsNone(SubAddress)
            Dim h = ws.WB.Book.GetCreationHelper().CreateHyperlink(If(internal, HyperlinkType.Document, If(Address.Contains("://") OrElse Address.StartsWith("mailto:"), HyperlinkType.Url, HyperlinkType.File)))
            h.Address = If(internal, CStr(SubAddress), Address & If(IsNone(SubAddress) OrElse CStr(SubAddress) = "", "", "#" & CStr(SubAddress)))
            If Not IsNone(ScreenTip) Then h.Label = CStr(ScreenTip)
            If shp IsNot Nothing Then
                shp.Hyperlink = New Hyperlink(ws, h)
                Return shp.Hyperlink
            End If
            Dim r = DirectCast(Anchor, Impl.Range)
            Dim ce = r.Ws.GetCell(r.Row, r.Column, True)
            ce.Hyperlink = h
            If Not IsNone(TextToDisplay) Then
                r.WriteCell(r.Row, r.Column, CStr(TextToDisplay))
            ElseIf Impl.Range.IsBlank(ce) Then
                ce.SetCellValue(If(internal, CStr(SubAddress), Address))
            End If
            Return New Hyperlink(r.Ws, ce)
        End Function
        Public Sub Delete()
            For Each h As Hyperlink In Me
                h.Delete()
            Next
        End Sub
    End Class

    Public Class Name
        Private ReadOnly _wb As WorkbookClass
        Friend ReadOnly N As IName
        Friend Sub New(wb As WorkbookClass, n As IName)
            _wb = wb
            Me.N = n
        End Sub
        Public Property Name As String
            Get
                Return N.NameName
            End Get
            Set(value As String)
                N.NameName = value
            End Set
        End Property
        Public Property RefersTo As Object
            Get
                Return "=" & N.RefersToFormula
            End Get
            Set(value As Object)
                N.RefersToFormula = CStr(value).TrimStart("="c)
            End Set
        End Property
        Public ReadOnly Property RefersToRange As Impl.Range
            Get
                Dim f = N.RefersToFormula
                Dim sheet = ""
                Dim refText = XlAddr.SplitSheet(f, sheet)
                Dim ws = If(_wb.SheetByName(sheet), _wb.ActiveWs)
                Return ws.RangeOf(refText.Replace("$", ""), Nothing)
            End Get
        End Property
        ''' <summary>
        ''' Setting Visible does nothing here, and reading it only reports whether the name is not a
        ''' function name. In Excel, Visible False hides the name and the property reads back what
        ''' was set.
        ''' </summary>
        Public Property Visible As Boolean
            Get
                Return Not N.IsFunctionName
            End Get
            Set(value As Boolean)
            End Set
        End Property
        Public ReadOnly Property Value As String
            Get
                Return CStr(RefersTo)
            End Get
        End Property
        Public Sub Delete()
            _wb.Book.RemoveName(N)
        End Sub
    End Class

    Public Class Names
        Inherits XlList(Of Name)
        Private ReadOnly _wb As WorkbookClass
        Friend Sub New(wb As WorkbookClass)
            _wb = wb
        End Sub
        Protected Overrides Function Items() As IList(Of Name)
            Return _wb.Book.GetAllNames().Select(Function(n) New Name(_wb, n)).ToList()
        End Function
        Protected Overrides Function ByName(name As String) As Name
            Return If(Find(name, Nothing), MyBase.ByName(name))
        End Function
        Friend Function Find(text As String, ws As Impl.Worksheet) As Name
            Dim n = _wb.Book.GetAllNames().FirstOrDefault(Function(x) String.Equals(x.NameName, text, StringComparison.OrdinalIgnoreCase))
            Return If(n Is Nothing, Nothing, New Name(_wb, n))
        End Function
        Friend Function NameFor(r As Impl.Range) As Name
            Dim addr = r.Address()
            For Each n As Name In Me
                Try
                    If n.RefersToRange.Ws Is r.Ws AndAlso n.RefersToRange.Address() = addr Then Return n
                Catch
                End Try
            Next
            Return Nothing
        End Function
        ''' <summary>
        ''' Only Name and RefersTo (text or a range) are used. Visible, MacroType, ShortcutKey,
        ''' Category and the Local and R1C1 forms are ignored, whereas Excel honours them: Visible
        ''' False hides the name, and RefersToR1C1 can supply the target instead of RefersTo.
        ''' </summary>
        Public Function Add(Optional Name As Object = Nothing, Optional RefersTo As Object = Nothing, Optional Visible As Object = Nothing, Optional MacroType As Object = Nothing, Optional ShortcutKey As Object = Nothing, Optional Category As Object = Nothing, Optional NameLocal As Object = Nothing, Optional RefersToLocal As Object = Nothing, Optional CategoryLocal As Object = Nothing, Optional RefersToR1C1 As Object = Nothing, Optional RefersToR1C1Local As Object = Nothing) As Name
            Dim existing = _wb.Book.GetName(CStr(Name))
            Dim n = If(existing, _wb.Book.CreateName())
            If existing Is Nothing Then n.NameName = CStr(Name)
            Dim target = If(TypeOf RefersTo Is Impl.Range, DirectCast(RefersTo, Impl.Range).Address(External:=True).Replace("[" & _wb.Name & "]", ""), CStr(RefersTo))
            n.RefersToFormula = target.TrimStart("="c)
            Return New Name(_wb, n)
        End Function
    End Class

    Public Class ColorFormat
        Public Property RGB As Integer
        Public Property ObjectThemeColor As Integer
        Public Property SchemeColor As Integer
        Public Property TintAndShade As Single
    End Class

    Public Class FillFormat
        Public ReadOnly Property ForeColor As New ColorFormat
        Public ReadOnly Property BackColor As New ColorFormat
        Public Property Visible As MsoTriState = MsoTriState.msoTrue
        Public Property Transparency As Single
        Public Property PictureFile As String
        Public Sub UserPicture(PictureFile As String)
            Me.PictureFile = PictureFile
        End Sub
        ''' <summary>
        ''' Empty here. In Excel, Solid switches the fill to a uniform colour; here any PictureFile
        ''' set by UserPicture stays as it is.
        ''' </summary>
        Public Sub Solid()
        End Sub
    End Class

    Public Class LineFormat
        Public ReadOnly Property ForeColor As New ColorFormat
        Public Property Visible As MsoTriState = MsoTriState.msoTrue
        Public Property Weight As Single = 0.75
        Public Property Transparency As Single
        Public Property DashStyle As Integer
        Public Property EndArrowheadStyle As Integer
        Public Property EndArrowheadLength As Integer
        Public Property EndArrowheadWidth As Integer
    End Class

    Public Class TextRange2
        Public Property Text As String = ""
        Public ReadOnly Property Font As New ColorFormat
    End Class

    Public Class TextFrame2
        Public ReadOnly Property TextRange As New TextRange2
        Public Property AutoSize As Integer
        Public Property WordWrap As MsoTriState
        Public Property HorizontalAnchor As Integer
        Public Property VerticalAnchor As Integer
    End Class

    Public Class TextFrame
        Private ReadOnly _t2 As TextFrame2
        Friend Sub New(t2 As TextFrame2)
            _t2 = t2
        End Sub
        ''' <summary>
        ''' Start and Length are ignored and the whole text range is returned, whereas Excel's
        ''' Characters gives only Length characters beginning at Start.
        ''' </summary>
        Public Function Characters(Optional Start As Object = Nothing, Optional Length As Object = Nothing) As ShapeCharacters
            Return New ShapeCharacters(_t2.TextRange)
        End Function
        Public Property AutoSize As Boolean
    End Class

    Public Class ShapeCharacters
        Private ReadOnly _tr As TextRange2
        Friend Sub New(tr As TextRange2)
            _tr = tr
        End Sub
        Public Property Text As String
            Get
                Return _tr.Text
            End Get
            Set(value As String)
                _tr.Text = value
            End Set
        End Property
    End Class

    Public Class ControlFormat
        Public Property PrintObject As Boolean = True
    End Class

    ''' <summary>A drawing object of a sheet (picture, auto shape, text box, chart), placed in points from A1.</summary>
    Public Class Shape
        Friend ReadOnly Ws As Impl.Worksheet
        Friend Picture As IPicture
        Private Shared _nextId As Integer = 1
        Friend Sub New(ws As Impl.Worksheet)
            Me.Ws = ws
            ID = _nextId
            _nextId += 1
            TextFrame = New TextFrame(TextFrame2)
        End Sub
        Private _name As String = "", _left, _top, _width, _height As Double
        Public Property Name As String
            Get
                Return _name
            End Get
            Set(value As String)
                _name = value : Persist()
            End Set
        End Property
        Public Property Type As MsoShapeType = MsoShapeType.msoAutoShape
        Public Property AutoShapeType As MsoAutoShapeType = MsoAutoShapeType.msoShapeRectangle
        Public Property Left As Double
            Get
                Return _left
            End Get
            Set(value As Double)
                _left = value : Persist()
            End Set
        End Property
        Public Property Top As Double
            Get
                Return _top
            End Get
            Set(value As Double)
                _top = value : Persist()
            End Set
        End Property
        Public Property Width As Double
            Get
                Return _width
            End Get
            Set(value As Double)
                _width = value : Persist()
            End Set
        End Property
        Public Property Height As Double
            Get
                Return _height
            End Get
            Set(value As Double)
                _height = value : Persist()
            End Set
        End Property
        ''' <summary>Carries the name, and the cells the shape covers, into its picture in the saved workbook (an edge on a cell border ends there, one inside a cell takes in that cell).</summary>
        Friend Sub Persist()
            If Picture Is Nothing Then Return
            Dim a = Picture.ClientAnchor, tl = TopLeftCell, br = BottomRightCell
            a.Col1 = tl.Column - 1 : a.Row1 = tl.Row - 1
            a.Col2 = br.Column - If(Math.Abs(CDbl(br.Left) - _left - _width) < 0.001, 1, 0)
            a.Row2 = br.Row - If(Math.Abs(CDbl(br.Top) - _top - _height) < 0.001, 1, 0)
            CObj(Picture).Name = _name
        End Sub
        Public Property Visible As MsoTriState = MsoTriState.msoTrue
        Public Property LockAspectRatio As MsoTriState = MsoTriState.msoTrue
        Public Property Locked As Boolean = True
        Public Property Placement As XlPlacement = XlPlacement.xlMoveAndSize
        Public Property Title As String = ""
        Public Property AlternativeText As String = ""
        Public Property OnAction As String = ""
        Public Property ShapeStyle As MsoShapeStyleIndex
        Public ReadOnly Property ID As Integer
        Public ReadOnly Property Fill As New FillFormat
        Public ReadOnly Property Line As New LineFormat
        Public ReadOnly Property TextFrame2 As New TextFrame2
        Public ReadOnly Property TextFrame As TextFrame
        Public ReadOnly Property ControlFormat As New ControlFormat
        ''' <summary>The shape's sheet object; the stand-in keeps only its PrintObject flag.</summary>
        Public ReadOnly Property DrawingObject As Object = New ControlFormat
        Public ReadOnly Property Adjustments As New Dictionary(Of Integer, Single)
        Public ReadOnly Property GroupItems As New GroupShapes
        Public Property Chart As Chart
        Public ReadOnly Property Parent As Object
            Get
                Return Ws
            End Get
        End Property
        ''' <summary>The cell under the shape's top-left corner.</summary>
        Public ReadOnly Property TopLeftCell As Range
            Get
                Return CellAt(Left, Top)
            End Get
        End Property
        Public ReadOnly Property BottomRightCell As Range
            Get
                Return CellAt(Left + Width, Top + Height)
            End Get
        End Property
        ' A corner within a thousandth of a point below a cell edge counts as on it (Excel keeps positions as Single).
        Private Function CellAt(x As Double, y As Double) As Range
            Dim r = 1, c = 1, acc = 0.0
            Do
                Dim h = CDbl(Ws.Cells(r, 1).RowHeight)
                If acc + h > y + 0.001 OrElse r >= Ws.MaxRow Then Exit Do
                acc += h : r += 1
            Loop
            acc = 0
            Do
                Dim w = CDbl(Ws.Cells(1, c).Width)
                If acc + w > x + 0.001 OrElse c >= Ws.MaxCol Then Exit Do
                acc += w : c += 1
            Loop
            Return New Impl.Range(Ws, New Area(r, c, r, c))
        End Function
        Public Sub Delete()
            Ws.ShapeList.Remove(Me)
            ' The picture leaves the saved drawing too.
            Dim xp = TryCast(Picture, NPOI.XSSF.UserModel.XSSFPicture)
            If xp IsNot Nothing Then xp.GetDrawing().GetCTDrawing().CellAnchors.RemoveAll(Function(a) a.picture Is xp.GetCTPicture())
            If TypeOf Picture Is NPOI.HSSF.UserModel.HSSFShape Then DirectCast(Ws.Sh.DrawingPatriarch, NPOI.HSSF.UserModel.HSSFPatriarch).RemoveShape(Picture)
        End Sub
        ''' <summary>Selects the shape (Replace False adds it to the shapes already selected).</summary>
        Public Sub [Select](Optional Replace As Object = Nothing)
            If IsNone(Replace) OrElse CBool(Replace) Then Ws.SelectedShapes.Clear()
            If Not Ws.SelectedShapes.Contains(Me) Then Ws.SelectedShapes.Add(Me)
        End Sub
        ''' <summary>The shape's link (Hyperlinks.Add with the shape as anchor); Nothing when it has none.</summary>
        Public Property Hyperlink As Hyperlink
        ''' <summary>
        ''' Only a shape that holds a picture reaches the clipboard, as a bitmap, and Appearance and
        ''' Format are ignored. For auto shapes, text boxes, lines and charts, both CopyPicture and
        ''' Copy leave the clipboard unchanged, whereas Excel copies any shape.
        ''' </summary>
        Public Sub CopyPicture(Optional Appearance As Object = Nothing, Optional Format As Object = Nothing)
            If Picture IsNot Nothing Then
                Using ms As New Global.System.IO.MemoryStream(Picture.PictureData.Data)
                    Global.System.Windows.Forms.Clipboard.SetImage(Global.System.Drawing.Image.FromStream(ms))
                End Using
            End If
        End Sub
        Public Sub Copy()
            CopyPicture()
        End Sub
        ''' <summary>
        ''' Empty, so the shape keeps its place in ShapeList, whereas Excel moves it forward or
        ''' backward in the stacking order.
        ''' </summary>
        Public Sub ZOrder(ZOrderCmd As Integer)
        End Sub
    End Class

    Public Class GroupShapes
        Inherits XlList(Of Shape)
        Friend ReadOnly List As New List(Of Shape)
        Protected Overrides Function Items() As IList(Of Shape)
            Return List
        End Function
    End Class

    Public Class ShapeRange
        Inherits XlList(Of Shape)
        Private ReadOnly _list As List(Of Shape)
        Friend Sub New(list As IEnumerable(Of Shape))
            _list = list.ToList()
        End Sub
        Protected Overrides Function Items() As IList(Of Shape)
            Return _list
        End Function
        ''' <summary>Selected shapes answer Selection.ShapeRange with themselves.</summary>
        Public ReadOnly Property ShapeRange As ShapeRange
            Get
                Return Me
            End Get
        End Property
        Public Sub Delete()
            For Each s In _list
                s.Delete()
            Next
        End Sub
    End Class

    Public Class Shapes
        Inherits XlList(Of Shape)
        Private ReadOnly _ws As Impl.Worksheet
        Friend Sub New(ws As Impl.Worksheet)
            _ws = ws
        End Sub
        Protected Overrides Function Items() As IList(Of Shape)
            Return _ws.ShapeList
        End Function
        Protected Overrides Function ByName(name As String) As Shape
            Return If(_ws.ShapeList.Find(Function(s) s.Name = name), MyBase.ByName(name))
        End Function
        Public Function Range(Index As Object) As ShapeRange
            Dim names = If(TypeOf Index Is Array, DirectCast(Index, Array).Cast(Of Object)(), {Index})
            Return New ShapeRange(names.Select(Function(n) Item(n)))
        End Function
        Private Function NewShape(type As MsoShapeType, prefix As String, left As Double, top As Double, width As Double, height As Double) As Shape
            Dim s As New Shape(_ws) With {.Type = type, .Left = left, .Top = top, .Width = width, .Height = height}
            s.Name = prefix & " " & s.ID
            _ws.ShapeList.Add(s)
            Return s
        End Function
        ''' <summary>Puts the picture file into the sheet (saved with the workbook); Width/Height -1 keep the picture's size.</summary>
        Public Function AddPicture(Filename As String, LinkToFile As MsoTriState, SaveWithDocument As MsoTriState, Left As Single, Top As Single, Optional Width As Single = -1, Optional Height As Single = -1) As Shape
            ' LinkToFile and SaveWithDocument are ignored, so the file's bytes are always embedded
            ' in the workbook. Excel, with LinkToFile True and SaveWithDocument False, keeps only
            ' a link to the file.
            Dim bytes = Global.System.IO.File.ReadAllBytes(Filename)
            If Width < 0 OrElse Height < 0 Then
                Using ms As New Global.System.IO.MemoryStream(bytes), img = Global.System.Drawing.Image.FromStream(ms)
                    Width = CSng(img.Width * 72 / 96) : Height = CSng(img.Height * 72 / 96)
                End Using
            End If
            Dim s = NewShape(MsoShapeType.msoPicture, "Picture", Left, Top, Width, Height)
            Dim ext = Global.System.IO.Path.GetExtension(Filename).ToLowerInvariant()
            Dim pt = If(ext = ".png", PictureType.PNG, If(ext = ".gif", PictureType.GIF, If(ext = ".bmp", PictureType.BMP, PictureType.JPEG)))
            Dim idx = _ws.WB.Book.AddPicture(bytes, pt)
            s.Picture = _ws.Sh.CreateDrawingPatriarch().CreatePicture(_ws.WB.Book.GetCreationHelper().CreateClientAnchor(), idx)
            s.Persist()
            Return s
        End Function
        Public Function AddShape(Type As MsoAutoShapeType, Left As Single, Top As Single, Width As Single, Height As Single) As Shape
            Dim s = NewShape(MsoShapeType.msoAutoShape, "Shape", Left, Top, Width, Height)
            s.AutoShapeType = Type
            Return s
        End Function
        ''' <summary>
        ''' Orientation is ignored, whereas Excel uses it for the direction of the box's text.
        ''' </summary>
        Public Function AddTextbox(Orientation As Integer, Left As Single, Top As Single, Width As Single, Height As Single) As Shape
            Return NewShape(MsoShapeType.msoTextBox, "TextBox", Left, Top, Width, Height)
        End Function
        Public Function AddLine(BeginX As Single, BeginY As Single, EndX As Single, EndY As Single) As Shape
            Return NewShape(MsoShapeType.msoLine, "Line", Math.Min(BeginX, EndX), Math.Min(BeginY, EndY), Math.Abs(EndX - BeginX), Math.Abs(EndY - BeginY))
        End Function
        ''' <summary>
        ''' Style and NewLayout are ignored, whereas Excel applies the given chart style and layout.
        ''' </summary>
        Public Function AddChart2(Optional Style As Object = Nothing, Optional XlChartType As Object = Nothing, Optional Left As Object = Nothing, Optional Top As Object = Nothing, Optional Width As Object = Nothing, Optional Height As Object = Nothing, Optional NewLayout As Object = Nothing) As Shape
            Dim s = NewShape(MsoShapeType.msoChart, "Chart", If(IsNone(Left), 100, CDbl(Left)), If(IsNone(Top), 20, CDbl(Top)), If(IsNone(Width), 360, CDbl(Width)), If(IsNone(Height), 216, CDbl(Height)))
            s.Chart = New Chart With {.ChartType = If(IsNone(XlChartType), Excel.XlChartType.xlColumnClustered, CType(CInt(XlChartType), XlChartType))}
            Return s
        End Function
        Public Function AddChart(Optional Type As Object = Nothing, Optional Left As Object = Nothing, Optional Top As Object = Nothing, Optional Width As Object = Nothing, Optional Height As Object = Nothing) As Shape
            Return AddChart2(Nothing, Type, Left, Top, Width, Height)
        End Function
    End Class

    ''' <summary>The sheet's Pictures collection: its picture shapes.</summary>
    Public Class Pictures
        Inherits XlList(Of Shape)
        Private ReadOnly _ws As Impl.Worksheet
        Friend Sub New(ws As Impl.Worksheet)
            _ws = ws
        End Sub
        Protected Overrides Function Items() As IList(Of Shape)
            Return _ws.ShapeList.Where(Function(s) s.Type = MsoShapeType.msoPicture).ToList()
        End Function
        Public Function Insert(Filename As String, Optional Converter As Object = Nothing) As Shape
            Return New Shapes(_ws).AddPicture(Filename, MsoTriState.msoFalse, MsoTriState.msoTrue, CSng(_ws.ActiveCellRange.Left), CSng(_ws.ActiveCellRange.Top))
        End Function
        Public Sub Delete()
            For Each s In Items()
                s.Delete()
            Next
        End Sub
    End Class

    Public Class Chart
        Public Property ChartType As XlChartType
        Public Property HasTitle As Boolean
        Public Property HasLegend As Boolean = True
        Public ReadOnly Property Legend As New Legend
        Private ReadOnly _series As New SeriesCollection
        Public Function SeriesCollection(Optional Index As Object = Nothing) As Object
            If IsNone(Index) Then Return _series
            Return _series(Index)
        End Function
        Public Function FullSeriesCollection(Optional Index As Object = Nothing) As Object
            Return SeriesCollection(Index)
        End Function
        ''' <summary>
        ''' Index is ignored and each call returns a new ChartGroup, so a setting made through one
        ''' call is not seen by the next, whereas Excel returns the chart's own group.
        ''' </summary>
        Public Function ChartGroups(Optional Index As Object = Nothing) As Object
            Return New ChartGroup
        End Function
        ''' <summary>
        ''' Type and AxisGroup are ignored, and each call returns a fresh Axis whose Delete does
        ''' nothing. In Excel, Axes returns the chart's category or value axis and Delete removes
        ''' it.
        ''' </summary>
        Public Function Axes(Optional Type As Object = Nothing, Optional AxisGroup As XlAxisGroup = XlAxisGroup.xlPrimary) As Object
            Return New Axis
        End Function
        ''' <summary>
        ''' Empty, whereas Excel adds or removes the named element, such as a title or legend, and
        ''' HasTitle or HasLegend change with it.
        ''' </summary>
        Public Sub SetElement(Element As MsoChartElementType)
        End Sub
        ''' <summary>
        ''' Empty: the source range and PlotBy are not read and SeriesCollection stays as it was,
        ''' whereas Excel builds the chart's series from the range.
        ''' </summary>
        Public Sub SetSourceData(Source As Range, Optional PlotBy As Object = Nothing)
        End Sub
    End Class

    Public Class Axis
        Public Sub Delete()
        End Sub
    End Class

    Public Class ChartGroup
        Public Property RadarAxisLabels As Object = New TickLabels
    End Class

    Public Class TickLabels
        Public ReadOnly Property Font As New ColorFormat
    End Class

    Public Class Series
        Public Property Name As String = ""
        Public Property Values As Object
        Public Property XValues As Object
        Public Property HasDataLabels As Boolean
        Public ReadOnly Property DataLabels As New DataLabels
        Public Property ChartType As XlChartType
        Public ReadOnly Property Format As New ChartFormat
        ''' <summary>
        ''' Empty, so the series stays in SeriesCollection and still counts, whereas Excel removes
        ''' it from the chart.
        ''' </summary>
        Public Sub Delete()
        End Sub
    End Class

    Public Class ChartFormat
        Public ReadOnly Property Fill As New FillFormat
        Public ReadOnly Property Line As New LineFormat
    End Class

    Public Class DataLabels
        Public Property Position As XlDataLabelPosition
        Public Property ShowValue As Boolean = True
        Public Property ShowPercentage As Boolean
        Public Property ShowCategoryName As Boolean
        Public Property NumberFormat As String = "General"
    End Class

    Public Class SeriesCollection
        Inherits XlList(Of Series)
        Private ReadOnly _list As New List(Of Series)
        Protected Overrides Function Items() As IList(Of Series)
            Return _list
        End Function
        Public Function NewSeries() As Series
            Dim s As New Series With {.Name = "Series" & (_list.Count + 1)}
            _list.Add(s)
            Return s
        End Function
    End Class

    Public Class Legend
        Private ReadOnly _entries As New List(Of LegendEntry)
        Public Function LegendEntries(Optional Index As Object = Nothing) As Object
            If IsNone(Index) Then Return _entries
            Do While _entries.Count < CInt(Index)
                _entries.Add(New LegendEntry)
            Loop
            Return _entries(CInt(Index) - 1)
        End Function
        Public Property Position As Integer
    End Class

    Public Class LegendEntry
        ''' <summary>
        ''' Empty, whereas Excel removes the entry from the legend.
        ''' </summary>
        Public Sub Delete()
        End Sub
    End Class

    ''' <summary>Calls worksheet functions by evaluating them with NPOI on the arguments (ranges by reference).</summary>
    Public Class WorksheetFunction
        Private ReadOnly _app As ApplicationClass
        Friend Sub New(app As ApplicationClass)
            _app = app
        End Sub
        Private Function Arg(o As Object) As String
            If TypeOf o Is Impl.Range Then Return DirectCast(o, Impl.Range).Address(External:=True).Replace("[" & DirectCast(o, Impl.Range).Ws.WB.Name & "]", "")
            If TypeOf o Is String Then Return """" & CStr(o).Replace("""", """""") & """"
            If TypeOf o Is Boolean Then Return If(CBool(o), "TRUE", "FALSE")
            If TypeOf o Is DateTime Then Return CDate(o).ToOADate().ToString(Globalization.CultureInfo.InvariantCulture)
            If TypeOf o Is Array Then
                Dim a = DirectCast(o, Array)
                If a.Rank = 1 Then Return "{" & String.Join(",", a.Cast(Of Object)().Select(AddressOf Arg)) & "}"
                Dim rows As New List(Of String)
                For i = a.GetLowerBound(0) To a.GetUpperBound(0)
                    Dim cols As New List(Of String)
                    For j = a.GetLowerBound(1) To a.GetUpperBound(1)
                        cols.Add(Arg(a.GetValue(i, j)))
                    Next
                    rows.Add(String.Join(",", cols))
                Next
                Return "{" & String.Join(";", rows) & "}"
            End If
            If o Is Nothing Then Return ""
            Return Convert.ToDouble(o).ToString("R", Globalization.CultureInfo.InvariantCulture)
        End Function
        ''' <summary>Evaluates FN(args) on the active sheet; an error result raises an error, as WorksheetFunction does.</summary>
        Private Function CallWorksheetFunction(fn As String, ParamArray args() As Object) As Object
            Dim ws = If(_app.ActiveBook?.ActiveWs, New WorkbookClass().ActiveWs)
            Dim used = args.ToList()
            Do While used.Count > 0 AndAlso used(used.Count - 1) Is Nothing
                used.RemoveAt(used.Count - 1)
            Loop
            Dim r = FormulaEval.Evaluate(ws, fn & "(" & String.Join(",", used.Select(AddressOf Arg)) & ")")
            If XlAddr.IsErrorValue(r) Then Throw New COMException("Unable to get the " & fn & " property of the WorksheetFunction class")
            Return r
        End Function
        Public Function Sum(Arg1 As Object, ParamArray Args() As Object) As Double
            Return CDbl(CallWorksheetFunction("SUM", {Arg1}.Concat(Args).ToArray()))
        End Function
        Public Function Count(Arg1 As Object, ParamArray Args() As Object) As Double
            Return CDbl(CallWorksheetFunction("COUNT", {Arg1}.Concat(Args).ToArray()))
        End Function
        Public Function CountA(Arg1 As Object, ParamArray Args() As Object) As Double
            Return CDbl(CallWorksheetFunction("COUNTA", {Arg1}.Concat(Args).ToArray()))
        End Function
        Public Function CountBlank(Arg1 As Range) As Double
            Return CDbl(CallWorksheetFunction("COUNTBLANK", Arg1))
        End Function
        Public Function CountIf(Arg1 As Range, Arg2 As Object) As Double
            Return CDbl(CallWorksheetFunction("COUNTIF", Arg1, Arg2))
        End Function
        Public Function Max(Arg1 As Object, ParamArray Args() As Object) As Double
            Return CDbl(CallWorksheetFunction("MAX", {Arg1}.Concat(Args).ToArray()))
        End Function
        Public Function Min(Arg1 As Object, ParamArray Args() As Object) As Double
            Return CDbl(CallWorksheetFunction("MIN", {Arg1}.Concat(Args).ToArray()))
        End Function
        Public Function Average(Arg1 As Object, ParamArray Args() As Object) As Double
            Return CDbl(CallWorksheetFunction("AVERAGE", {Arg1}.Concat(Args).ToArray()))
        End Function
        Public Function Round(Arg1 As Double, Arg2 As Double) As Double
            Return CDbl(CallWorksheetFunction("ROUND", Arg1, Arg2))
        End Function
        Public Function RoundUp(Arg1 As Double, Arg2 As Double) As Double
            Return CDbl(CallWorksheetFunction("ROUNDUP", Arg1, Arg2))
        End Function
        Public Function RoundDown(Arg1 As Double, Arg2 As Double) As Double
            Return CDbl(CallWorksheetFunction("ROUNDDOWN", Arg1, Arg2))
        End Function
        Public Function Ceiling(Arg1 As Double, Arg2 As Double) As Double
            Return CDbl(CallWorksheetFunction("CEILING", Arg1, Arg2))
        End Function
        Public Function Floor(Arg1 As Double, Arg2 As Double) As Double
            Return CDbl(CallWorksheetFunction("FLOOR", Arg1, Arg2))
        End Function
        Public Function Match(Arg1 As Object, Arg2 As Object, Optional Arg3 As Object = Nothing) As Double
            Return CDbl(CallWorksheetFunction("MATCH", Arg1, Arg2, Arg3))
        End Function
        ''' <summary>INDEX of a range (a cell of it) or an array: row 0 or a left-out column gives the whole column/row as an array.</summary>
        Public Function Index(Arg1 As Object, Arg2 As Double, Optional Arg3 As Object = Nothing, Optional Arg4 As Object = Nothing) As Object
            ' Arg4, the area number, is ignored, whereas Excel's INDEX uses it to choose one area
            ' of a multi-area reference.
            Dim r = CInt(Arg2), c = If(IsNone(Arg3), -1, CInt(Arg3))
            If TypeOf Arg1 Is Impl.Range Then
                Dim rng = DirectCast(Arg1, Impl.Range)
                If r > 0 AndAlso c > 0 Then Return rng.Cells(r, c)
                If rng.Rows.Count = 1 AndAlso c < 0 Then Return rng.Cells(1, r)
                If rng.Columns.Count = 1 AndAlso c < 0 Then Return rng.Cells(r, 1)
                Arg1 = rng.Value2
            End If
            Dim a = TryCast(Arg1, Array)
            If a Is Nothing Then Return Arg1
            If a.Rank = 1 Then Return a.GetValue(a.GetLowerBound(0) + If(c > 0, c, r) - 1)
            Dim r0 = a.GetLowerBound(0), c0 = a.GetLowerBound(1), nr = a.GetLength(0), nc = a.GetLength(1)
            If c < 0 AndAlso (nr = 1 OrElse nc = 1) Then Return If(nr = 1, a.GetValue(r0, c0 + r - 1), a.GetValue(r0 + r - 1, c0))
            If r > 0 AndAlso c > 0 Then Return a.GetValue(r0 + r - 1, c0 + c - 1)
            ' A whole row (column 0 or left out) or a whole column (row 0), as a 1-based 2-D array.
            Dim rows = If(r > 0, 1, nr), cols = If(c > 0, 1, nc)
            Dim res = Array.CreateInstance(GetType(Object), {rows, cols}, {1, 1})
            For i = 0 To rows - 1
                For j = 0 To cols - 1
                    res.SetValue(a.GetValue(r0 + If(r > 0, r - 1, i), c0 + If(c > 0, c - 1, j)), i + 1, j + 1)
                Next
            Next
            Return res
        End Function
        Public Function VLookup(Arg1 As Object, Arg2 As Object, Arg3 As Object, Optional Arg4 As Object = Nothing) As Object
            Return CallWorksheetFunction("VLOOKUP", Arg1, Arg2, Arg3, Arg4)
        End Function
        Public Function Trim(Arg1 As String) As String
            Return CStr(CallWorksheetFunction("TRIM", Arg1))
        End Function
        Public Function IfError(Arg1 As Object, Arg2 As Object) As Object
            Return If(XlAddr.IsErrorValue(Arg1), Arg2, Arg1)
        End Function
        Public Function Transpose(Arg1 As Object) As Object
            Dim a = If(TypeOf Arg1 Is Impl.Range, TryCast(DirectCast(Arg1, Impl.Range).Value2, Array), TryCast(Arg1, Array))
            If a Is Nothing Then Return Arg1
            If a.Rank = 1 Then
                Dim t = Array.CreateInstance(GetType(Object), {a.Length, 1}, {1, 1})
                For i = 0 To a.Length - 1
                    t.SetValue(a.GetValue(a.GetLowerBound(0) + i), i + 1, 1)
                Next
                Return t
            End If
            Dim res = Array.CreateInstance(GetType(Object), {a.GetLength(1), a.GetLength(0)}, {1, 1})
            For i = 0 To a.GetLength(0) - 1
                For j = 0 To a.GetLength(1) - 1
                    res.SetValue(a.GetValue(a.GetLowerBound(0) + i, a.GetLowerBound(1) + j), j + 1, i + 1)
                Next
            Next
            Return res
        End Function
        Public Function TextJoin(Arg1 As Object, Arg2 As Object, Arg3 As Object, ParamArray Args() As Object) As String
            Dim parts As New List(Of String)
            For Each o In {Arg3}.Concat(Args)
                Dim vals = If(TypeOf o Is Impl.Range, DirectCast(o, Impl.Range).Cast(Of Impl.Range)().Select(Function(c) CStr(c.Text)), If(TypeOf o Is Array, DirectCast(o, Array).Cast(Of Object)().Select(Function(x) CStr(x)), {CStr(o)}))
                parts.AddRange(vals.Where(Function(v) Not CBool(Arg2) OrElse v <> ""))
            Next
            Return String.Join(CStr(Arg1), parts)
        End Function
        Public Function Concat(Arg1 As Object, ParamArray Args() As Object) As String
            Return TextJoin("", False, Arg1, Args)
        End Function
        ''' <summary>
        ''' Arg2 (by column) and Arg3 (exactly once) are ignored, so rows are always compared whole
        ''' and every distinct row is kept. Excel can instead compare columns or keep only values
        ''' that occur once.
        ''' </summary>
        Public Function Unique(Arg1 As Object, Optional Arg2 As Object = Nothing, Optional Arg3 As Object = Nothing) As Object
            Dim a = If(TypeOf Arg1 Is Impl.Range, TryCast(DirectCast(Arg1, Impl.Range).Value2, Array), TryCast(Arg1, Array))
            If a Is Nothing Then Return Arg1
            Dim rows As New List(Of Object())
            For i = a.GetLowerBound(0) To a.GetUpperBound(0)
                Dim row = If(a.Rank = 1, {a.GetValue(i)}, Enumerable.Range(a.GetLowerBound(1), a.GetLength(1)).Select(Function(j) a.GetValue(i, j)).ToArray())
                If Not rows.Any(Function(x) x.SequenceEqual(row)) Then rows.Add(row)
            Next
            Dim res = Array.CreateInstance(GetType(Object), {rows.Count, rows(0).Length}, {1, 1})
            For i = 0 To rows.Count - 1
                For j = 0 To rows(i).Length - 1
                    res.SetValue(rows(i)(j), i + 1, j + 1)
                Next
            Next
            Return res
        End Function
        Public Function Asc(Arg1 As String) As String
            Return Microsoft.VisualBasic.Strings.StrConv(Arg1, VbStrConv.Narrow)
        End Function
    End Class

    Public Class PivotTable
        Public Property Name As String = ""
        Public ReadOnly Property TableRange1 As Range
        Public ReadOnly Property TableRange2 As Range
        Public Property Location As String = ""
    End Class

    ''' <summary>NPOI keeps pivot tables only as saved parts; the stand-in lists none.</summary>
    Public Class PivotTables
        Inherits XlList(Of PivotTable)
        Protected Overrides Function Items() As IList(Of PivotTable)
            Return New List(Of PivotTable)
        End Function
    End Class

    Public Class ListObject
        Public Property Name As String = ""
        Public Property Range As Range
    End Class

    Public Class ListObjects
        Inherits XlList(Of ListObject)
        Private ReadOnly _list As New List(Of ListObject)
        Protected Overrides Function Items() As IList(Of ListObject)
            Return _list
        End Function
    End Class

    Public Class SortField
        Friend Key As Impl.Range
        Friend Descending As Boolean
    End Class

    Public Class SortFields
        Friend ReadOnly List As New List(Of SortField)
        Public Function Add(Key As Range, Optional SortOn As Object = Nothing, Optional Order As Object = Nothing, Optional CustomOrder As Object = Nothing, Optional DataOption As Object = Nothing) As SortField
            ' SortOn, CustomOrder and DataOption are ignored, so sorting by colour, by a custom
            ' list or text as numbers does not happen here, as it can in Excel.
            Dim f As New SortField With {.Key = DirectCast(Key, Impl.Range), .Descending = Not IsNone(Order) AndAlso CInt(Order) = XlSortOrder.xlDescending}
            List.Add(f)
            Return f
        End Function
        Public Function Add2(Key As Range, Optional SortOn As Object = Nothing, Optional Order As Object = Nothing, Optional CustomOrder As Object = Nothing, Optional DataOption As Object = Nothing) As SortField
            Return Add(Key, SortOn, Order, CustomOrder, DataOption)
        End Function
        Public Sub Clear()
            List.Clear()
        End Sub
        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property
    End Class

    ''' <summary>A sheet's Sort object: SetRange, SortFields, Header, then Apply sorts the rows.</summary>
    Public Class Sort
        Private ReadOnly _ws As Impl.Worksheet
        Private _range As Impl.Range
        Friend Sub New(ws As Impl.Worksheet)
            _ws = ws
        End Sub
        Public ReadOnly Property SortFields As New SortFields
        Public Property Header As XlYesNoGuess = XlYesNoGuess.xlNo
        Public Property MatchCase As Boolean
        Public Property Orientation As XlSortOrientation = XlSortOrientation.xlSortColumns
        Public Property SortMethod As XlSortMethod = XlSortMethod.xlPinYin
        Public Sub SetRange(Rng As Range)
            _range = DirectCast(Rng, Impl.Range)
        End Sub
        Public ReadOnly Property Rng As Range
            Get
                Return _range
            End Get
        End Property
        ''' <summary>
        ''' MatchCase, Orientation and SortMethod are not consulted, and only the first area is
        ''' sorted, always by rows. Header xlGuess counts as no header, whereas Excel guesses from
        ''' the first row.
        ''' </summary>
        Public Sub Apply()
            Dim keys = SortFields.List.Select(Function(f) Tuple.Create(f.Key.Column, f.Descending)).ToList()
            _range.SortRows(_range.AreaList(0), keys, Header = XlYesNoGuess.xlYes)
        End Sub
    End Class

    Public Class AutoFilter
        Friend Sub New(r As Impl.Range)
            Range = r
        End Sub
        Public ReadOnly Property Range As Range
        Public Sub ShowAllData()
            DirectCast(Range, Impl.Range).Ws.ShowAllData()
        End Sub
    End Class

    Public Class AddIn
        ''' <summary>Called when an add-in is installed; the worksheet-function loader sets it.</summary>
        Public Shared Property InstalledChanged As Action(Of AddIn)
        Private _installed As Boolean
        Public Property Name As String = ""
        Public Property FullName As String = ""
        Public Property progID As String = ""
        Public Property Installed As Boolean
            Get
                Return _installed
            End Get
            Set(value As Boolean)
                _installed = value
                If value Then InstalledChanged?.Invoke(Me)
            End Set
        End Property
    End Class

    Public Class AddIns
        Inherits XlList(Of AddIn)
        Private ReadOnly _list As New List(Of AddIn)
        Protected Overrides Function Items() As IList(Of AddIn)
            Return _list
        End Function
        Protected Overrides Function ByName(name As String) As AddIn
            Return If(_list.Find(Function(a) String.Equals(a.Name, name, StringComparison.OrdinalIgnoreCase) OrElse String.Equals(a.progID, name, StringComparison.OrdinalIgnoreCase)), MyBase.ByName(name))
        End Function
        ''' <summary>Adds an add-in by file path or ProgId (Excel's AddIns.Add / AddIns2).</summary>
        Public Function Add(Filename As String, Optional CopyFile As Object = Nothing) As AddIn
            Dim a = _list.Find(Function(x) x.FullName = Filename OrElse x.progID = Filename)
            If a Is Nothing Then
                a = New AddIn With {.FullName = Filename, .Name = Global.System.IO.Path.GetFileName(Filename), .progID = If(Filename.Contains("\") OrElse Filename.Contains("/"), "", Filename)}
                _list.Add(a)
            End If
            Return a
        End Function
    End Class

    Public Class ErrorCheckingOptions
        Public Property EmptyCellReferences As Boolean = True
        Public Property NumberAsText As Boolean = True
        Public Property BackgroundChecking As Boolean = True
    End Class

    ''' <summary>Built-in dialogs: Show answers False (cancelled), as no Excel dialog exists here.</summary>
    Public Class Dialog
        Public Function Show(ParamArray Args() As Object) As Boolean
            Return False
        End Function
    End Class

    Public Class Dialogs
        Default Public ReadOnly Property Item(Index As XlBuiltInDialog) As Dialog
            Get
                Return New Dialog
            End Get
        End Property
    End Class

    Public Class PageSetup
        Public Property PrintArea As String = ""
        Public Property PrintTitleRows As String = ""
        Public Property Orientation As Integer = 1
        Public Property Zoom As Object = 100
    End Class

    Public Class PageBreak
        Public Property Location As Range
        ''' <summary>XlPageBreak: breaks made with Add are manual (-4135); automatic ones are -4105.</summary>
        Public Property Type As Integer = -4135
        ''' <summary>
        ''' Empty, so the break stays in its list, whereas Excel removes it from the sheet.
        ''' </summary>
        Public Sub Delete()
        End Sub
    End Class

    Public Class HPageBreaks
        Inherits XlList(Of PageBreak)
        Friend ReadOnly List As New List(Of PageBreak)
        Protected Overrides Function Items() As IList(Of PageBreak)
            Return List
        End Function
        Public Function Add(Before As Object) As PageBreak
            Dim p As New PageBreak With {.Location = DirectCast(Before, Range)}
            List.Add(p)
            Return p
        End Function
    End Class

    Public Class VPageBreaks
        Inherits HPageBreaks
    End Class

    Public Class Tab
        Public Property Color As Object = False
        Public Property ColorIndex As Object = XlColorIndex.xlColorIndexNone
    End Class

    ''' <summary>A bitmap of a range's cell texts and fills, for CopyPicture.</summary>
    Friend Module RangePicture
        Public Function Render(r As Impl.Range) As Global.System.Drawing.Bitmap
            Dim a = r.AreaList(0)
            Dim colW = Enumerable.Range(a.C1, Math.Min(a.Cols, 200)).Select(Function(c) Math.Max(1, CInt(CDbl(New Impl.Range(r.Ws, New Area(a.R1, c, a.R1, c)).Width) * 96 / 72))).ToArray()
            Dim rowH = Enumerable.Range(a.R1, Math.Min(a.Rows, 500)).Select(Function(rr) Math.Max(1, CInt(CDbl(New Impl.Range(r.Ws, New Area(rr, a.C1, rr, a.C1)).RowHeight) * 96 / 72))).ToArray()
            Dim bmp As New Global.System.Drawing.Bitmap(Math.Max(1, colW.Sum()), Math.Max(1, rowH.Sum()))
            Using g = Global.System.Drawing.Graphics.FromImage(bmp), f As New Global.System.Drawing.Font("Arial", 9)
                g.Clear(Global.System.Drawing.Color.White)
                Dim y = 0
                For i = 0 To rowH.Length - 1
                    Dim x = 0
                    For j = 0 To colW.Length - 1
                        Dim cell = New Impl.Range(r.Ws, New Area(a.R1 + i, a.C1 + j, a.R1 + i, a.C1 + j))
                        Dim bg = CInt(cell.Interior.Color)
                        If bg <> 16777215 Then
                            Using b As New Global.System.Drawing.SolidBrush(Global.System.Drawing.Color.FromArgb(bg And &HFF, (bg >> 8) And &HFF, (bg >> 16) And &HFF))
                                g.FillRectangle(b, x, y, colW(j), rowH(i))
                            End Using
                        End If
                        g.DrawString(CStr(cell.Text), f, Global.System.Drawing.Brushes.Black, New Global.System.Drawing.RectangleF(x + 1, y + 1, colW(j) - 2, rowH(i) - 2))
                        x += colW(j)
                    Next
                    y += rowH(i)
                Next
            End Using
            Return bmp
        End Function
    End Module
End Namespace

Namespace Microsoft.Office.Interop.Excel
    ''' <summary>Data validation of a range, kept in the NPOI sheet (lists, whole numbers, decimals, text length, custom).</summary>
    Public Class Validation
        Private ReadOnly _r As Impl.Range
        Friend Sub New(r As Impl.Range)
            _r = r
        End Sub
        Private Function Regions() As NPOI.SS.Util.CellRangeAddressList
            Dim l As New NPOI.SS.Util.CellRangeAddressList()
            For Each a In _r.AreaList
                l.AddCellRangeAddress(a.R1 - 1, a.C1 - 1, a.R2 - 1, a.C2 - 1)
            Next
            Return l
        End Function
        ''' <summary>
        ''' Validation overlapping the range is cleared first, whereas Excel raises an error when
        ''' Add is called on a range that already has validation.
        ''' </summary>
        Public Sub Add(Type As XlDVType, Optional AlertStyle As Object = Nothing, Optional [Operator] As Object = Nothing, Optional Formula1 As Object = Nothing, Optional Formula2 As Object = Nothing)
            Delete()
            Dim helper = _r.Ws.Sh.GetDataValidationHelper()
            Dim f1 = CStr(If(NoneToNull(Formula1), "")).TrimStart("="c), f2 = CStr(If(NoneToNull(Formula2), "")).TrimStart("="c)
            Dim op = If(IsNone([Operator]), OperatorType.BETWEEN, CInt([Operator]) - 1)
            Dim c As IDataValidationConstraint
            Select Case Type
                Case XlDVType.xlValidateList
                    c = If(CStr(Formula1).StartsWith("="), helper.CreateFormulaListConstraint(f1), helper.CreateExplicitListConstraint(f1.Split(","c)))
                Case XlDVType.xlValidateWholeNumber : c = helper.CreateintConstraint(op, f1, f2)
                Case XlDVType.xlValidateDecimal : c = helper.CreateDecimalConstraint(op, f1, f2)
                Case XlDVType.xlValidateTextLength : c = helper.CreateTextLengthConstraint(op, f1, f2)
                Case Else : c = helper.CreateCustomConstraint(f1)
            End Select
            Dim dv = helper.CreateValidation(c, Regions())
            dv.ErrorStyle = If(IsNone(AlertStyle), 0, CInt(AlertStyle) - 1)
            dv.ShowErrorBox = True
            _r.Ws.Sh.AddValidationData(dv)
        End Sub
        ''' <summary>Removes the validations whose cells overlap the range (NPOI can only drop them whole).</summary>
        Public Sub Delete()
            ' For a sheet that is not XSSF this returns without removing anything, so a following
            ' Add leaves the old and new validations on the same cells.
            Dim x = TryCast(_r.Ws.Sh, NPOI.XSSF.UserModel.XSSFSheet)
            If x Is Nothing Then Return
            Dim ct = x.GetCTWorksheet()
            If ct.dataValidations Is Nothing Then Return
            Dim keep = ct.dataValidations.dataValidation.Where(Function(v) Not v.sqref.Split(" "c).Any(Function(s)
                                                                                                         Dim a As Area, y As Area
                                                                                                         Return XlAddr.TryParseArea(s, _r.Ws.MaxRow, _r.Ws.MaxCol, a) AndAlso _r.AreaList.Any(Function(b) b.Intersect(a, y))
                                                                                                     End Function)).ToList()
            ct.dataValidations.dataValidation = keep
            ct.dataValidations.count = CUInt(keep.Count)
        End Sub
        ''' <summary>
        ''' Reports xlValidateList whenever the sheet has any validation, wherever it lies and
        ''' whatever its kind, and 0 otherwise, whereas Excel reports the type of the validation on
        ''' this range.
        ''' </summary>
        Public ReadOnly Property Type As Integer
            Get
                Return If(_r.Ws.Sh.GetDataValidations().Count = 0, 0, CInt(XlDVType.xlValidateList))
            End Get
        End Property
        ''' <summary>
        ''' These six properties are only stored. Add always writes a shown error box with no
        ''' messages, and later changes here do not reach the sheet, whereas in Excel they change
        ''' the range's validation.
        ''' </summary>
        Public Property InCellDropdown As Boolean = True
        Public Property IgnoreBlank As Boolean = True
        Public Property ShowError As Boolean = True
        Public Property ShowInput As Boolean = True
        Public Property ErrorMessage As String = ""
        Public Property InputMessage As String = ""
    End Class
End Namespace
