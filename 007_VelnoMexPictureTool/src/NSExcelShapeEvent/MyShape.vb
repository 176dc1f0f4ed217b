' Keeps a snapshot of an Excel shape's name, ID, position and size, copied out of the interop
' object into plain fields. The constructor records the ID once and then calls Update to fill the
' rest. Callers can call Update again later to refresh geometry and name from a shape.
Imports Microsoft.Office.Interop

Namespace NSExcelShapeEvent
    Public Class MyShape
        Private _name As String
        Public ReadOnly Property Name As String
            Get
                Return _name
            End Get
        End Property

        Private _id As Integer
        Public ReadOnly Property ID As Integer
            Get
                Return _id
            End Get
        End Property

        Private _top As Double
        Public ReadOnly Property Top As Double
            Get
                Return _top
            End Get
        End Property


        Private _left As Double
        Public ReadOnly Property Left As Double
            Get
                Return _left
            End Get
        End Property

        Private _height As Double
        Public ReadOnly Property Height As Double
            Get
                Return _height
            End Get
        End Property

        Private _width As Double
        Public ReadOnly Property Width As Double
            Get
                Return _width
            End Get
        End Property
        ''' <summary>
        ''' ID is set only here, so it stays as it was when the snapshot was built.
        ''' </summary>
        Sub New(shape As Excel.Shape)
            _name = shape.Name
            _id = shape.ID
            Update(shape)
        End Sub

        ''' <summary>
        ''' Overwrites position, size and name but leaves _id alone, so after a rename Name changes
        ''' while ID stays the same.
        ''' </summary>
        Sub Update(shape As Excel.Shape)
            _top = shape.Top
            _left = shape.Left
            _height = shape.Height
            _width = shape.Width
            _name = shape.Name
        End Sub
    End Class

End Namespace
