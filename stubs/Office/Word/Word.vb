' Stand-in for Microsoft.Office.Interop.Word as far as the suite calls it: a document's paragraphs, ranges and
' bookmarks. The text is held in memory; Word itself is not rebuilt.
Namespace Microsoft.Office.Interop.Word
    Public Class Document
        Public Property Content As String = ""
        Public Property FullName As String = ""
        Public ReadOnly Property Bookmarks As New Bookmarks
        Public ReadOnly Property Paragraphs As Paragraphs
            Get
                Dim list As New List(Of Paragraph)
                Dim start = 0
                Do While start < Content.Length
                    Dim e = Content.IndexOf(vbCr, start)
                    e = If(e < 0, Content.Length, e + 1)
                    list.Add(New Paragraph With {.Range = Range(start, e)})
                    start = e
                Loop
                Return New Paragraphs(list)
            End Get
        End Property
        Public Function Range(Optional Start As Object = Nothing, Optional [End] As Object = Nothing) As Range
            Return New Range(Me, If(Start Is Nothing, 0, CInt(Start)), If([End] Is Nothing, Content.Length, CInt([End])))
        End Function
        Public Sub Save()
        End Sub
        Public Sub Close(Optional SaveChanges As Object = Nothing, Optional OriginalFormat As Object = Nothing, Optional RouteDocument As Object = Nothing)
        End Sub
    End Class

    Public Class Range
        Private ReadOnly _doc As Document
        Public Sub New(doc As Document, start As Integer, [end] As Integer)
            _doc = doc
            Me.Start = start
            Me.End = [end]
        End Sub
        Public Property Start As Integer
        Public Property [End] As Integer
        Public ReadOnly Property Text As String
            Get
                Return _doc.Content.Substring(Start, [End] - Start)
            End Get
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
        Friend Owner As Bookmarks
        Public Property Name As String
        Public Property Range As Range
        Public Sub Delete()
            Owner.Items.Remove(Me)
        End Sub
    End Class

    Public Class Bookmarks
        Implements IEnumerable
        Friend ReadOnly Items As New List(Of Bookmark)
        Public ReadOnly Property Count As Integer
            Get
                Return Items.Count
            End Get
        End Property
        Public Function Add(Name As String, Optional Range As Object = Nothing) As Bookmark
            Dim b As New Bookmark With {.Owner = Me, .Name = Name, .Range = Range}
            Items.Add(b)
            Return b
        End Function
        Public Function Exists(Name As String) As Boolean
            Return Items.Exists(Function(b) b.Name = Name)
        End Function
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Items.ToArray().GetEnumerator()
        End Function
    End Class
End Namespace
