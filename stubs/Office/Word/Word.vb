' Stand-in for Microsoft.Office.Interop.Word as far as the suite calls it: Word's Application, Documents.Open of a
' .docx (read and written with NPOI's XWPF), paragraphs, ranges by character position and bookmarks. Positions count
' each paragraph's text plus one paragraph mark, as Word does. Word itself (layout, fields, tables' own API) is not rebuilt.
Imports System.Runtime.InteropServices
Imports NPOI.XWPF.UserModel
Imports NPOI.OpenXmlFormats.Wordprocessing

Namespace Microsoft.Office.Interop.Word
    <ComImport, Guid("00020970-0000-0000-C000-000000000046"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch), CoClass(GetType(ApplicationClass))>
    Public Interface Application
        ReadOnly Property Documents As Documents
        Property Visible As Boolean
        Sub Quit(Optional SaveChanges As Object = Nothing, Optional OriginalFormat As Object = Nothing, Optional RouteDocument As Object = Nothing)
    End Interface

    Public Class ApplicationClass
        Implements Application
        Public ReadOnly Property Documents As New Documents Implements Application.Documents
        Public Property Visible As Boolean Implements Application.Visible
        Public Sub Quit(Optional SaveChanges As Object = Nothing, Optional OriginalFormat As Object = Nothing, Optional RouteDocument As Object = Nothing) Implements Application.Quit
            For Each d In Documents.Items.ToArray()
                d.Close(SaveChanges)
            Next
        End Sub
    End Class

    Public Class Documents
        Implements IEnumerable
        Friend ReadOnly Items As New List(Of Document)
        ''' <summary>
        ''' Only FileName is used: the file is read as .docx whatever Format, ReadOnly or the
        ''' passwords say, and opening a file already open gives a second, separate Document where
        ''' Word returns the open one.
        ''' </summary>
        Public Function Open(FileName As Object, Optional ConfirmConversions As Object = Nothing, Optional [ReadOnly] As Object = Nothing, Optional AddToRecentFiles As Object = Nothing, Optional PasswordDocument As Object = Nothing, Optional PasswordTemplate As Object = Nothing, Optional Revert As Object = Nothing, Optional WritePasswordDocument As Object = Nothing, Optional WritePasswordTemplate As Object = Nothing, Optional Format As Object = Nothing, Optional Encoding As Object = Nothing, Optional Visible As Object = Nothing) As Document
            Dim d As Document
            Using fs As New Global.System.IO.FileStream(CStr(FileName), Global.System.IO.FileMode.Open, Global.System.IO.FileAccess.Read, Global.System.IO.FileShare.ReadWrite)
                d = New Document(Me, New XWPFDocument(fs), Global.System.IO.Path.GetFullPath(CStr(FileName)))
            End Using
            Items.Add(d)
            Return d
        End Function
        Public Function Add(Optional Template As Object = Nothing, Optional NewTemplate As Object = Nothing, Optional DocumentType As Object = Nothing, Optional Visible As Object = Nothing) As Document
            ' The new document's FullName, and so its Name, is empty, where Word names it
            ' Document1 and up.
            Dim d As New Document(Me, New XWPFDocument(), "")
            Items.Add(d)
            Return d
        End Function
        Public ReadOnly Property Count As Integer
            Get
                Return Items.Count
            End Get
        End Property
        Default Public ReadOnly Property Item(Index As Object) As Document
            Get
                ' Only a number is accepted, while Word also takes a document's name here.
                Return Items(CInt(Index) - 1)
            End Get
        End Property
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Items.ToArray().GetEnumerator()
        End Function
    End Class

    Public Class Document
        Private ReadOnly _owner As Documents
        Private ReadOnly _doc As XWPFDocument
        Private ReadOnly _paras As List(Of XWPFParagraph)
        Friend ReadOnly Texts As New List(Of String)
        Friend ReadOnly Marks As New List(Of Bookmark)
        Private ReadOnly _dirty As New HashSet(Of Integer)

        Friend Sub New(owner As Documents, doc As XWPFDocument, fullName As String)
            _owner = owner
            _doc = doc
            Me.FullName = fullName
            ' Table paragraphs come after all body paragraphs, whatever their place in the file,
            ' and cells add no end-of-cell marks, so positions after a table differ from Word's.
            _paras = doc.Paragraphs.Concat(doc.Tables.SelectMany(Function(t) t.Rows.SelectMany(Function(r) r.GetTableCells().SelectMany(Function(c) c.Paragraphs)))).ToList()
            If _paras.Count = 0 Then _paras.Add(doc.CreateParagraph())
            Dim open As New Dictionary(Of String, Bookmark)
            Dim offset = 0
            For i = 0 To _paras.Count - 1
                Dim sb As New Text.StringBuilder
                Dim ctp = _paras(i).GetCTP()
                For k = 0 To ctp.Items.Count - 1
                    Dim it = ctp.Items(k)
                    If TypeOf it Is CT_R Then
                        ' Only the runs' text elements count, so tabs and breaks take no position
                        ' here, whereas Word counts each as a character.
                        For Each t In DirectCast(it, CT_R).GetTList()
                            sb.Append(t.Value)
                        Next
                    ElseIf TypeOf it Is CT_Bookmark Then
                        Dim b As New Bookmark(Me) With {.Name = DirectCast(it, CT_Bookmark).name, .Start = offset + sb.Length, .End = offset + sb.Length}
                        open(DirectCast(it, CT_Bookmark).id) = b
                        Marks.Add(b)
                    ElseIf TypeOf it Is CT_MarkupRange AndAlso ctp.ItemsElementName(k) = ParagraphItemsChoiceType.bookmarkEnd Then
                        Dim b As Bookmark = Nothing
                        If open.TryGetValue(DirectCast(it, CT_MarkupRange).id, b) Then b.End = offset + sb.Length
                    End If
                Next
                Texts.Add(sb.ToString())
                If Marks.Count > 0 Then _dirty.Add(i)
                offset += sb.Length + 1
            Next
        End Sub

        Public Property FullName As String
        Public ReadOnly Property Name As String
            Get
                Return Global.System.IO.Path.GetFileName(FullName)
            End Get
        End Property
        Public Property Saved As Boolean = True

        Friend ReadOnly Property Content As String
            Get
                Return String.Concat(Texts.Select(Function(t) t & vbCr))
            End Get
        End Property

        ''' <summary>Paragraph index and its start position for a character position.</summary>
        Private Function ParaAt(pos As Integer, ByRef start As Integer) As Integer
            start = 0
            For i = 0 To Texts.Count - 1
                If pos <= start + Texts(i).Length Then Return i
                start += Texts(i).Length + 1
            Next
            start -= Texts(Texts.Count - 1).Length + 1
            Return Texts.Count - 1
        End Function

        ''' <summary>Replaces characters start..end (within one paragraph's text) and moves the bookmarks after them.</summary>
        Friend Sub Replace(start As Integer, [end] As Integer, text As String)
            Dim ps As Integer
            Dim i = ParaAt(start, ps)
            Dim t = Texts(i)
            Dim a = Math.Min(start - ps, t.Length), b = Math.Max(a, Math.Min([end] - ps, t.Length))
            ' A paragraph mark in the new text stays inside the same paragraph as a line-feed
            ' character instead of starting a new paragraph as in Word.
            text = text.Replace(vbCrLf, vbLf).Replace(vbCr, vbLf)
            Texts(i) = t.Substring(0, a) & text & t.Substring(b)
            Dim delta = text.Length - (b - a)
            For Each m In Marks
                If m.Start >= ps + b Then m.Start += delta
                If m.End >= ps + b Then m.End += delta
            Next
            _dirty.Add(i)
            Saved = False
        End Sub

        Friend Sub MarkChanged(pos As Integer)
            Dim ps As Integer
            _dirty.Add(ParaAt(pos, ps))
        End Sub

        Public ReadOnly Property Bookmarks As New Bookmarks(Me)

        Public ReadOnly Property Paragraphs As Paragraphs
            Get
                Dim list As New List(Of Paragraph)
                Dim start = 0
                For Each t In Texts
                    list.Add(New Paragraph With {.Range = New Range(Me, start, start + t.Length + 1)})
                    start += t.Length + 1
                Next
                Return New Paragraphs(list)
            End Get
        End Property

        Public Function Range(Optional Start As Object = Nothing, Optional [End] As Object = Nothing) As Range
            Return New Range(Me, If(Start Is Nothing, 0, CInt(Start)), If([End] Is Nothing, Content.Length, CInt([End])))
        End Function

        ''' <summary>Writes changed paragraphs back (first run's format kept) with their bookmarks, then the file.</summary>
        Private Sub WriteTo(path As String)
            Dim ps = 0, id = 1
            Dim ids = Marks.ToDictionary(Function(m) m, Function(m) (Marks.IndexOf(m) + 1).ToString())
            For i = 0 To _paras.Count - 1
                If _dirty.Contains(i) Then
                    Dim ctp = _paras(i).GetCTP()
                    Dim rpr = ctp.GetRList().Select(Function(r) r.rPr).FirstOrDefault(Function(x) x IsNot Nothing)
                    Do While ctp.SizeOfRArray() > 0
                        ctp.RemoveR(0)
                    Loop
                    Do While ctp.GetBookmarkStartList().Count > 0
                        ctp.RemoveBookmarkStart(0)
                    Loop
                    Do While ctp.GetBookmarkEndList().Count > 0
                        ctp.RemoveBookmarkEnd(0)
                    Loop
                    Dim t = Texts(i)
                    Dim cuts = Marks.SelectMany(Function(m) {m.Start, m.End}).Where(Function(p) p >= ps AndAlso p <= ps + t.Length).Select(Function(p) p - ps).Concat({0, t.Length}).Distinct().OrderBy(Function(p) p).ToList()
                    For c = 0 To cuts.Count - 1
                        For Each m In Marks.Where(Function(x) x.End - ps = cuts(c) AndAlso x.Start <> x.End)
                            ctp.AddNewBookmarkEnd().id = ids(m)
                        Next
                        For Each m In Marks.Where(Function(x) x.Start - ps = cuts(c))
                            Dim bs = ctp.AddNewBookmarkStart()
                            bs.id = ids(m)
                            bs.name = m.Name
                            If m.Start = m.End Then ctp.AddNewBookmarkEnd().id = ids(m)
                        Next
                        If c < cuts.Count - 1 AndAlso cuts(c + 1) > cuts(c) Then
                            Dim r = ctp.AddNewR()
                            If rpr IsNot Nothing Then r.rPr = rpr
                            Dim tx = r.AddNewT()
                            tx.Value = t.Substring(cuts(c), cuts(c + 1) - cuts(c))
                            tx.space = "preserve"
                        End If
                    Next
                End If
                ps += Texts(i).Length + 1
            Next
            Using ms As New Global.System.IO.MemoryStream()
                _doc.Write(ms)
                ' Opened before it is emptied: a file another program holds fails as in Word, left whole (Mono would truncate it first).
                Using fs As New Global.System.IO.FileStream(path, Global.System.IO.FileMode.OpenOrCreate, Global.System.IO.FileAccess.Write, Global.System.IO.FileShare.Read)
                    fs.SetLength(0)
                    Dim b = ms.ToArray()
                    fs.Write(b, 0, b.Length)
                End Using
            End Using
        End Sub

        Public Sub Save()
            WriteTo(FullName)
            Saved = True
        End Sub
        ''' <summary>
        ''' FileFormat and the other options are ignored, so the file is always written as .docx.
        ''' </summary>
        Public Sub SaveAs(Optional FileName As Object = Nothing, Optional FileFormat As Object = Nothing, Optional LockComments As Object = Nothing, Optional Password As Object = Nothing, Optional AddToRecentFiles As Object = Nothing, Optional WritePassword As Object = Nothing, Optional ReadOnlyRecommended As Object = Nothing, Optional EmbedTrueTypeFonts As Object = Nothing, Optional SaveNativePictureFormat As Object = Nothing, Optional SaveFormsData As Object = Nothing, Optional SaveAsAOCELetter As Object = Nothing)
            FullName = Global.System.IO.Path.GetFullPath(CStr(FileName))
            Save()
        End Sub
        Public Sub SaveAs2(Optional FileName As Object = Nothing, Optional FileFormat As Object = Nothing)
            SaveAs(FileName, FileFormat)
        End Sub
        Public Sub Close(Optional SaveChanges As Object = Nothing, Optional OriginalFormat As Object = Nothing, Optional RouteDocument As Object = Nothing)
            ' With no SaveChanges the document closes unsaved without a prompt, and Word's
            ' wdPromptToSaveChanges (-2) converts to True and saves; Word would ask in both cases.
            If SaveChanges IsNot Nothing AndAlso CBool(SaveChanges) Then Save()
            _owner.Items.Remove(Me)
        End Sub
    End Class

    Public Class Range
        Private ReadOnly _doc As Document
        Friend Sub New(doc As Document, start As Integer, [end] As Integer)
            _doc = doc
            Me.Start = start
            Me.End = [end]
        End Sub
        Public Property Start As Integer
        Public Property [End] As Integer
        Friend Mark As Bookmark
        ''' <summary>The characters of the range; setting it replaces them in the document.</summary>
        Public Property Text As String
            Get
                Dim c = _doc.Content
                Dim s = Math.Min(Start, c.Length)
                Return c.Substring(s, Math.Max(0, Math.Min([End], c.Length) - s))
            End Get
            Set(value As String)
                _doc.Replace(Start, [End], If(value, ""))
                [End] = Start + If(value, "").Length
                If Mark IsNot Nothing Then Mark.Delete()
            End Set
        End Property
    End Class

    Public Class Paragraph
        Public Property Range As Range
    End Class

    Public Class Paragraphs
        Implements IEnumerable
        Private ReadOnly _items As List(Of Paragraph)
        Friend Sub New(items As List(Of Paragraph))
            _items = items
        End Sub
        Public ReadOnly Property Count As Integer
            Get
                Return _items.Count
            End Get
        End Property
        Default Public ReadOnly Property Item(Index As Integer) As Paragraph
            Get
                Return _items(Index - 1)
            End Get
        End Property
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _items.GetEnumerator()
        End Function
    End Class

    Public Class Bookmark
        Private ReadOnly _doc As Document
        Friend Sub New(doc As Document)
            _doc = doc
        End Sub
        Public Property Name As String
        Friend Start, [End] As Integer
        ''' <summary>The bookmarked text; setting Range.Text replaces it and, as in Word, deletes the bookmark.</summary>
        Public ReadOnly Property Range As Range
            Get
                Return New Range(_doc, Start, [End]) With {.Mark = Me}
            End Get
        End Property
        Public Sub Delete()
            _doc.MarkChanged(Start)
            _doc.MarkChanged([End])
            _doc.Marks.Remove(Me)
        End Sub

    End Class

    Public Class Bookmarks
        Implements IEnumerable
        Private ReadOnly _doc As Document
        Friend Sub New(doc As Document)
            _doc = doc
        End Sub
        Public ReadOnly Property Count As Integer
            Get
                Return _doc.Marks.Count
            End Get
        End Property
        ''' <summary>As Word, a name of 1 to 40 letters, digits and underscores, not starting with a digit (a leading
        ''' underscore makes a hidden bookmark); any other name fails with Word's "Bad bookmark name." error.</summary>
        Public Function Add(Name As String, Optional Range As Object = Nothing) As Bookmark
            If Not System.Text.RegularExpressions.Regex.IsMatch(If(Name, ""), "^(?!\d)\w{1,40}$") Then Throw New COMException("Bad bookmark name.", &H800A16C4)
            Dim r = DirectCast(Range, Range)
            _doc.Marks.RemoveAll(Function(m) m.Name = Name)
            Dim b As New Bookmark(_doc) With {.Name = Name, .Start = If(r Is Nothing, 0, r.Start), .End = If(r Is Nothing, 0, r.End)}
            _doc.Marks.Add(b)
            _doc.MarkChanged(b.Start)
            _doc.MarkChanged(b.End)
            Return b
        End Function
        Public Function Exists(Name As String) As Boolean
            Return _doc.Marks.Exists(Function(b) b.Name = Name)
        End Function
        Default Public ReadOnly Property Item(Index As Object) As Bookmark
            Get
                ' A missing name gives Nothing here, where Word raises an error that the requested
                ' member does not exist.
                If TypeOf Index Is String Then Return _doc.Marks.Find(Function(b) b.Name = CStr(Index))
                Return _doc.Marks(CInt(Index) - 1)
            End Get
        End Property
        ''' <summary>As Word's, by index over the live collection: a bookmark deleted during the walk moves the next one into its place, which the walk then passes by.</summary>
        Public Iterator Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Dim i = 0
            Do While i < _doc.Marks.Count
                Yield _doc.Marks(i)
                i += 1
            Loop
        End Function
    End Class
End Namespace
