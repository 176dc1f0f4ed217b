' Part of the Excel stand-in (Microsoft.Office.Interop.Excel): A1/R1C1 address text, cell areas and error values.
Imports System.Text.RegularExpressions

Namespace Microsoft.Office.Interop.Excel
    ''' <summary>One rectangular block of cells, 1-based and inclusive.</summary>
    Friend Structure Area
        Public R1, C1, R2, C2 As Integer
        Public Sub New(r1 As Integer, c1 As Integer, r2 As Integer, c2 As Integer)
            Me.R1 = Math.Min(r1, r2) : Me.R2 = Math.Max(r1, r2)
            Me.C1 = Math.Min(c1, c2) : Me.C2 = Math.Max(c1, c2)
        End Sub
        Public ReadOnly Property Rows As Integer
            Get
                Return R2 - R1 + 1
            End Get
        End Property
        Public ReadOnly Property Cols As Integer
            Get
                Return C2 - C1 + 1
            End Get
        End Property
        Public Function Contains(r As Integer, c As Integer) As Boolean
            Return r >= R1 AndAlso r <= R2 AndAlso c >= C1 AndAlso c <= C2
        End Function
        Public Function Intersect(b As Area, ByRef result As Area) As Boolean
            Dim a As New Area With {.R1 = Math.Max(R1, b.R1), .C1 = Math.Max(C1, b.C1), .R2 = Math.Min(R2, b.R2), .C2 = Math.Min(C2, b.C2)}
            result = a
            Return a.R1 <= a.R2 AndAlso a.C1 <= a.C2
        End Function
    End Structure

    Friend Module XlAddr
        Public Function ColName(c As Integer) As String
            Dim s = ""
            Do While c > 0
                Dim m = (c - 1) Mod 26
                s = ChrW(65 + m) & s
                c = (c - 1) \ 26
            Loop
            Return s
        End Function

        Public Function ColIndex(letters As String) As Integer
            Dim n = 0
            For Each ch In letters.ToUpperInvariant()
                n = n * 26 + (AscW(ch) - 64)
            Next
            Return n
        End Function

        Private ReadOnly CellRx As New Regex("^\$?([A-Za-z]{1,3})\$?(\d+)$")
        Private ReadOnly ColRx As New Regex("^\$?([A-Za-z]{1,3})$")
        Private ReadOnly RowRx As New Regex("^\$?(\d+)$")
        Private ReadOnly R1C1Rx As New Regex("^R(\d+)C(\d+)$", RegexOptions.IgnoreCase)

        ''' <summary>Splits "Sheet1!A1:B2" into sheet name ("" when none) and the reference.</summary>
        Public Function SplitSheet(text As String, ByRef sheet As String) As String
            sheet = ""
            Dim i = text.LastIndexOf("!"c)
            If i < 0 Then Return text
            sheet = text.Substring(0, i).Trim()
            If sheet.StartsWith("'") AndAlso sheet.EndsWith("'") Then sheet = sheet.Substring(1, sheet.Length - 2).Replace("''", "'")
            Dim b = sheet.LastIndexOf("]"c)
            If b >= 0 Then sheet = sheet.Substring(b + 1)
            Return text.Substring(i + 1)
        End Function

        ''' <summary>Parses one reference part (A1, A1:B2, A:C, 3:5, R1C1); False when the text is no cell reference.</summary>
        Public Function TryParseArea(text As String, maxRow As Integer, maxCol As Integer, ByRef a As Area) As Boolean
            Dim parts = text.Trim().Split(":"c)
            If parts.Length > 2 Then Return False
            Dim p1 = parts(0), p2 = If(parts.Length = 2, parts(1), parts(0))
            Dim m1 = CellRx.Match(p1), m2 = CellRx.Match(p2)
            If m1.Success AndAlso m2.Success Then
                a = New Area(CInt(m1.Groups(2).Value), ColIndex(m1.Groups(1).Value), CInt(m2.Groups(2).Value), ColIndex(m2.Groups(1).Value))
                Return a.R1 >= 1 AndAlso a.C1 >= 1 AndAlso a.R2 <= maxRow AndAlso a.C2 <= maxCol
            End If
            If parts.Length = 2 Then
                m1 = ColRx.Match(p1) : m2 = ColRx.Match(p2)
                If m1.Success AndAlso m2.Success Then
                    a = New Area(1, ColIndex(m1.Groups(1).Value), maxRow, ColIndex(m2.Groups(1).Value))
                    Return True
                End If
                m1 = RowRx.Match(p1) : m2 = RowRx.Match(p2)
                If m1.Success AndAlso m2.Success Then
                    a = New Area(CInt(p1.TrimStart("$"c)), 1, CInt(p2.TrimStart("$"c)), maxCol)
                    Return True
                End If
            End If
            Dim r1 = R1C1Rx.Match(p1), r2 = R1C1Rx.Match(p2)
            If r1.Success AndAlso r2.Success Then
                a = New Area(CInt(r1.Groups(1).Value), CInt(r1.Groups(2).Value), CInt(r2.Groups(1).Value), CInt(r2.Groups(2).Value))
                Return True
            End If
            Return False
        End Function

        Public Function CellText(r As Integer, c As Integer, rowAbs As Boolean, colAbs As Boolean) As String
            Return If(colAbs, "$", "") & ColName(c) & If(rowAbs, "$", "") & r
        End Function

        Public Function R1C1Text(r As Integer, c As Integer, rowAbs As Boolean, colAbs As Boolean, baseR As Integer, baseC As Integer) As String
            Dim rs = If(rowAbs, "R" & r, If(r = baseR, "R", "R[" & (r - baseR) & "]"))
            Dim cs = If(colAbs, "C" & c, If(c = baseC, "C", "C[" & (c - baseC) & "]"))
            Return rs & cs
        End Function

        ''' <summary>Sheet name as Excel writes it in a reference: quoted when it holds other than letters, digits and _.</summary>
        Public Function QuoteSheet(name As String) As String
            If Regex.IsMatch(name, "^[A-Za-z_\p{L}][\w\p{L}\.]*$") AndAlso Not CellRx.IsMatch(name) Then Return name
            Return "'" & name.Replace("'", "''") & "'"
        End Function

        ''' <summary>An optional argument left out: Nothing, or Missing as C# and late callers pass it.</summary>
        Public Function IsNone(o As Object) As Boolean
            Return o Is Nothing OrElse TypeOf o Is Global.System.Reflection.Missing
        End Function
        Public Function NoneToNull(o As Object) As Object
            Return If(IsNone(o), Nothing, o)
        End Function

        ' Excel hands error values to .NET as Integer HRESULTs (&H800A0000 + 2000 + NPOI's error code).
        Public Const ErrBase As Integer = -2146826288
        Public Function ErrorValue(code As Integer) As Integer
            Return ErrBase + code
        End Function
        Public Function IsErrorValue(v As Object) As Boolean
            Return TypeOf v Is Integer AndAlso CInt(v) >= ErrBase AndAlso CInt(v) <= ErrBase + 42
        End Function
        ''' <summary>
        ''' Any code other than the six listed gives "#N/A" here, whereas Excel also has error kinds
        ''' such as #SPILL! and #CALC! with their own text.
        ''' </summary>
        Public Function ErrorText(code As Integer) As String
            Select Case code
                Case 0 : Return "#NULL!"
                Case 7 : Return "#DIV/0!"
                Case 15 : Return "#VALUE!"
                Case 23 : Return "#REF!"
                Case 29 : Return "#NAME?"
                Case 36 : Return "#NUM!"
                Case Else : Return "#N/A"
            End Select
        End Function
    End Module
End Namespace
