Imports System.Text.RegularExpressions
Imports Microsoft.Office.Interop

Namespace VelnoMex
    ''' <summary>
    ''' Reads cell text from a worksheet, either live on each call or, in fast mode, from a
    ''' used-range snapshot taken once in the constructor.
    ''' </summary>
    Public Class SheetData

        Private areaData(,) As Object = Nothing '区域数据

        Public TargetSheet As Excel.Worksheet = Nothing   'Worksheet对象

        Private startColumn As Integer = 0
        Private startRow As Integer = 0
        Private rowCount As Integer = 0
        Private columnCount As Integer = 0
        Private fastMode As Boolean = False


        Public Sub New(ByVal ws As Excel.Worksheet, ByVal isFastMode As Boolean)
            On Error Resume Next
            TargetSheet = ws
            fastMode = isFastMode
            ' The snapshot is taken here only, so later edits to the sheet are not seen in fast
            ' mode.
            If fastMode = True Then
                LoadUsedRange()
            End If

        End Sub
        Public Sub Release()
            On Error Resume Next
            areaData = Nothing
            ' Drops the snapshot array and forces a collection to give its memory back.
            GC.Collect()
        End Sub
        Public Function GetText(ByVal address As String) As Object
            On Error Resume Next
            Dim o As Object
            If fastMode = True Then
                o = GetValueByAddress(address)
                Return o
            End If
            o = TargetSheet.Range(address).Text
            Return o
        End Function
        Public Function GetText(ByVal address As String, ByVal rowOffset As Integer, ByVal colOffset As Integer) As Object
            On Error Resume Next
            Dim o As Object
            If fastMode = True Then
                o = GetValueByOffset(address, rowOffset, colOffset)
                Return o
            End If

            Dim firstCell As Object = TargetSheet.Range(address).Cells(1, 1)
            Dim f As Object = firstCell.Offset(rowOffset, colOffset)
            o = f.Text
            Return o
        End Function

        Private Sub LoadUsedRange()
            On Error Resume Next
            Dim d As Excel.Range
            d = TargetSheet.UsedRange
            Err.Clear()
            ReadRangeToArray(d, areaData)
            If Err.Number <> 0 Then
                fastMode = False
            End If
            ' The used range's origin and size are kept so GetCellValue can map sheet coordinates
            ' to array indexes.
            startRow = d.Row
            startColumn = d.Column
            rowCount = d.Rows.Count
            columnCount = d.Columns.Count
        End Sub

        Private Function ReadRangeToArray(ByVal rng As Excel.Range, ByRef data(,) As Object) As Boolean

            If rng Is Nothing = True Then
                Return False
            End If

            ' A single cell is read directly, without the clipboard.
            If rng.Cells.Count = 1 Then
                ReDim data(1, 1)
                data(1, 1) = rng.Cells(1, 1).Text
            ElseIf rng.Cells.Count > 1 Then
                Dim rowTotal, colTotal As Integer
                rowTotal = rng.Rows.Count
                colTotal = rng.Columns.Count
                ' ReDim(n, m) allows indexes 0 to n and 0 to m. Index 0 stays unused, and data
                ' sits from 1.
                ReDim data(rowTotal, colTotal)

                ' Copying the range replaces whatever was on the clipboard. Its text form has
                ' tab-separated cells and rows ending in CR LF.
                System.Windows.Forms.Clipboard.Clear()
                rng.Copy()
                '复制到剪贴板
                Dim o As System.Windows.Forms.IDataObject = System.Windows.Forms.Clipboard.GetDataObject()
                If o.GetDataPresent(System.Windows.Forms.DataFormats.UnicodeText) Then
                    Dim ResultValue As String = o.GetData(System.Windows.Forms.DataFormats.UnicodeText)
                    ' Lines are split on CR LF, so a line break inside a cell stays in its row. Lines
                    ' and fields past the range size are ignored, such as a trailing empty line.
                    Dim arr1() As String = ResultValue.Split(New String() {ControlChars.CrLf}, StringSplitOptions.None)
                    For i As Integer = 0 To arr1.Count - 1
                        If i + 1 > rowTotal Then
                            Exit For
                        End If
                        Dim tarr2() As String = arr1(i).TrimEnd(ControlChars.Cr).Split(ControlChars.Tab)
                        For j As Integer = 0 To tarr2.Count - 1
                            If j + 1 > colTotal Then
                                Exit For
                            End If
                            data(i + 1, j + 1) = tarr2(j)
                        Next
                    Next
                End If
            End If
            Return True
        End Function

        Private Function GetCellValue(ByVal row As Integer, ByVal column As Integer) As Object
            On Error Resume Next
            Dim m As Integer
            Dim o As Integer
            ' For a used range starting at row 3, column 2, cell (5, 4) maps to areaData(3, 3).
            ' Cells outside the range give Nothing.
            m = row - startRow + 1
            o = column - startColumn + 1
            If m >= 1 And m <= rowCount And o >= 1 And o <= columnCount Then
                Return areaData(m, o)
            End If
            Return Nothing
        End Function
        Private Function GetValueByAddress(ByVal address As String) As Object
            On Error Resume Next
            Dim colIdx As Integer
            Dim o As String
            Dim m As Integer
            Dim r As String

            Dim s As String = address.Replace("$", "")
            ' An address containing "]" is not looked up and gives Nothing.
            If s.IndexOf("]") >= 0 Then
                Return Nothing
            End If
            ' Removing letters leaves the row digits, and removing digits leaves the column
            ' letters. For example, "$C$12" gives "12" and "C".
            r = Regex.Replace(s, "[A-Za-z]", "")
            o = Regex.Replace(s, "[0-9]", "")
            m = Convert.ToInt32(r)
            colIdx = ColumnLettersToNumber(o)
            Return GetCellValue(m, colIdx)

        End Function
        Private Function GetValueByOffset(ByVal address As String, ByVal rowOffset As Integer, ByVal colOffset As Integer) As Object
            On Error Resume Next
            Dim o As Object

            Dim r_ As String = address.Replace("$", "")
            If r_.IndexOf("]") >= 0 Then
                Return Nothing
            End If


            ' Offsets are added after conversion. For example, "B2" with offsets 1 and 2 reads row
            ' 3, column 4.
            Dim s_ As String = Regex.Replace(r_, "[A-Za-z]", "")
            Dim o_ As String = Regex.Replace(r_, "[0-9]", "")

            '计算列号:
            Dim sColIdx As Integer = ColumnLettersToNumber(o_) + colOffset
            '计算行号:
            Dim sRowIdx As Integer = Convert.ToInt32(s_) + rowOffset

            o = GetCellValue(sRowIdx, sColIdx)
            Return o

        End Function

        '有意义的数，转字母：
        Private Shared Function ColumnNumberToLetters(ByVal number As Integer) As String
            Dim o As Integer = CInt(Int(number / 27))
            Dim m As Integer = number - o * 26
            Dim s As String = ""
            If o > 0 Then
                s = Chr(o + 64)
            End If
            If m > 0 Then
                s = s & Chr(m + 64)
            End If
            Return s
        End Function

        '列字母转序号
        Private Function ColumnLettersToNumber(ByVal letters As String) As Integer
            On Error Resume Next
            ' Upper-casing first makes ASCII 'A' (65) map to 1.
            letters = letters.Trim.ToUpper
            Dim e As Byte()
            Dim o As New System.Text.ASCIIEncoding
            e = o.GetBytes(letters)
            Array.Reverse(e)

            Dim result As Integer = 0
            '把结果保存在这，初始化0非常重要。。。
            For m As Integer = 0 To e.Length - 1
                Dim i As Integer = Convert.ToInt32(e(m)) - 64
                result = result + i * Math.Pow(26, m)
            Next
            Return result
        End Function
        ''' <summary>
        ''' Prints 1, 2, 3, 26 and 27 for these inputs.
        ''' </summary>
        Private Sub TestColumnLettersToNumber()
            Console.WriteLine(ColumnLettersToNumber("A"))
            Console.WriteLine(ColumnLettersToNumber("B"))
            Console.WriteLine(ColumnLettersToNumber("C"))
            Console.WriteLine(ColumnLettersToNumber("Z"))
            Console.WriteLine(ColumnLettersToNumber("AA"))
            Console.ReadKey()
        End Sub
    End Class
End Namespace
