' Reads one rectangular Excel range into a 1-based two-dimensional array, writes such arrays back
' to sheets, and reports where a given cell of the last-read range lives. Read and Read2 store the
' range and the array in instance fields. Write pushes that stored array back, while the shared
' WriteOuterData takes a caller's array with a lower bound of 0 or 1. Both writers resize the
' target to the array's size, split it with RangeSplitHelper.Split and copy each piece through
' WriteOneBlock. The lookup methods fill the address, sheet-name and path caches on first use, and
' Read and Read2 clear those caches, so a read must come before any lookup or Write.
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel

Public Class SingleAreaDatar
    Inherits ReportAreaDatar
    ''' <summary>
    ''' Set only by Read and Read2; while it is Nothing, the lookup methods return empty results.
    ''' </summary>
    Private selectionRange As Excel.Range = Nothing
    Public rows As Integer = 0
    Public cols As Integer = 0
    ''' <summary>
    ''' Holds values with indexes starting at 1 in both dimensions, which is how Excel returns
    ''' multi-cell Range.Value arrays; Write and WriteOneBlock index it from 1.
    ''' </summary>
    Public data(,) As Object = Nothing

    ''' <summary>
    ''' These three are filled on first lookup and then reused until Read clears them.
    ''' </summary>
    Private rectRangeAddr As String = ""
    Private wsName As String = ""
    Private fileFullPath As String = ""


    '#Region "属性表示器"
    Public ReadOnly Property CellsCount As Long
        Get
            Return rows * cols
        End Get
    End Property
    '#End Region

    ''' <summary>
    ''' 从一个区域中读取数据（如果单元格太大很可能会出问题）
    ''' （从值读取，非从公式读取）
    ''' </summary>
    ''' <param name="area"></param>
    ''' <param name="isFormula"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Read(ByVal area As Excel.Range, Optional ByVal isFormula As Boolean = False) As Boolean
        If area Is Nothing Then Return False
        ' Only the first area of a multi-area selection is kept.
        If area.Areas.Count > 1 Then area = area.Areas(1)
        selectionRange = area
        ' The caches are cleared so that later lookups describe the new range, not the previous
        ' one.
        rectRangeAddr = ""
        wsName = ""
        fileFullPath = ""
        If area.Cells.Count = 1 Then
            ' ReDim data(1, 1) gives bounds 0..1 in each dimension, and only (1, 1) is filled, so
            ' a single cell has the same 1-based layout as a block and UBound returns 1 for both.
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
        ' The sizes come from the upper bounds because the array starts at 1; for example, reading
        ' B2:D5 gives rows = 4 and cols = 3.
        rows = UBound(data)
        cols = UBound(data, 2)
        Return True
    End Function
    ''' <summary>
    ''' 从一个区域中读取数据 Range.Value2（如果单元格太大很可能会出问题）
    ''' </summary>
    ''' <param name="area"></param>
    ''' <param name="isFormula"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Read2(ByVal area As Excel.Range, Optional ByVal isFormula As Boolean = False) As Boolean
        If area Is Nothing Then Return False
        If area.Areas.Count > 1 Then area = area.Areas(1)
        selectionRange = area
        rectRangeAddr = ""
        wsName = ""
        fileFullPath = ""
        If area.Cells.Count = 1 Then
            ReDim data(1, 1)
            If isFormula Then
                data(1, 1) = area.Formula
            Else
                ' Value2 differs from Value in returning dates and currency as plain doubles.
                data(1, 1) = area.Value2
            End If
        ElseIf area.Cells.Count > 1 Then
            If isFormula Then
                data = area.Formula
            Else
                data = area.Value2
            End If
        End If
        rows = UBound(data)
        cols = UBound(data, 2)
        Return True
    End Function
    ''' <summary>
    ''' 向一个区域中写数据（从值写入，非从公式写入）
    ''' </summary>
    ''' <param name="area">区域</param>
    ''' <param name="isFormula">非必填项，false--值写入，true--公式写入</param>
    ''' <returns></returns>
    ''' <remarks>关于合并单元格的说明
    ''' 1. 如果区域范围（大于1个单元格）包含合并单元格或部分合并单元格，则此模块的处理原则：
    '''       1.1. 将区域合并为整行整列，然后针对每个整行整列进行分块整体写入工作
    '''       1.2. 写入完毕时，直接将含有合并单元格行列的数据写入区域
    ''' 2. 缺点：这可能产生一些问题，在合并单元格的部分数据可能会写入其他单元格中
    ''' 3. 不太容易解决的原因是，合并单元格内部的公式引用(如A10=A9)存在不确定性，既可能是区域内数据的引用，也可能是外部数据的引用
    ''' </remarks>
    Public Function Write(ByVal area As Excel.Range, Optional ByVal isFormula As Boolean = False) As Boolean
        If area Is Nothing Then Return False
        ' Writes whatever data currently holds, which a caller may have replaced, since the field
        ' is public.
        Dim d(,) As Object = data
        If d Is Nothing Then Return False
        If area.Areas.Count > 1 Then area = area.Areas(1)
        ' The target grows or shrinks to the array's size from its top-left cell; a 3×2 array
        ' aimed at A1 is written to A1:B3.
        area = area.Resize(UBound(d, 1), UBound(d, 2))
        If area.Cells.Count = 1 Then
            If isFormula Then
                area.Cells(1, 1).Formula = d(1, 1)
            Else
                area.Cells(1, 1).Value = d(1, 1)
            End If
            Return True
        End If
        ' Each returned block is written separately, and a Nothing result from the split makes the
        ' write fail.
        Dim splitRngs As List(Of Excel.Range) = RangeSplitHelper.Split(area, True)
        If splitRngs Is Nothing Then Return False
        For i As Integer = 0 To splitRngs.Count - 1
            Dim rng As Excel.Range = splitRngs.Item(i)
            WriteOneBlock(rng, area, d, isFormula)
        Next
        Return True
    End Function
    ''' <summary>
    ''' 分块写入到单元格区域（ 一般用于从外部传入数据的写入，suitable for &lt; VBA 5 Version）
    ''' </summary>
    ''' <param name="area">要写入的区域</param>
    ''' <param name="outerData">外部数据</param>
    ''' <param name="outerDataLBound">外部数据的第一个下标是0还是1，默认为1</param>
    ''' <param name="isFormula"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function WriteOuterData(ByVal area As Excel.Range, ByVal outerData(,) As Object, _
                                   Optional ByVal outerDataLBound As Integer = 1, Optional ByVal isFormula As Boolean = False) As Boolean
        If area Is Nothing Then Return False
        If outerData Is Nothing Then Return False

        Dim d(,) As Object
        '-------------------------------- 检测是否需要转化数据下标
        If outerDataLBound = 1 Then
            d = outerData
        ElseIf outerDataLBound = 0 Then
            ' A 0-based array with bounds 0..2 and 0..1 becomes one with bounds 0..3 and 0..2,
            ' filled from (1, 1), so the resize below sees 3 rows and 2 columns. If conversion
            ' fails, d stays Nothing and the next check returns False.
            ConvertDataForRead(outerData, d)
        Else
            ' Lower bounds other than 0 or 1 are rejected, and a value of 1 is trusted without
            ' being checked.
            Return False
        End If

        If d Is Nothing Then Return False
        If area.Areas.Count > 1 Then area = area.Areas(1)
        area = area.Resize(UBound(d, 1), UBound(d, 2))
        If area.Cells.Count = 1 Then
            If isFormula Then
                area.Cells(1, 1).Formula = d(1, 1)
            Else
                area.Cells(1, 1).Value = d(1, 1)
            End If
            Return True
        End If
        Dim splitRngs As List(Of Excel.Range) = RangeSplitHelper.Split(area, True)
        If splitRngs Is Nothing Then Return False
        For i As Integer = 0 To splitRngs.Count - 1
            Dim rng As Excel.Range = splitRngs.Item(i)
            WriteOneBlock(rng, area, d, isFormula)
        Next
        Return True
    End Function


    Private Shared Sub WriteOneBlock(ByVal smallRng As Excel.Range, ByVal frameRng As Excel.Range, ByVal frameData(,) As Object, ByVal isFormula As Boolean)
        ' r1 and c1 are the block's zero-based offsets inside the frame; for a frame at B2 and a
        ' block at D3, r1 = 1 and c1 = 2, so the block's first cell takes frameData(2, 3).
        Dim r1 As Integer = smallRng.Row - frameRng.Row
        Dim c1 As Integer = smallRng.Column - frameRng.Column
        Dim rc2 As Integer = smallRng.Rows.Count
        Dim cc2 As Integer = smallRng.Columns.Count
        If smallRng.Cells.Count = 1 Then
            If isFormula Then
                smallRng.Cells(1, 1).Formula = frameData(r1 + 1, c1 + 1)
            Else
                smallRng.Cells(1, 1).Value = frameData(r1 + 1, c1 + 1)
            End If
        ElseIf smallRng.Cells.Count > 1 Then
            ' This buffer is 0-based and sized to the block. Excel accepts such an array for
            ' Range.Value and maps its element (0, 0) to the block's first cell.
            Dim smallData(rc2 - 1, cc2 - 1) As Object
            For ri As Integer = 1 To rc2
                For ci As Integer = 1 To cc2
                    smallData(ri - 1, ci - 1) = frameData(r1 + ri, c1 + ci)
                Next
            Next
            If isFormula Then
                smallRng.Formula = smallData
            Else
                smallRng.Value = smallData
            End If
        End If
    End Sub

    ''' <summary>
    ''' 因为读取或这么写的需要，要把数组转化为第一个下标位0的数组
    ''' </summary>
    ''' <param name="sourceData"></param>
    ''' <param name="rltData"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function ConvertDataForWrite(ByVal sourceData(,) As Object, ByRef rltData(,) As Object) As Boolean
        ' Shifts each element down by one index, so a 1-based 3×2 array becomes one with bounds
        ' 0..2 and 0..1; row 0 and column 0 of the source are not copied.
        If sourceData Is Nothing Then Return False
        '-------------------------------------- 转化数据，从下标1转化为下标0
        Dim rowMax As Integer = UBound(sourceData, 1)
        Dim colMax As Integer = UBound(sourceData, 2)
        ReDim rltData(rowMax - 1, colMax - 1)
        For rowIndex As Integer = 1 To rowMax
            For colIndex As Integer = 1 To colMax
                rltData(rowIndex - 1, colIndex - 1) = sourceData(rowIndex, colIndex)
            Next
        Next
        Return True
    End Function

    ''' <summary>
    ''' Excel数组现在不是读状态，需要转化为读状态（0起始转化为1起始）
    ''' </summary>
    ''' <param name="sourceData"></param>
    ''' <param name="rltData"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function ConvertDataForRead(ByVal sourceData As Object(,), ByRef rltData As Object(,)) As Boolean
        If sourceData Is Nothing Then Return False
        Dim rowFrom As Integer = LBound(sourceData, 1)
        Dim colFrom As Integer = LBound(sourceData, 2)
        ' Only arrays starting at 0 in both dimensions are accepted; anything else leaves rltData
        ' untouched.
        If rowFrom <> 0 Or colFrom <> 0 Then
            Return False
        End If

        Dim rowMax As Integer = UBound(sourceData, 1)
        Dim colMax As Integer = UBound(sourceData, 2)
        ' The upper bounds grow by one so that every source element fits after its indexes shift
        ' up by one; row 0 and column 0 of the result stay empty.
        ReDim rltData(rowMax + 1, colMax + 1)
        For rowIndex As Integer = rowFrom To rowMax
            For colIndex As Integer = colFrom To colMax
                rltData(rowIndex + 1, colIndex + 1) = sourceData(rowIndex, colIndex)
            Next
        Next
        Return True
    End Function

    Public Overrides Function GetReportWsCellAddress(ByVal rowIndex As Integer, ByVal colIndex As Integer) As String
        If selectionRange Is Nothing Then Return ""

        If rectRangeAddr = "" Then
            ' Relative A1 form with no dollar signs (for example B2:D5), computed once per read
            ' and reused.
            rectRangeAddr = selectionRange.Address(False, False, Excel.XlReferenceStyle.xlA1)
        End If

        If wsName = "" Then
            wsName = selectionRange.Worksheet.Name
        End If

        Dim relatedCellAddress As String = RangeHelper.GenerateCellAddress(rectRangeAddr, rowIndex, colIndex, False)
        ' The sheet name and the cell address generated from the rectangle are joined with "!";
        ' the workbook path is left out and is obtained separately through GetReportFilePath.
        Return wsName & "!" & relatedCellAddress
    End Function

    Public Overrides Function GetReportFilePath() As String
        If selectionRange Is Nothing Then Return ""
        If fileFullPath = "" Then
            ' A worksheet's Parent is its workbook, and FullName includes the folder path.
            Dim reportWb As Excel.Workbook = selectionRange.Worksheet.Parent
            fileFullPath = reportWb.FullName
        End If
        Return fileFullPath
    End Function
    ''' <summary>
    ''' Fills the same three caches as the two lookups above; if no range has been read, it returns
    ''' an object whose fields are all empty strings.
    ''' </summary>
    Public Overrides Function GetReportCellInfo(ByVal rowIndex As Integer, ByVal colIndex As Integer) As ReportCellInfo
        Dim rltReportCellInfo As New ReportCellInfo()
        If selectionRange Is Nothing Then Return rltReportCellInfo

        If fileFullPath = "" Then
            Dim reportWb As Excel.Workbook = selectionRange.Worksheet.Parent
            fileFullPath = reportWb.FullName
        End If

        If rectRangeAddr = "" Then
            rectRangeAddr = selectionRange.Address(False, False, Excel.XlReferenceStyle.xlA1)
        End If

        If wsName = "" Then
            wsName = selectionRange.Worksheet.Name
        End If

        Dim relatedCellAddress As String = RangeHelper.GenerateCellAddress(rectRangeAddr, rowIndex, colIndex, False)

        rltReportCellInfo.WsName = wsName
        rltReportCellInfo.CellAddress = relatedCellAddress
        rltReportCellInfo.FilePath = fileFullPath
        Return rltReportCellInfo
    End Function
End Class
