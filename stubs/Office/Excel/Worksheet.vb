' Stand-in for Excel's Worksheet object: one NPOI sheet with its selection, names, shapes, comments and hyperlinks.
Imports NPOI.SS.UserModel
Imports NPOI.SS.Util
Imports NPOI.XSSF.UserModel
Imports XL = Microsoft.Office.Interop.Excel

Namespace Microsoft.Office.Interop.Excel.Impl
    Public Class Worksheet
        Implements XL.Worksheet

        Friend ReadOnly WB As WorkbookClass
        Friend Sh As ISheet
        Friend SelectionRange As Range
        Friend ActiveCellRange As Range
        ''' <summary>The shapes selected (Shape.Select); while any are, they are the selection.</summary>
        Friend ReadOnly SelectedShapes As New List(Of XL.Shape)
        Private _protectPassword As String
        ''' <summary>Each comment's box by cell address (Comment.Shape); a new comment starts a new one.</summary>
        Friend ReadOnly CommentShapes As New Dictionary(Of String, XL.Shape)

        Public Event SelectionChange As DocEvents_SelectionChangeEventHandler Implements XL.Worksheet.SelectionChange
        Public Event Change As DocEvents_ChangeEventHandler Implements XL.Worksheet.Change

        Public Sub New()
            Me.New(New WorkbookClass(), Nothing)
        End Sub

        Friend Sub New(wb As WorkbookClass, sh As ISheet)
            Me.WB = wb
            Me.Sh = If(sh, wb.Book.GetSheetAt(0))
            SelectionRange = New Range(Me, New Area(1, 1, 1, 1))
            ActiveCellRange = SelectionRange
        End Sub

        Friend ReadOnly Property MaxRow As Integer
            Get
                Return If(WB.IsXlsx, 1048576, 65536)
            End Get
        End Property
        Friend ReadOnly Property MaxCol As Integer
            Get
                Return If(WB.IsXlsx, 16384, 256)
            End Get
        End Property

        Friend Function GetCell(r As Integer, c As Integer, Optional create As Boolean = False) As ICell
            Dim row = Sh.GetRow(r - 1)
            If row Is Nothing Then
                If Not create Then Return Nothing
                row = Sh.CreateRow(r - 1)
            End If
            Dim cell = row.GetCell(c - 1)
            If cell Is Nothing AndAlso create Then
                cell = row.CreateCell(c - 1)
                ' A new cell takes its row's or column's format, as Excel shows it.
                Dim cs = If(row.RowStyle, Sh.GetColumnStyle(c - 1))
                If cs IsNot Nothing Then cell.CellStyle = cs
            End If
            Return cell
        End Function

        ''' <summary>The block from A1-most to the last cell holding a value or format; A1 on an empty sheet.</summary>
        Friend Function UsedArea() As Area
            Dim r1 = Integer.MaxValue, r2 = 0, c1 = Integer.MaxValue, c2 = 0
            For Each row As IRow In Sh
                If row.LastCellNum <= 0 Then Continue For
                Dim any = False
                For Each cell In row.Cells
                    If cell.CellType = CellType.Blank AndAlso cell.CellStyle.Index = 0 Then Continue For
                    any = True
                    c1 = Math.Min(c1, cell.ColumnIndex + 1) : c2 = Math.Max(c2, cell.ColumnIndex + 1)
                Next
                If any Then r1 = Math.Min(r1, row.RowNum + 1) : r2 = Math.Max(r2, row.RowNum + 1)
            Next
            If r2 = 0 Then Return New Area(1, 1, 1, 1)
            Return New Area(r1, c1, r2, c2)
        End Function

        Friend Sub SetSelection(sel As Range, active As Range)
            SelectedShapes.Clear()
            SelectionRange = sel
            ActiveCellRange = active
            If WB.ActiveWs IsNot Me Then Activate()
            WB.RaiseSheetSelectionChange(Me, sel)
            WB.App.OnSelectionChange(Me, sel)
        End Sub

        Private _shapes As List(Of Shape)
        ''' <summary>The sheet's drawing objects; pictures saved in the file are read from NPOI once.</summary>
        Friend ReadOnly Property ShapeList As List(Of Shape)
            Get
                If _shapes IsNot Nothing Then Return _shapes
                _shapes = New List(Of Shape)
                Dim d = TryCast(Sh.DrawingPatriarch, XSSFDrawing)
                If d IsNot Nothing Then
                    For Each s In d.GetShapes()
                        Dim p = TryCast(s, XSSFPicture)
                        If p Is Nothing Then Continue For
                        Dim an = p.ClientAnchor
                        Dim tl = New Range(Me, New Area(an.Row1 + 1, an.Col1 + 1, an.Row1 + 1, an.Col1 + 1))
                        Dim br = New Range(Me, New Area(an.Row2 + 1, an.Col2 + 1, an.Row2 + 1, an.Col2 + 1))
                        Dim shp As New Shape(Me) With {.Type = Microsoft.Office.Core.MsoShapeType.msoPicture, .Name = If(p.Name, "Picture"),
                            .Left = CDbl(tl.Left), .Top = CDbl(tl.Top), .Width = Math.Max(1, CDbl(br.Left) - CDbl(tl.Left)), .Height = Math.Max(1, CDbl(br.Top) - CDbl(tl.Top))}
                        ' Set last: the picture already holds this name and anchor, which Persist would otherwise rewrite from each half-set property.
                        shp.Picture = p
                        _shapes.Add(shp)
                    Next
                End If
                Return _shapes
            End Get
        End Property

        Friend Sub RaiseSelectionChange(target As Range)
            RaiseEvent SelectionChange(target)
        End Sub

        Friend Sub OnChange(target As Range)
            WB.Changed()
            RaiseEvent Change(target)
            WB.App.OnSheetChange(Me, target)
        End Sub

        Public ReadOnly Property Application As Application Implements _Worksheet.Application
            Get
                Return WB.App
            End Get
        End Property
        Public ReadOnly Property Parent As Object Implements _Worksheet.Parent
            Get
                Return WB
            End Get
        End Property
        Public Property Name As String Implements _Worksheet.Name
            Get
                Return Sh.SheetName
            End Get
            Set(value As String)
                If value = Sh.SheetName Then Return
                If value.Length > 31 OrElse value.IndexOfAny("\/?*[]:".ToCharArray()) >= 0 OrElse WB.SheetByName(value) IsNot Nothing Then
                    Throw New Global.System.Runtime.InteropServices.COMException("That name is already taken or is not valid.")
                End If
                WB.Book.SetSheetName(WB.Book.GetSheetIndex(Sh), value)
                WB.Changed()
            End Set
        End Property
        Public ReadOnly Property Index As Integer Implements _Worksheet.Index
            Get
                Return WB.SheetList.IndexOf(Me) + 1
            End Get
        End Property
        Public ReadOnly Property Type As XlSheetType = XlSheetType.xlWorksheet Implements _Worksheet.Type
        Public Property Visible As XlSheetVisibility Implements _Worksheet.Visible
            Get
                Dim i = WB.Book.GetSheetIndex(Sh)
                If WB.Book.IsSheetVeryHidden(i) Then Return XlSheetVisibility.xlSheetVeryHidden
                If WB.Book.IsSheetHidden(i) Then Return XlSheetVisibility.xlSheetHidden
                Return XlSheetVisibility.xlSheetVisible
            End Get
            Set(value As XlSheetVisibility)
                Dim v = If(value = XlSheetVisibility.xlSheetVeryHidden, SheetState.VeryHidden, If(value = XlSheetVisibility.xlSheetHidden, SheetState.Hidden, SheetState.Visible))
                If v <> SheetState.Visible AndAlso WB.SheetList.Where(Function(s) s.Visible = XlSheetVisibility.xlSheetVisible AndAlso s IsNot Me).Count() = 0 Then
                    Throw New Global.System.Runtime.InteropServices.COMException("Unable to set the Visible property of the Worksheet class")
                End If
                WB.Book.SetSheetHidden(WB.Book.GetSheetIndex(Sh), v)
            End Set
        End Property
        Public ReadOnly Property Cells As XL.Range Implements _Worksheet.Cells
            Get
                Return New Range(Me, New Area(1, 1, MaxRow, MaxCol))
            End Get
        End Property
        Public ReadOnly Property Rows As XL.Range Implements _Worksheet.Rows
            Get
                Return New Range(Me, New Area(1, 1, MaxRow, MaxCol)) With {.ByRows = True}
            End Get
        End Property
        Public ReadOnly Property Columns As XL.Range Implements _Worksheet.Columns
            Get
                Return New Range(Me, New Area(1, 1, MaxRow, MaxCol)) With {.ByColumns = True}
            End Get
        End Property
        Public ReadOnly Property Range(Cell1 As Object, Optional Cell2 As Object = Nothing) As XL.Range Implements _Worksheet.Range
            Get
                Return RangeOf(Cell1, Cell2)
            End Get
        End Property

        ''' <summary>Range(text) or Range(cell1, cell2): the smallest block holding both.</summary>
        Friend Function RangeOf(Cell1 As Object, Cell2 As Object) As Range
            Dim a = ToRange(Cell1)
            If IsNone(Cell2) Then Return a
            Dim b = ToRange(Cell2)
            Dim x = a.Bounds(), y = b.Bounds()
            Return New Range(Me, New Area(Math.Min(x.R1, y.R1), Math.Min(x.C1, y.C1), Math.Max(x.R2, y.R2), Math.Max(x.C2, y.C2)))
        End Function

        Private Function ToRange(o As Object) As Range
            If TypeOf o Is Range Then Return DirectCast(o, Range)
            Dim text = CStr(o).Trim()
            Dim areas As New List(Of Area)
            Dim target = Me
            For Each part In text.Split(","c)
                Dim sheet = ""
                Dim refText = XlAddr.SplitSheet(part.Trim(), sheet)
                If sheet <> "" Then target = If(WB.SheetByName(sheet), Me)
                Dim a As Area
                If XlAddr.TryParseArea(refText, MaxRow, MaxCol, a) Then
                    areas.Add(a)
                    Continue For
                End If
                ' A defined name stands for the range it refers to.
                Dim nm = WB.Names.Find(refText, Me)
                If nm Is Nothing Then Throw New Global.System.Runtime.InteropServices.COMException("Method 'Range' of object '_Worksheet' failed")
                Dim r = nm.RefersToRange
                target = r.Ws
                areas.AddRange(r.AreaList)
            Next
            Return New Range(target, areas)
        End Function

        Public ReadOnly Property UsedRange As XL.Range Implements _Worksheet.UsedRange
            Get
                Return New Range(Me, UsedArea())
            End Get
        End Property
        Public ReadOnly Property Names As Names Implements _Worksheet.Names
            Get
                ' Returns the whole workbook's Names collection, unlike Excel, where
                ' Worksheet.Names holds only the names scoped to that sheet.
                Return WB.Names
            End Get
        End Property
        Public ReadOnly Property Shapes As Shapes Implements _Worksheet.Shapes
            Get
                Return New Shapes(Me)
            End Get
        End Property
        Public ReadOnly Property Comments As Comments Implements _Worksheet.Comments
            Get
                Return New Comments(Me)
            End Get
        End Property
        Public ReadOnly Property Hyperlinks As Hyperlinks Implements _Worksheet.Hyperlinks
            Get
                Return New Hyperlinks(Me, Nothing)
            End Get
        End Property
        Public ReadOnly Property ListObjects As New ListObjects Implements _Worksheet.ListObjects
        Public ReadOnly Property AutoFilter As AutoFilter Implements _Worksheet.AutoFilter
            Get
                Return If(AutoFilterRange Is Nothing, Nothing, New AutoFilter(AutoFilterRange))
            End Get
        End Property
        Friend AutoFilterRange As Range
        Public ReadOnly Property Sort As Sort Implements _Worksheet.Sort
            Get
                If _sort Is Nothing Then _sort = New Sort(Me)
                Return _sort
            End Get
        End Property
        Private _sort As Sort
        Public ReadOnly Property PageSetup As New PageSetup Implements _Worksheet.PageSetup
        Public ReadOnly Property HPageBreaks As New HPageBreaks Implements _Worksheet.HPageBreaks
        Public ReadOnly Property VPageBreaks As New VPageBreaks Implements _Worksheet.VPageBreaks
        Public ReadOnly Property [Next] As Object Implements _Worksheet.Next
            Get
                Dim i = WB.SheetList.IndexOf(Me)
                Return If(i + 1 < WB.SheetList.Count, WB.SheetList(i + 1), Nothing)
            End Get
        End Property
        Public ReadOnly Property ProtectContents As Boolean Implements _Worksheet.ProtectContents
            Get
                Return Sh.Protect
            End Get
        End Property
        Public ReadOnly Property ProtectDrawingObjects As Boolean Implements _Worksheet.ProtectDrawingObjects
            Get
                ' Reports the same sheet protection flag as ProtectContents, unlike Excel, where
                ' drawing objects are protected separately from contents.
                Return Sh.Protect
            End Get
        End Property
        Public Property AutoFilterMode As Boolean Implements _Worksheet.AutoFilterMode
            Get
                Return AutoFilterRange IsNot Nothing
            End Get
            Set(value As Boolean)
                If Not value AndAlso AutoFilterRange IsNot Nothing Then
                    ShowAllData()
                    AutoFilterRange = Nothing
                End If
            End Set
        End Property
        ''' <summary>True while a filter hides rows.</summary>
        Public ReadOnly Property FilterMode As Boolean Implements _Worksheet.FilterMode
            Get
                Return AutoFilterRange IsNot Nothing AndAlso FilteredRows.Count > 0
            End Get
        End Property
        Friend ReadOnly FilteredRows As New HashSet(Of Integer)
        ''' <summary>The rows each filtered column hides; a row shows only when no column hides it.</summary>
        Friend ReadOnly FieldHidden As New Dictionary(Of Integer, HashSet(Of Integer))
        Public ReadOnly Property Tab As New Tab Implements _Worksheet.Tab

        Public Sub Activate() Implements _Worksheet.Activate
            WB.Activate()
            If WB.ActiveWs Is Me Then Return
            Dim old = WB.ActiveWs
            WB.ActiveWs = Me
            WB.App.OnSheetActivate(Me, old)
        End Sub
        Public Sub [Select](Optional Replace As Object = Nothing) Implements _Worksheet.Select
            ' The Replace argument is ignored in this stub, unlike Excel, where passing False adds
            ' the sheet to the current group of selected sheets.
            Activate()
        End Sub
        Public Sub Delete() Implements _Worksheet.Delete
            ' Fails only when exactly one sheet remains. Excel refuses to delete the last visible
            ' sheet, so a lone visible sheet beside hidden ones can still be deleted here.
            If WB.SheetList.Count = 1 Then Throw New Global.System.Runtime.InteropServices.COMException("A workbook must contain at least one visible worksheet.")
            Dim i = WB.SheetList.IndexOf(Me)
            WB.Book.RemoveSheetAt(WB.Book.GetSheetIndex(Sh))
            WB.SheetList.Remove(Me)
            If WB.ActiveWs Is Me Then WB.SheetList(Math.Min(i, WB.SheetList.Count - 1)).Activate()
            WB.Changed()
        End Sub
        Public Sub Calculate() Implements _Worksheet.Calculate
            ' Recalculates the whole workbook, unlike Excel, where Worksheet.Calculate
            ' recalculates only this sheet.
            WB.Recalculate()
        End Sub
        ''' <summary>Copies the sheet into this or another workbook, before or after a sheet (a new workbook when neither).</summary>
        Public Sub Copy(Optional Before As Object = Nothing, Optional After As Object = Nothing) Implements _Worksheet.Copy
            Dim anchor = DirectCast(If(NoneToNull(Before), NoneToNull(After)), Worksheet)
            Dim target = If(anchor Is Nothing, DirectCast(WB.App.Workbooks.Add(), WorkbookClass), anchor.WB)
            Dim baseName = Name, n = 2, newName = Name
            Do While target.SheetByName(newName) IsNot Nothing
                newName = baseName & " (" & n & ")"
                n += 1
            Loop
            Dim sh As ISheet
            If target Is WB Then
                sh = WB.Book.CloneSheet(WB.Book.GetSheetIndex(Me.Sh))
                WB.Book.SetSheetName(WB.Book.GetSheetIndex(sh), newName)
            Else
                sh = target.Book.CreateSheet(newName)
                Dim ws As New Worksheet(target, sh)
                UsedRange.Copy(ws.Range("A1"))
            End If
            Dim copy = New Worksheet(target, sh)
            Dim pos = If(anchor Is Nothing, target.SheetList.Count, target.SheetList.IndexOf(anchor) + If(IsNone(Before), 1, 0))
            If anchor Is Nothing AndAlso target.SheetList.Count = 1 Then
                ' The new workbook's blank sheet gives way to the copy.
                target.Book.RemoveSheetAt(0)
                target.SheetList.Clear()
                pos = 0
            End If
            target.Book.SetSheetOrder(sh.SheetName, pos)
            target.SheetList.Insert(pos, copy)
            target.Changed()
            copy.Activate()
        End Sub
        Public Sub Move(Optional Before As Object = Nothing, Optional After As Object = Nothing) Implements _Worksheet.Move
            Dim anchor = DirectCast(If(NoneToNull(Before), NoneToNull(After)), Worksheet)
            If anchor Is Nothing OrElse anchor.WB IsNot WB Then
                Copy(Before, After)
                Delete()
                Return
            End If
            WB.SheetList.Remove(Me)
            Dim pos = WB.SheetList.IndexOf(anchor) + If(IsNone(Before), 1, 0)
            WB.SheetList.Insert(pos, Me)
            WB.Book.SetSheetOrder(Sh.SheetName, pos)
        End Sub
        ''' <summary>
        ''' Link is ignored in this stub, unlike Excel, where Link set to True pastes a link to the
        ''' source data.
        ''' </summary>
        Public Sub Paste(Optional Destination As Object = Nothing, Optional Link As Object = Nothing) Implements _Worksheet.Paste
            Dim dest = If(TryCast(Destination, Range), SelectionRange)
            ' A picture on the clipboard goes in as a picture at the destination's corner (Mono's clipboard keeps no images).
            If System.Windows.Forms.Clipboard.ContainsImage() Then
                Dim fp = Global.System.IO.Path.Combine(Global.System.IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".png")
                System.Windows.Forms.Clipboard.GetImage().Save(fp, System.Drawing.Imaging.ImageFormat.Png)
                Shapes.AddPicture(fp, Microsoft.Office.Core.MsoTriState.msoFalse, Microsoft.Office.Core.MsoTriState.msoTrue, CSng(dest.Left), CSng(dest.Top))
                Return
            End If
            dest.PasteSpecial()
        End Sub
        Public Sub PasteSpecial(Optional Format As Object = Nothing, Optional Link As Object = Nothing, Optional DisplayAsIcon As Object = Nothing, Optional IconFileName As Object = Nothing, Optional IconIndex As Object = Nothing, Optional IconLabel As Object = Nothing, Optional NoHTMLFormatting As Object = Nothing) Implements _Worksheet.PasteSpecial
            ' All arguments are ignored and a plain Paste runs, unlike Excel, where Format, Link
            ' and the icon options pick what form the clipboard contents take.
            Paste()
        End Sub
        ''' <summary>
        ''' Only Password is used. DrawingObjects, Contents, Scenarios, UserInterfaceOnly and every
        ''' Allow option are ignored in this stub, whereas Excel applies each of them to the
        ''' protection.
        ''' </summary>
        Public Sub Protect(Optional Password As Object = Nothing, Optional DrawingObjects As Object = Nothing, Optional Contents As Object = Nothing, Optional Scenarios As Object = Nothing, Optional UserInterfaceOnly As Object = Nothing, Optional AllowFormattingCells As Object = Nothing, Optional AllowFormattingColumns As Object = Nothing, Optional AllowFormattingRows As Object = Nothing, Optional AllowInsertingColumns As Object = Nothing, Optional AllowInsertingRows As Object = Nothing, Optional AllowInsertingHyperlinks As Object = Nothing, Optional AllowDeletingColumns As Object = Nothing, Optional AllowDeletingRows As Object = Nothing, Optional AllowSorting As Object = Nothing, Optional AllowFiltering As Object = Nothing, Optional AllowUsingPivotTables As Object = Nothing) Implements _Worksheet.Protect
            _protectPassword = CStr(If(NoneToNull(Password), ""))
            ' NPOI takes a null password as "unprotect"; Excel protects without one, so the empty password stands in.
            Sh.ProtectSheet(_protectPassword)
        End Sub
        Public Sub Unprotect(Optional Password As Object = Nothing) Implements _Worksheet.Unprotect
            If Not String.IsNullOrEmpty(_protectPassword) AndAlso CStr(If(NoneToNull(Password), "")) <> _protectPassword Then Throw New Global.System.Runtime.InteropServices.COMException("The password you supplied is not correct.")
            Sh.ProtectSheet(Nothing)
        End Sub
        Public Sub ShowAllData() Implements _Worksheet.ShowAllData
            For Each r In FilteredRows
                Dim row = Sh.GetRow(r - 1)
                If row IsNot Nothing Then row.ZeroHeight = False
            Next
            FilteredRows.Clear()
            FieldHidden.Clear()
        End Sub
        Public Sub ResetAllPageBreaks() Implements _Worksheet.ResetAllPageBreaks
            ' Clears only the horizontal page breaks, unlike Excel, which resets the vertical
            ' breaks as well.
            HPageBreaks.List.Clear()
        End Sub
        Public Function Evaluate(Name As Object) As Object Implements _Worksheet.Evaluate
            Dim text = CStr(Name).Trim()
            If text.StartsWith("=") Then text = text.Substring(1)
            Try
                Return RangeOf(text, Nothing)
            Catch
            End Try
            Return FormulaEval.Evaluate(Me, text)
        End Function
        Public Function PivotTables(Optional Index As Object = Nothing) As Object Implements _Worksheet.PivotTables
            Dim p As New PivotTables
            If IsNone(Index) Then Return p
            Return p(Index)
        End Function
        Public Function Pictures(Optional Index As Object = Nothing) As Object Implements _Worksheet.Pictures
            Dim p As New Pictures(Me)
            If IsNone(Index) Then Return p
            Return p.Item(Index)
        End Function
        Public Function ChartObjects(Optional Index As Object = Nothing) As Object Implements _Worksheet.ChartObjects
            ' Index is ignored and every shape on the sheet comes back, unlike Excel, which
            ' returns only the chart objects, or a single one when Index is given.
            Return New Shapes(Me)
        End Function
    End Class
End Namespace
