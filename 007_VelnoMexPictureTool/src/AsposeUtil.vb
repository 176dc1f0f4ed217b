' Reads pictures and picture-bearing comments from an Excel sheet with Aspose.Cells, without a
' running Excel instance. GetPicInfoList and GetPicInfoListWithName each open the file at a given
' path and return one record per floating picture, anchored by its zero-based upper-left row and
' column. The named variant also derives a label for each picture. Comment images come either from
' the workbook that Init stores in the shared field, which GetCommenImgList requires, or from a
' freshly opened file in GetCommenImgToFileList. Row and column numbers in CommentModel are
' one-based, while those in PicturesInfo stay zero-based.
Imports Aspose.Cells
Imports Aspose.Cells.Drawing
Imports VelnoMex.PictureTool.NPOIHelperNS
Imports Microsoft.Office.Interop
Imports NPOI.SS.UserModel
Imports NPOI.XSSF.UserModel

''' <summary>
''' aspose 辅助类
''' </summary>
''' <remarks></remarks>
Partial Public Class AsposeUtil

    ''' <summary>
    ''' Workbook loaded by Init and read only by GetCommenImgList; until Init has run, that method
    ''' returns an empty list.
    ''' </summary>
    Private Shared wk As Workbook
    ''' <summary>
    ''' Aspose 只能独立使用，不可以嵌入到Microsoft_Office_Interop_Excel中。
    ''' 1. 这类 不能直接调用。
    ''' 2.Aspose 完全独立于 Excel，不需要使用 Excel（实例化）。加载Excel文件数据效率跟Excel相比有待考验。
    '''   以上2点可以确定完全不能同时使用 Microsoft_Office_Interop_Excel会导致打开的excel出问题，且对其操作会导致打开的excel等异常行为。
    ''' 3.Aspose 会插件Excel进程（会有提示），如果用户强制kill 导致无法读取临时文件，保护的excel将打不开，这一点极其危险。
    ''' 4.Aspose 支持 ods加密程度更高的保护。 
    '''   所以为了兼容Microsoft_Office_Interop_Excel和Microsoft_Office_Interop_Excel，最好的处理方式是测试用户的操作系统，
    '''   有office就只采用excel处理，没有office就都由aspose处理，才会有最佳的体验。
    ''' </summary>
    ''' <param name="filePath"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function Init(filePath As String) As Boolean
        ' Replaces any previously loaded workbook; a file that cannot be opened throws out of
        ' Init.
        wk = New Workbook(filePath)
        If wk Is Nothing Then Return False
        Return True
    End Function

    Public Shared Function GetPicInfoList(fp As String, wsName As String, ByRef errMsg As String) As List(Of PicturesInfo)
        Dim result = New List(Of PicturesInfo)
        Try
            Dim workbook = New Workbook(fp)
            If workbook IsNot Nothing Then
                Dim worksheet As Worksheet = workbook.Worksheets(wsName)

                If worksheet IsNot Nothing Then
                    Dim pictures As PictureCollection = worksheet.Pictures

                    For Each shp As Picture In pictures
                        ' PicturesInfo takes (minRow, maxRow, minCol, maxCol, data, id), so only
                        ' the upper-left anchor is kept and MaxRow and MaxCol are always 0.
                        result.Add(New PicturesInfo(shp.UpperLeftRow, 0, shp.UpperLeftColumn, 0, shp.Data, shp.Id))
                    Next
                End If
            End If
        Catch ex As Exception
            ' On failure the pictures gathered so far are still returned, and the reason is left
            ' in errMsg.
            errMsg = ex.Message
        End Try

        Return result
    End Function
    ''' <summary>
    ''' 获取当前Sheet表中所有图片的信息, 并根据 nameType 类型 创建 PicturesInfoName 集合
    ''' 
    ''' </summary>
    ''' <param name="fp">文件路径</param>
    ''' <param name="wsName">工作表名称</param>
    ''' <param name="nameType"></param>
    ''' <param name="errMsg"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetPicInfoListWithName(fp As String, wsName As String, nameType As Integer, ByRef errMsg As String) As List(Of PicturesInfoName)
        Dim result = New List(Of PicturesInfo)
        Dim rtn = New List(Of PicturesInfoName)

        Try
            Dim workbook = New Workbook(fp)
            If workbook IsNot Nothing Then
                Dim worksheet As Worksheet = workbook.Worksheets(wsName)

                If worksheet IsNot Nothing Then
                    Dim pictures As PictureCollection = worksheet.Pictures

                    For Each shp As Picture In pictures
                        result.Add(New PicturesInfo(shp.UpperLeftRow, 0, shp.UpperLeftColumn, 0, shp.Data, shp.Id))
                    Next
                End If

                ' i counts from 1 in the order of the sheet's picture collection and is used as
                ' the name only when nameType is 0.
                Dim i As Integer = 0
                For Each Item As PicturesInfo In result
                    i += 1

                    ' MaxRow and MaxCol carry over as 0 from the records built above, and the
                    ' picture Id is dropped.
                    Dim t = New PicturesInfoName(Item.MinRow, Item.MaxRow, Item.MinCol, Item.MaxCol, Item.PictureData)

                    ' nameType picks the label source: 0 is the sequence number, 1 is the anchor
                    ' cell, 2 is the cell to its right, 3 to its left, 4 above and 5 below; any
                    ' other value leaves Name as Nothing. For a picture anchored at row 3, column
                    ' 2, type 2 reads the cell at row 3, column 3.
                    Select Case nameType
                        Case 0
                            t.Name = i.ToString()
                        Case 1
                            t.Name = GetCellValue(worksheet, Item.MinRow, Item.MinCol)
                        Case 2
                            t.Name = GetCellValue(worksheet, Item.MinRow, Item.MinCol + 1)
                        Case 3
                            t.Name = GetCellValue(worksheet, Item.MinRow, Item.MinCol - 1)
                        Case 4
                            t.Name = GetCellValue(worksheet, Item.MinRow - 1, Item.MinCol)
                        Case 5
                            t.Name = GetCellValue(worksheet, Item.MinRow + 1, Item.MinCol)
                    End Select

                    rtn.Add(t)
                Next
            End If
        Catch ex As Exception
            errMsg = ex.Message
        End Try

        result.Clear()

        Return rtn
    End Function

    ''' <summary>
    ''' 获取批注图片集合
    ''' </summary>
    ''' <param name="wsName"></param>
    ''' <param name="rng"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetCommenImgList(wsName As String, rng As Excel.Range, Optional ByVal isRange As Boolean = True) As List(Of CommentModel)
        Try
            Dim result = New List(Of CommentModel)
            If wk Is Nothing Then Return result

            Dim worksheet As Worksheet = wk.Worksheets(wsName)
            If worksheet Is Nothing Then Return result

            ' When isRange is True, only the cells of the given Excel selection are scanned; when
            ' it is False, rng is ignored and every comment on the sheet is taken.
            If isRange Then
                For Each areaItem As Excel.Range In rng.Areas
                    Dim area As New CellArea()
                    ' Interop ranges are one-based and Aspose cells are zero-based. For an area
                    ' B3:C4, Row 3 and Column 2 give StartRow 2, StartColumn 1, EndRow 2 + 2 - 1 =
                    ' 3 and EndColumn 1 + 2 - 1 = 2.
                    area.StartRow = areaItem.Row - 1
                    area.StartColumn = areaItem.Column - 1
                    area.EndRow = area.StartRow + areaItem.Rows.Count - 1
                    area.EndColumn = area.StartColumn + areaItem.Columns.Count - 1

                    For i As Integer = area.StartRow To area.EndRow
                        For j As Integer = area.StartColumn To area.EndColumn
                            Dim cell As Cell = worksheet.Cells(i, j)
                            Dim comment As Comment = cell.Comment
                            If comment Is Nothing Then Continue For

                            ' Comments whose shape fill carries no image data are skipped.
                            Dim imgData As Byte() = comment.CommentShape?.Fill?.ImageData
                            If imgData Is Nothing Then Continue For

                            ' Indices go back to one-based so callers see Excel's row and column
                            ' numbers; a cell lying in two overlapping areas is reported twice.
                            result.Add(New CommentModel(imgData, i + 1, j + 1, comment.Note, cell.StringValue, worksheet.Name))
                        Next
                    Next
                Next
                Return result
            End If
            For Each comment As Comment In worksheet.Comments
                Dim imgData As Byte() = comment.CommentShape?.Fill?.ImageData
                If imgData Is Nothing Then Continue For

                result.Add(New CommentModel(imgData, comment.Row + 1, comment.Column + 1, comment.Note, worksheet.Cells(comment.Row, comment.Column).StringValue, worksheet.Name))
            Next
            Return result
        Catch
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' 获取批注图片集合
    ''' </summary>
    ''' <param name="filePath"></param>
    ''' <param name="wsName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetCommenImgToFileList(filePath As String, wsName As String) As List(Of CommentModel)
        Try
            Dim result = New List(Of CommentModel)
            ' Opens its own workbook, shadowing the shared field, so this method needs no prior
            ' Init and leaves the shared workbook untouched.
            Dim wk = New Workbook(filePath)
            If wk Is Nothing Then Return Nothing

            Dim worksheet As Worksheet = wk.Worksheets(wsName)
            ' Here a missing sheet gives Nothing rather than an empty list, the same result as any
            ' exception.
            If worksheet Is Nothing Then Return Nothing

            For Each comment As Comment In worksheet.Comments
                Dim imgData As Byte() = comment.CommentShape?.Fill?.ImageData
                If imgData Is Nothing Then Continue For

                result.Add(New CommentModel(imgData, comment.Row + 1, comment.Column + 1, comment.Note, worksheet.Cells(comment.Row, comment.Column).StringValue, worksheet.Name))
            Next
            Return result
        Catch
            Return Nothing
        End Try
    End Function
End Class
