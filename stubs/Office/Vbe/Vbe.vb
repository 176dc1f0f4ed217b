' Stand-in for Microsoft.Vbe.Interop (the VBA editor's object model): a workbook's project holds modules of
' code lines. No VBA engine runs here, so Application.Run of a VBA macro fails as in an Excel without the macro.
Namespace Microsoft.Vbe.Interop
    Public Enum vbext_ComponentType
        vbext_ct_StdModule = 1
        vbext_ct_ClassModule = 2
        vbext_ct_MSForm = 3
        vbext_ct_Document = 100
    End Enum
    Public Enum vbext_ProcKind
        vbext_pk_Proc = 0
        vbext_pk_Let = 1
        vbext_pk_Set = 2
        vbext_pk_Get = 3
    End Enum

    Public Class VBProject
        Public ReadOnly Property VBComponents As New VBComponents
        Public Property Name As String = "VBAProject"
    End Class

    Public Class VBComponents
        Implements IEnumerable
        Private ReadOnly _items As New List(Of VBComponent)
        ''' <summary>
        ''' The name follows only the count, so a class module or form is also named ModuleN and a
        ''' name can repeat after a Remove; VBA names by type (Class1, UserForm1) with an unused
        ''' number.
        ''' </summary>
        Public Function Add(ComponentType As vbext_ComponentType) As VBComponent
            Dim c As New VBComponent With {.Type = ComponentType, .Name = "Module" & (_items.Count + 1)}
            _items.Add(c)
            Return c
        End Function
        Public Sub Remove(VBComponent As VBComponent)
            _items.Remove(VBComponent)
        End Sub
        Default Public ReadOnly Property Item(index As Object) As VBComponent
            Get
                ' A missing name gives Nothing here, where VBA raises a subscript-out-of-range
                ' error.
                If TypeOf index Is String Then Return _items.Find(Function(c) c.Name = CStr(index))
                Return _items(CInt(index) - 1)
            End Get
        End Property
        Public ReadOnly Property Count As Integer
            Get
                Return _items.Count
            End Get
        End Property
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _items.GetEnumerator()
        End Function
    End Class

    Public Class VBComponent
        Public Property Name As String
        Public Property Type As vbext_ComponentType
        Public ReadOnly Property CodeModule As New CodeModule
    End Class

    Public Class CodeModule
        Private ReadOnly _lines As New List(Of String)
        Public ReadOnly Property CountOfLines As Integer
            Get
                Return _lines.Count
            End Get
        End Property
        ''' <summary>Lines before the first Sub, Function or Property.</summary>
        Public ReadOnly Property CountOfDeclarationLines As Integer
            Get
                Dim i = _lines.FindIndex(Function(l) ProcName(l) IsNot Nothing)
                Return If(i < 0, _lines.Count, i)
            End Get
        End Property
        Public Sub InsertLines(Line As Integer, Code As String)
            _lines.InsertRange(Math.Min(Line - 1, _lines.Count), Code.Replace(vbCrLf, vbLf).Split(CChar(vbLf)))
        End Sub
        Public Sub AddFromString(Code As String)
            InsertLines(_lines.Count + 1, Code)
        End Sub
        Public Sub DeleteLines(StartLine As Integer, Optional Count As Integer = 1)
            _lines.RemoveRange(StartLine - 1, Count)
        End Sub
        Public ReadOnly Property Lines(StartLine As Integer, Count As Integer) As String
            Get
                Return String.Join(vbCrLf, _lines.Skip(StartLine - 1).Take(Count))
            End Get
        End Property
        ''' <summary>Name of the procedure that holds the line; "" in the declarations.</summary>
        Public Function ProcOfLine(Line As Integer, ByRef ProcKind As vbext_ProcKind) As String
            ' ProcKind always comes back as vbext_pk_Proc, even on a Property Get, Let or Set,
            ' unlike the VBA editor.
            ProcKind = vbext_ProcKind.vbext_pk_Proc
            For i = Math.Min(Line, _lines.Count) - 1 To 0 Step -1
                Dim n = ProcName(_lines(i))
                If n IsNot Nothing Then Return n
            Next
            Return ""
        End Function
        Public Function ProcStartLine(ProcName As String, ProcKind As vbext_ProcKind) As Integer
            ' ProcKind is ignored, and an unknown name gives 0 where the VBA editor raises an
            ' error.
            Return _lines.FindIndex(Function(l) CodeModule.ProcName(l) = ProcName) + 1
        End Function
        Public Function ProcCountLines(ProcName As String, ProcKind As vbext_ProcKind) As Integer
            Dim s = ProcStartLine(ProcName, ProcKind)
            If s = 0 Then Return 0
            Dim e = _lines.FindIndex(s, Function(l) l.Trim().StartsWith("End ", StringComparison.OrdinalIgnoreCase) AndAlso System.Text.RegularExpressions.Regex.IsMatch(l.Trim(), "^End (Sub|Function|Property)", System.Text.RegularExpressions.RegexOptions.IgnoreCase))
            Return If(e < 0, _lines.Count, e + 1) - s + 1
        End Function
        Private Shared Function ProcName(line As String) As String
            Dim m = System.Text.RegularExpressions.Regex.Match(line, "^\s*(?:(?:Public|Private|Friend|Static)\s+)*(?:Sub|Function|Property\s+(?:Get|Let|Set))\s+(\w+)", System.Text.RegularExpressions.RegexOptions.IgnoreCase)
            Return If(m.Success, m.Groups(1).Value, Nothing)
        End Function
    End Class
End Namespace
