' Copies one rectangular Excel range into a 1-based two-dimensional array, writes that array (or a
' caller's array) back to a sheet, and answers report queries about where a given cell came from.
' Read must run first: it sets sourceArea, data, rows and cols, and it clears the cached address
' strings. Write then returns False while data is Nothing, and the report methods return empty
' results while sourceArea is Nothing. Multi-cell writes go through RangeSplitHelper.Split, and
' the private Write fills each returned piece from the matching slice of the whole array.
Imports Microsoft.Office.Interop
Namespace VelnoMex.Utils
Public Class SingleAreaDatar
    Inherits ReportAreaDatar

    Dim sourceArea As Excel.Range = Nothing

    ''' <summary>
    ''' rows and cols hold the upper bounds of data, so data(rows, cols) is the last cell and index
    ''' 0 is never used.
    ''' </summary>
    Public rows As Integer = 0
    Public cols As Integer = 0
    Public data(,) As Object = Nothing

    '缓存的属性
    Dim areaAddress As String = ""
    Dim wsName As String = ""
    Dim fileFullName As String = ""

#Region "子类独有的属性和方法"

    Public ReadOnly Property CellsCount As Long
        Get
            Return rows * cols
        End Get
    End Property


    Public Function Read(area As Excel.Range, Optional isFormula As Boolean = False) As Boolean
        If area Is Nothing Then Return False
        ' Only the first block of a multi-area selection is read.
        If area.Areas.Count > 1 Then area = area.Areas(1)
        Me.sourceArea = area
        ' Clearing the caches makes the next address or path lookup describe the new area rather
        ' than the previously read one.
        areaAddress = ""
        wsName = ""
        fileFullName = ""

        If area.Cells.Count = 1 Then
            ' A single-cell range returns a scalar rather than an array, so it is wrapped in
            ' data(1, 1). ReDim(1, 1) gives bounds 0..1, which keeps UBound at 1 to match the
            ' 1-based arrays of multi-cell reads.
            ReDim data(1, 1)

            If isFormula Then
                data(1, 1) = area.Formula
            Else
                data(1, 1) = area.Value
            End If

        ElseIf area.Cells.Count > 1 Then

            If isFormula Then
                data = area.Formula
            Else
                data = area.Value
            End If

        End If

        rows = UBound(data, 1)
        cols = UBound(data, 2)
        Return True
    End Function

    Public Function Write(area As Excel.Range, Optional isFormula As Boolean = False) As Boolean
        If area Is Nothing Then Return False
        Dim tempData(,) As Object = Me.data
        If tempData Is Nothing Then Return False

        If area.Areas.Count > 1 Then area = area.Areas(1)
        ' The target is resized from its top-left cell to the array's shape; a 3x4 data array
        ' written to B2 fills B2:E4.
        area = area.Resize(UBound(tempData, 1), UBound(tempData, 2))

        If area.Cells.Count = 1 Then

            If isFormula Then
                area.Cells(1, 1).Formula = tempData(1, 1)
            Else
                area.Cells(1, 1).Value = tempData(1, 1)
            End If

            Return True
        Else
            Dim splitRanges As List(Of Excel.Range) = RangeSplitHelper.Split(area, True)
            If splitRanges Is Nothing Then Return False
            For Each currentSplitAddess As Excel.Range In splitRanges
                Write(currentSplitAddess, area, tempData, isFormula)
            Next
            Return True
        End If

    End Function

    ''' <summary>
    ''' Accepts either a 1-based array, as Range.Value returns, or a 0-based one, which is shifted
    ''' to 1-based first; any other outerDataLBound returns False.
    ''' </summary>
    Public Shared Function WriteOuterData(area As Excel.Range, outerData(,) As Object, Optional outerDataLBound As Integer = 1, Optional isFormula As Boolean = False) As Boolean
        If area Is Nothing Then Return False
        If outerData Is Nothing Then Return False
        Dim tempData(,) As Object = Nothing
        If outerDataLBound = 1 Then
            tempData = outerData
        ElseIf outerDataLBound = 0 Then
            If ConvertToHaveHighDimension(outerData, tempData) = False Then Return False
        Else
            Return False
        End If
        If tempData Is Nothing Then Return False

        If area.Areas.Count > 1 Then area = area.Areas(1)
        area = area.Resize(UBound(tempData, 1), UBound(tempData, 2))

        If area.Cells.Count = 1 Then

            If isFormula Then
                area.Cells(1, 1).Formula = tempData(1, 1)
            Else
                area.Cells(1, 1).Value = tempData(1, 1)
            End If

            Return True
        Else
            Dim splitRanges As List(Of Excel.Range) = RangeSplitHelper.Split(area, True)
            If splitRanges Is Nothing Then Return False
            For Each currentSplitAddess As Excel.Range In splitRanges
                Write(currentSplitAddess, area, tempData, isFormula)
            Next
            Return True
        End If

    End Function

    ''' <summary>
    ''' Writes the part of values that lines up with splitRange. For example, if wholeRange starts
    ''' at B2 and splitRange starts at D5, the offsets are 3 rows and 2 columns, so the piece's
    ''' first cell takes values(4, 3).
    ''' </summary>
    Private Shared Sub Write(splitRange As Excel.Range, wholeRange As Excel.Range, values(,) As Object, isFormula As Boolean)

        Dim rowOffset As Integer = splitRange.Row - wholeRange.Row
        Dim colOffset As Integer = splitRange.Column - wholeRange.Column

        Dim countR As Integer = splitRange.Rows.Count
        Dim countC As Integer = splitRange.Columns.Count
        If splitRange.Cells.Count = 1 Then
            If isFormula Then
                splitRange.Cells(1, 1).Formula = values(rowOffset + 1, colOffset + 1)
            Else
                splitRange.Cells(1, 1).Value = values(rowOffset + 1, colOffset + 1)
            End If

        ElseIf splitRange.Cells.Count > 1 Then
            ' The buffer is 0-based and sized exactly to the piece, so one array assignment writes
            ' the whole piece.
            Dim buffer(countR - 1, countC - 1) As Object
            For r As Integer = 1 To countR
                For c As Integer = 1 To countC
                    buffer(r - 1, c - 1) = values(rowOffset + r, colOffset + c)
                Next
            Next

            If isFormula Then
                splitRange.Formula = buffer
            Else
                splitRange.Value = buffer
            End If
        End If
    End Sub

    ''' <summary>
    ''' Copies v(1..R, 1..C) into output(0..R-1, 0..C-1); for example, a 2x3 source gives output
    ''' bounds 1 and 2.
    ''' </summary>
    Private Shared Function ConvertToHaveAddress(v(,) As Object, ByRef output(,) As Object) As Boolean
        If v Is Nothing Then Return False
        Dim countR As Integer = UBound(v, 1)
        Dim countC As Integer = UBound(v, 2)
        ReDim output(countR - 1, countC - 1)
        For r As Integer = 1 To countR
            For c As Integer = 1 To countC
                output(r - 1, c - 1) = v(r, c)
            Next
        Next
        Return True
    End Function

    ''' <summary>
    ''' Inverse shift: a 0-based array with upper bounds 1 and 2 (2x3) becomes output with upper
    ''' bounds 2 and 3, filled from index 1, so UBound equals the row and column count.
    ''' </summary>
    Private Shared Function ConvertToHaveHighDimension(v(,) As Object, ByRef output(,) As Object) As Boolean
        If v Is Nothing Then Return False
        Dim lBoundR As Integer = LBound(v, 1)
        Dim lBoundC As Integer = LBound(v, 2)
        If lBoundR <> 0 Or lBoundC <> 0 Then Return False

        Dim countR As Integer = UBound(v, 1)
        Dim countC As Integer = UBound(v, 2)
        ReDim output(countR + 1, countC + 1)
        For r As Integer = lBoundR To countR
            For c As Integer = lBoundC To countC
                output(r + 1, c + 1) = v(r, c)
            Next
        Next
        Return True
    End Function

#End Region

    ''' <summary>
    ''' Builds a "Sheet!Cell" reference. The relative A1 address and the sheet name are read from
    ''' Excel only once after each Read, then reused from the caches.
    ''' </summary>
    Public Overrides Function GetReportWsCellAddress(rowIndex As Integer, colIndex As Integer) As String
        If sourceArea Is Nothing Then Return ""
        If areaAddress = "" Then areaAddress = sourceArea.Address(False, False, Excel.XlReferenceStyle.xlA1)
        If wsName = "" Then wsName = sourceArea.Worksheet.Name
        Dim cellAddress As String = RangeHelper.GenerateCellAddress(areaAddress, rowIndex, colIndex, False)
        Return wsName & "!" & cellAddress
    End Function

    Public Overrides Function GetReportFilePath() As String
        If sourceArea Is Nothing Then Return ""
        If fileFullName = "" Then
            ' A worksheet's Parent is its workbook, whose FullName includes the folder path.
            Dim wb As Excel.Workbook = CType(sourceArea.Worksheet.Parent, Excel.Workbook)
            fileFullName = wb.FullName
        End If
        Return fileFullName
    End Function

    ''' <summary>
    ''' Fills the same cached values that the two methods above use. Without a prior Read it returns
    ''' a ReportCellInfo with no fields set.
    ''' </summary>
    Public Overrides Function GetReportCellInfo(rowIndex As Integer, colIndex As Integer) As ReportCellInfo
        Dim info As New ReportCellInfo()
        If sourceArea Is Nothing Then Return info
        Dim cellAddress As String
        If fileFullName = "" Then
            Dim wb As Excel.Workbook = CType(sourceArea.Worksheet.Parent, Excel.Workbook)
            fileFullName = wb.FullName
        End If
        If areaAddress = "" Then areaAddress = sourceArea.Address(False, False, Excel.XlReferenceStyle.xlA1)
        If wsName = "" Then wsName = sourceArea.Worksheet.Name
        cellAddress = RangeHelper.GenerateCellAddress(areaAddress, rowIndex, colIndex, False)
        info.WsName = wsName
        info.CellAddress = cellAddress
        info.FilePath = fileFullName
        Return info
    End Function

End Class
End Namespace
