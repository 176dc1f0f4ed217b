' Reads the display text of cells on one worksheet, either live through Range.Text or, in fast
' mode, from a snapshot of the used range taken once in the constructor. The snapshot is filled by
' copying the used range to the clipboard and splitting the tab-separated text into a 1-based
' two-dimensional array. Address lookups strip $ signs and split the address into column letters
' and row digits. They then turn the letters into a column number and shift by the used range's
' top-left corner to index the array. If reading the snapshot raises an error, fastMode is turned
' off and later calls take the live path.
Imports System.Text.RegularExpressions
Imports Microsoft.Office.Interop

Namespace VelnoMex
    Public Class SheetData

        ''' <summary>
        ''' A 1-based array of cell text, in which index 0 of each dimension is never filled.
        ''' </summary>
        Private areaData(,) As Object = Nothing '区域数据

        Public TargetSheet As Excel.Worksheet = Nothing   'Worksheet对象

        ''' <summary>
        ''' The top-left sheet row and column of the snapshot, used to turn sheet coordinates into
        ''' array indexes.
        ''' </summary>
        Private startColumn As Integer = 0
        Private startRow As Integer = 0
        ''' <summary>
        ''' The snapshot size, and a lookup outside it returns Nothing.
        ''' </summary>
        Private rowCount As Integer = 0
        Private columnCount As Integer = 0
        Private fastMode As Boolean = False


        ''' <summary>
        ''' With isFastMode True the snapshot is taken here, so fast-mode reads do not see later
        ''' edits to the sheet.
        ''' </summary>
        Public Sub New(ByVal ws As Excel.Worksheet, ByVal isFastMode As Boolean)
            On Error Resume Next
            TargetSheet = ws
            fastMode = isFastMode
            If fastMode = True Then
                LoadUsedRange()
            End If

        End Sub
        ''' <summary>
        ''' Drops the snapshot array and asks the garbage collector to run.
        ''' </summary>
        Public Sub Release()
            On Error Resume Next
            areaData = Nothing
            GC.Collect()
        End Sub
        ''' <summary>
        ''' In fast mode this returns the snapshot text for the address. Otherwise it reads the
        ''' displayed Text of the range from Excel.
        ''' </summary>
        Public Function GetText(ByVal address As String) As Object
            On Error Resume Next
            Dim value As Object
            If fastMode = True Then
                value = GetValueByAddress(address)
                Return value
            End If
            value = TargetSheet.Range(address).Text
            Return value
        End Function
        ''' <summary>
        ''' Reads the cell offset from the top-left cell of the address. For example, "B3" with
        ''' offsets 2 and 1 reads C5.
        ''' </summary>
        Public Function GetText(ByVal address As String, ByVal rowOffset As Integer, ByVal colOffset As Integer) As Object
            On Error Resume Next
            Dim value As Object
            If fastMode = True Then
                value = GetValueByOffset(address, rowOffset, colOffset)
                Return value
            End If

            Dim firstCell As Object = TargetSheet.Range(address).Cells(1, 1)
            Dim cell As Object = firstCell.Offset(rowOffset, colOffset)
            value = cell.Text
            Return value
        End Function

        Private Sub LoadUsedRange()
            On Error Resume Next
            Dim usedRange As Excel.Range
            usedRange = TargetSheet.UsedRange
            ' Err is cleared first so that the check below sees only errors raised while filling
            ' the array.
            Err.Clear()
            ReadRangeToArray(usedRange, areaData)
            If Err.Number <> 0 Then
                fastMode = False
            End If
            ' The bounds come from the same UsedRange, so array index 1 lines up with startRow and
            ' startColumn.
            startRow = usedRange.Row
            startColumn = usedRange.Column
            rowCount = usedRange.Rows.Count
            columnCount = usedRange.Columns.Count
        End Sub

        ''' <summary>
        ''' Returns False only when rng is Nothing and True otherwise. It still returns True when no
        ''' Unicode text is on the clipboard, and the array then stays sized with empty entries.
        ''' </summary>
        Private Function ReadRangeToArray(ByVal rng As Excel.Range, ByRef data(,) As Object) As Boolean

            If rng Is Nothing = True Then
                Return False
            End If

            If rng.Cells.Count = 1 Then
                ' A single cell is read directly, without using the clipboard.
                ReDim data(1, 1)
                data(1, 1) = rng.Cells(1, 1).Text
            ElseIf rng.Cells.Count > 1 Then
                Dim rowTotal, colTotal As Integer
                rowTotal = rng.Rows.Count
                colTotal = rng.Columns.Count
                ReDim data(rowTotal, colTotal)

                ' Range.Copy puts the displayed cell text on the clipboard as tab-separated rows,
                ' and this replaces whatever the clipboard held before.
                System.Windows.Forms.Clipboard.Clear()
                rng.Copy()
                '复制到剪贴板
                Dim dataObject As System.Windows.Forms.IDataObject = System.Windows.Forms.Clipboard.GetDataObject()
                If dataObject.GetDataPresent(System.Windows.Forms.DataFormats.UnicodeText) Then
                    Dim clipText As String = dataObject.GetData(System.Windows.Forms.DataFormats.UnicodeText)
                    ' Lines are split on CR LF, so a line break inside a cell stays in its row. Lines
                    ' and fields past the range size are ignored, such as a trailing empty line.
                    Dim lines() As String = clipText.Split(New String() {ControlChars.CrLf}, StringSplitOptions.None)
                    For i As Integer = 0 To lines.Count - 1
                        If i + 1 > rowTotal Then
                            Exit For
                        End If
                        Dim fields() As String = lines(i).TrimEnd(ControlChars.Cr).Split(ControlChars.Tab)
                        For j As Integer = 0 To fields.Count - 1
                            If j + 1 > colTotal Then
                                Exit For
                            End If
                            data(i + 1, j + 1) = fields(j)
                        Next
                    Next
                End If
            End If
            Return True
        End Function

        Private Function GetCellValue(ByVal row As Integer, ByVal column As Integer) As Object
            On Error Resume Next
            Dim arrayRow As Integer
            Dim arrayColumn As Integer
            ' For example, with the used range starting at C5 (row 5, column 3), sheet cell D7
            ' maps to data(3, 2).
            arrayRow = row - startRow + 1
            arrayColumn = column - startColumn + 1
            ' A lookup outside the snapshot returns Nothing, including rows above it and columns
            ' to its left.
            If arrayRow >= 1 And arrayRow <= rowCount And arrayColumn >= 1 And arrayColumn <= columnCount Then
                Return areaData(arrayRow, arrayColumn)
            End If
            Return Nothing
        End Function
        Private Function GetValueByAddress(ByVal address As String) As Object
            On Error Resume Next
            Dim colIdx As Integer
            Dim columnLetters As String
            Dim row As Integer
            Dim rowDigits As String

            Dim plainAddress As String = address.Replace("$", "")
            ' An address that contains "]", such as an external workbook reference, returns
            ' Nothing.
            If plainAddress.IndexOf("]") >= 0 Then
                Return Nothing
            End If
            ' Removing the letters leaves the row digits, and removing the digits leaves the
            ' column letters, so "$AB$12" gives "12" and "AB".
            rowDigits = Regex.Replace(plainAddress, "[A-Za-z]", "")
            columnLetters = Regex.Replace(plainAddress, "[0-9]", "")
            ' An empty or non-numeric digit string makes Convert.ToInt32 raise an error, which is
            ' skipped. The row then stays 0, which falls before the snapshot, so the lookup yields
            ' Nothing.
            row = Convert.ToInt32(rowDigits)
            colIdx = ColumnLettersToNumber(columnLetters)
            Return GetCellValue(row, colIdx)

        End Function
        Private Function GetValueByOffset(ByVal address As String, ByVal rowOffset As Integer, ByVal colOffset As Integer) As Object
            On Error Resume Next
            Dim value As Object

            Dim plainAddress As String = address.Replace("$", "")
            If plainAddress.IndexOf("]") >= 0 Then
                Return Nothing
            End If


            ' Parses the address the same way as GetValueByAddress, then adds the offsets to the
            ' column number and the row before the lookup. For example, "B3" with offsets 2 and 1
            ' looks up row 5, column 3.
            Dim rowDigits As String = Regex.Replace(plainAddress, "[A-Za-z]", "")
            Dim columnLetters As String = Regex.Replace(plainAddress, "[0-9]", "")

            '计算列号:
            Dim sColIdx As Integer = ColumnLettersToNumber(columnLetters) + colOffset
            '计算行号:
            Dim sRowIdx As Integer = Convert.ToInt32(rowDigits) + rowOffset

            value = GetCellValue(sRowIdx, sColIdx)
            Return value

        End Function

        '有意义的数，转字母：
        Private Shared Function ColumnNumberToLetters(ByVal number As Integer) As String
            Dim firstIndex As Integer = CInt(Int(number / 27))
            Dim secondIndex As Integer = number - firstIndex * 26
            Dim letters As String = ""
            If firstIndex > 0 Then
                letters = Chr(firstIndex + 64)
            End If
            If secondIndex > 0 Then
                letters = letters & Chr(secondIndex + 64)
            End If
            Return letters
        End Function

        '列字母转序号
        Private Function ColumnLettersToNumber(ByVal letters As String) As Integer
            On Error Resume Next
            letters = letters.Trim.ToUpper
            Dim letterBytes As Byte()
            Dim ascii As New System.Text.ASCIIEncoding
            letterBytes = ascii.GetBytes(letters)
            ' The bytes are reversed so that position 0 is the rightmost letter, with weight 26^0.
            Array.Reverse(letterBytes)

            Dim result As Integer = 0
            '把结果保存在这，初始化0非常重要。。。
            For position As Integer = 0 To letterBytes.Length - 1
                ' Each letter maps to its ASCII code minus 64, so A=1 through Z=26. "AB" gives 2*1
                ' + 1*26 = 28, and an empty string gives 0.
                Dim i As Integer = Convert.ToInt32(letterBytes(position)) - 64
                result = result + i * Math.Pow(26, position)
            Next
            Return result
        End Function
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
