' Part of the Excel stand-in: in the real interop assembly Shapes.Item is a method that C# calls as Shapes.Item(i);
' the stand-in's collections have a default property, which C# sees as an indexer only. This lets C# call Item(i).
Imports System.Runtime.CompilerServices

Namespace Microsoft.Office.Interop.Excel
    Public Module CSharpItem
        <Extension>
        Public Function Item(shapes As Shapes, Index As Object) As Shape
            Return shapes(Index)
        End Function
    End Module
End Namespace
