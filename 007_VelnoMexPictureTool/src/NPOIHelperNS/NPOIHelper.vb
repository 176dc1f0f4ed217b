' Opens Excel workbooks with NPOI, using HSSF for .xls/.xlt and XSSF for the .xlsx family chosen
' by file extension, then lists their sheets or pulls out embedded pictures with the cell range
' each is anchored to. The public helpers in NPOIHelper open the file read-only, pick a sheet and
' call NpoiExtend.GetAllPictureInfos. That call dispatches on the sheet's concrete type to a
' format-specific walker, which filters each anchor through IsInternalOrIntersect and collects
' PicturesInfo records. GetPicInfoListWithName then copies these into PicturesInfoName and labels
' each picture by its position in the list or by a nearby cell's text. Failures reach the caller
' through a ByRef errMsg, or through a message box in the test routines.
Imports NPOI.HSSF.UserModel
Imports NPOI.SS.UserModel
Imports NPOI.XSSF.UserModel

Namespace NPOIHelperNS

    ''' <summary>
    ''' One extracted picture: the zero-based row and column indices of its anchor's corners as NPOI
    ''' reports them, the raw image bytes, and the shape id read from the drawing (ShapeId for HSSF,
    ''' ID for XSSF).
    ''' </summary>
    Public Class PicturesInfo

        Public Property Id As Integer
        Public Property MinRow As Integer
        Public Property MaxRow As Integer
        Public Property MinCol As Integer
        Public Property MaxCol As Integer
        Public Property PictureData As Byte()

        Public Sub New(minRow As Integer, maxRow As Integer, minCol As Integer, maxCol As Integer, pictureData As Byte(), id As Integer)

            Me.Id = id
            Me.MinRow = minRow
            Me.MaxRow = maxRow
            Me.MinCol = minCol
            Me.MaxCol = maxCol
            Me.PictureData = pictureData

        End Sub

    End Class

    ''' <summary>
    ''' Same position and bytes as PicturesInfo but without Id; the constructor leaves Name as
    ''' Nothing, and GetPicInfoListWithName fills it in afterwards.
    ''' </summary>
    Public Class PicturesInfoName

        Public Property MinRow As Integer
        Public Property MaxRow As Integer
        Public Property MinCol As Integer
        Public Property MaxCol As Integer

        Public Property Name As String

        Public Property PictureData As Byte()

        Public Sub New(minRow As Integer, maxRow As Integer, minCol As Integer, maxCol As Integer, pictureData As Byte())

            Me.MinRow = minRow
            Me.MaxRow = maxRow
            Me.MinCol = minCol
            Me.MaxCol = maxCol
            Me.PictureData = pictureData

        End Sub

    End Class

    ''' <summary>
    ''' Picture lookup on a sheet of either workbook format, with an optional cell-range filter.
    ''' </summary>
    Public Class NpoiExtend

        ''' <summary>
        ''' 获取工作表中的所有图片及其位置信息。
        ''' </summary>
        ''' <param name="sheet">要获取图片的工作表对象。（可以是HSSFSheet或XSSFSheet类型）</param>
        ''' <returns>一个列表，包含所有图片及其位置信息。</returns>
        Public Shared Function GetAllPictureInfos(sheet As ISheet) As List(Of PicturesInfo)
            ' All four bounds are Nothing, so IsInternalOrIntersect accepts every picture;
            ' onlyInternal keeps its default of True.
            Return GetAllPictureInfos(sheet, Nothing, Nothing, Nothing, Nothing)
        End Function

        ''' <summary>
        ''' 获取工作表中的所有图片及其位置信息。
        ''' </summary>
        ''' <param name="sheet">要获取图片的工作表对象。（可以是HSSFSheet或XSSFSheet类型）</param>
        ''' <param name="minRow">函数筛选的最小行号。仅获取区域内的图片。</param>
        ''' <param name="maxRow">函数筛选的最大行号。仅获取区域内的图片。</param>
        ''' <param name="minCol">函数筛选的最小列号。仅获取区域内的图片。</param>
        ''' <param name="maxCol">函数筛选的最大列号。仅获取区域内的图片。</param>
        ''' <returns>一个列表，包含所有图片及其位置信息。</returns>
        Public Shared Function GetAllPictureInfos(sheet As ISheet, ByVal minRow As Integer?, ByVal maxRow As Integer?, ByVal minCol As Integer?, ByVal maxCol As Integer?, Optional onlyInternal As Boolean = True) As List(Of PicturesInfo)
            ' 如果工作表是HSSFSheet类型，调用HSSFSheet版本的函数获取图片信息并返回
            If TypeOf sheet Is HSSFSheet Then
                ' The CType to the concrete type makes overload resolution pick the private
                ' format-specific overload; passing the ISheet unchanged would select this same
                ' method again.
                Return GetAllPictureInfos(CType(sheet, HSSFSheet), minRow, maxRow, minCol, maxCol, onlyInternal)
            ElseIf TypeOf sheet Is XSSFSheet Then
                Return GetAllPictureInfos(CType(sheet, XSSFSheet), minRow, maxRow, minCol, maxCol, onlyInternal)
            End If
            ' Reached for any other sheet type and also for a Nothing sheet, since TypeOf Nothing
            ' Is ... is False; GetPicInfoList relies on this to report a sheet name that does not
            ' exist.
            Throw New Exception("未处理类型，没有为该类型添加：GetAllPicturesInfos()扩展方法！")
        End Function

        ''' <summary>
        ''' 获取工作表中的所有图片及其位置信息。
        ''' </summary>
        ''' <param name="sheet">要获取图片的工作表对象。（只支持HSSFSheet类型）</param>
        ''' <returns>一个列表，包含所有图片及其位置信息。</returns>
        Private Shared Function GetAllPictureInfos(sheet As HSSFSheet, ByVal minRow As Integer?, ByVal maxRow As Integer?, ByVal minCol As Integer?, ByVal maxCol As Integer?, onlyInternal As Boolean) As List(Of PicturesInfo)

            ' Any statement that throws is skipped rather than ending the call, so a shape whose
            ' data cannot be read loses only its own Add and the loop goes on.
            On Error Resume Next

            Dim pictures = New List(Of PicturesInfo)()

            ' With no patriarch, or one that is not a shape container, the empty list is returned.
            Dim patriarch = TryCast(sheet.DrawingPatriarch, HSSFShapeContainer)
            If patriarch IsNot Nothing Then

                Dim shapes As IList(Of HSSFShape) = patriarch.Children

                ' Only the patriarch's direct children are visited, so a picture nested inside a
                ' shape group is not reached.
                For Each shape As HSSFShape In shapes

                    ' Row and column positions come from the client anchor, so pictures held by
                    ' any other anchor type are passed over.
                    If TypeOf shape Is HSSFPicture AndAlso TypeOf shape.Anchor Is HSSFClientAnchor Then

                        Dim picture = CType(shape, HSSFPicture)
                        Dim anchor As HSSFClientAnchor = CType(shape.Anchor, HSSFClientAnchor)

                        ' 筛选

                        If (IsInternalOrIntersect(minRow, maxRow, minCol, maxCol, anchor.Row1, anchor.Row2, anchor.Col1, anchor.Col2, onlyInternal)) Then

                            pictures.Add(New PicturesInfo(anchor.Row1, anchor.Row2, anchor.Col1, anchor.Col2, picture.PictureData.Data, picture.ShapeId))

                        End If


                    End If
                Next

            End If

            Return pictures
        End Function

        ''' <summary>
        ''' 获取工作表中的所有图片及其位置信息。
        ''' </summary>
        ''' <param name="sheet">要获取图片的工作表对象。（只支持XSSFSheet类型）</param>
        ''' <param name="minRow">函数筛选的最小行号。仅获取区域内的图片。</param>
        ''' <param name="maxRow">函数筛选的最大行号。仅获取区域内的图片。</param>
        ''' <param name="minCol">函数筛选的最小列号。仅获取区域内的图片。</param>
        ''' <param name="maxCol">函数筛选的最大列号。仅获取区域内的图片。</param>
        ''' <returns>一个列表，包含所有图片及其位置信息。</returns>
        Private Shared Function GetAllPictureInfos(sheet As XSSFSheet, ByVal minRow As Integer?, ByVal maxRow As Integer?, ByVal minCol As Integer?, ByVal maxCol As Integer?, onlyInternal As Boolean) As List(Of PicturesInfo)

            On Error Resume Next

            Dim pictures = New List(Of PicturesInfo)()

            ' XSSF pictures are reached through the sheet's related document parts; a sheet with
            ' no drawing part gives an empty list.
            Dim dir As IList(Of NPOI.POIXMLDocumentPart) = sheet.GetRelations()
            For Each obj As NPOI.POIXMLDocumentPart In dir

                If TypeOf obj Is XSSFDrawing Then

                    Dim chart As XSSFDrawing = CType(obj, XSSFDrawing)


                    Dim shapes As IList(Of XSSFShape) = chart.GetShapes

                    For Each shape As XSSFShape In shapes

                        If TypeOf shape Is XSSFPicture Then

                            Dim picture = CType(shape, XSSFPicture)
                            Dim anchor As NPOI.SS.UserModel.IClientAnchor = picture.ClientAnchor

                            ' MaxRow/MaxCol are the anchor's far corner (the cell after when it ends on a
                            ' cell border); Id is the picture's shape id, one per picture of the drawing.
                            If (IsInternalOrIntersect(minRow, maxRow, minCol, maxCol, anchor.Row1, anchor.Row2, anchor.Col1, anchor.Col2, onlyInternal)) Then
                                pictures.Add(New PicturesInfo(anchor.Row1, anchor.Row2, anchor.Col1, anchor.Col2, picture.PictureData.Data, picture.ID))
                            End If

                        End If


                    Next

                End If
            Next

            Return pictures
        End Function

        Private Shared Function IsInternalOrIntersect(rangeMinRow As Integer?, rangeMaxRow As Integer?, rangeMinCol As Integer?, rangeMaxCol As Integer?, pictureMinRow As Integer, pictureMaxRow As Integer, pictureMinCol As Integer, pictureMaxCol As Integer, onlyInternal As Boolean) As Boolean

            ' A bound left as Nothing takes the picture's own value, or the other bound where that
            ' lies beyond the picture, so a missing bound never excludes a picture on its side nor
            ' turns the range round. Passing all four as Nothing accepts every picture.
            Dim rangeMinRowValue As Integer = rangeMinRow.GetValueOrDefault(Math.Min(pictureMinRow, rangeMaxRow.GetValueOrDefault(pictureMinRow)))
            ' Example: rows Nothing..3 and a picture on rows 5..6 give a lower bound of Min(5, 3)
            ' = 3, so the range is 3..3 and the picture fails both tests instead of meeting a
            ' reversed range.
            Dim rangeMaxRowValue As Integer = rangeMaxRow.GetValueOrDefault(Math.Max(pictureMaxRow, rangeMinRow.GetValueOrDefault(pictureMaxRow)))
            Dim rangeMinColValue As Integer = rangeMinCol.GetValueOrDefault(Math.Min(pictureMinCol, rangeMaxCol.GetValueOrDefault(pictureMinCol)))
            Dim rangeMaxColValue As Integer = rangeMaxCol.GetValueOrDefault(Math.Max(pictureMaxCol, rangeMinCol.GetValueOrDefault(pictureMaxCol)))

            If onlyInternal Then '判断Internal（完全包括）
                ' Every side is compared inclusively, so a picture whose edge lies on the range's
                ' edge still counts as inside.
                Return rangeMinRowValue <= pictureMinRow AndAlso rangeMaxRowValue >= pictureMaxRow AndAlso rangeMinColValue <= pictureMinCol AndAlso rangeMaxColValue >= pictureMaxCol
            Else '判断部分或完全相交
                ' For each axis the two intervals meet when the sum of their lengths is at least
                ' the distance between their doubled centres. Example: range rows 0..4 and picture
                ' rows 5..7 give 4 + 2 = 6 against |4 - 12| = 8, so the picture is rejected; with
                ' picture rows 4..7 the test is 7 >= 7, so touching counts.
                Return Math.Abs(rangeMaxRowValue - rangeMinRowValue) + Math.Abs(pictureMaxRow - pictureMinRow) >= Math.Abs(rangeMaxRowValue + rangeMinRowValue - pictureMaxRow - pictureMinRow) AndAlso Math.Abs(rangeMaxColValue - rangeMinColValue) + Math.Abs(pictureMaxCol - pictureMinCol) >= Math.Abs(rangeMaxColValue + rangeMinColValue - pictureMaxCol - pictureMinCol)
            End If

        End Function

    End Class


    Public Class NPOIHelper

        ''' <summary>
        ''' Returns the sheet names in workbook order.
        ''' </summary>
        Public Shared Function GetSheetList(fp As String, ByRef errMsg As String) As List(Of String)
            Dim lst As New List(Of String)
            Try

                ' The extension is lower-cased so ".XLSX" matches too; any unlisted extension
                ' leaves workbook as Nothing, and an empty list comes back with errMsg untouched.
                Dim extension As String = IO.Path.GetExtension(fp).ToLower

                Using fs As New IO.FileStream(fp, IO.FileMode.Open, IO.FileAccess.Read)
                    Dim workbook As IWorkbook = Nothing
                    If extension = ".xlsx" Or extension = ".xlsm" Or extension = ".xltx" Or extension = ".xltm" Then
                        workbook = New XSSFWorkbook(fs)
                    ElseIf extension = ".xls" Or extension = ".xlt" Then
                        workbook = New HSSFWorkbook(fs)
                    End If

                    If workbook IsNot Nothing Then
                        Dim num As Integer = workbook.NumberOfSheets
                        For i = 0 To num - 1
                            lst.Add(workbook.GetSheetAt(i).SheetName)

                        Next
                    End If
                End Using
            Catch ex As Exception
                ' errMsg is written only here, so the caller must set it beforehand; the list
                ' holds any names added before the exception.
                errMsg = ex.Message
                Return lst
            End Try
            Return lst
        End Function

        ''' <summary>
        ''' 测试时，用此代码提取所有图片。
        ''' </summary>
        Public Shared Function TestGetPics(fp As String, savepath As String)

            Try

                Dim extension As String = IO.Path.GetExtension(fp).ToLower

                Using fs As New IO.FileStream(fp, IO.FileMode.Open, IO.FileAccess.Read)
                    Dim workbook As IWorkbook = Nothing
                    If extension = ".xlsx" Or extension = ".xlsm" Or extension = ".xltx" Or extension = ".xltm" Then
                        workbook = New XSSFWorkbook(fs)
                    ElseIf extension = ".xls" Or extension = ".xlt" Then
                        workbook = New HSSFWorkbook(fs)
                    End If


                    ' GetAllPictures is workbook-wide, so this gives image bytes without any sheet
                    ' or cell position.
                    Dim sheets As IList = workbook.GetAllPictures()
                    Dim i As Integer = 0

                    For Each pic As XSSFPictureData In sheets
                        Dim suggestFileExtension = pic.SuggestFileExtension()
                        Dim fileName = String.Empty
                        ' Only jpg and png pictures are written; other suggested extensions are
                        ' skipped without a message.
                        If suggestFileExtension.Equals("jpg") Then
                            Dim bmp = Image.FromStream(New IO.MemoryStream(pic.Data))
                            ' The arguments are evaluated left to right: Increment returns the new
                            ' i and i - 1 is then the old value, so Min yields the old counter.
                            ' Files are numbered pic0, pic1 and so on.
                            fileName = IO.Path.Combine(savepath, String.Format("pic{0}.jpg", System.Math.Min(System.Threading.Interlocked.Increment(i), i - 1)))
                            bmp.Save(fileName)
                        ElseIf suggestFileExtension.Equals("png") Then
                            Dim bmp = Image.FromStream(New IO.MemoryStream(pic.Data))
                            fileName = IO.Path.Combine(savepath, String.Format("pic{0}.png", System.Math.Min(System.Threading.Interlocked.Increment(i), i - 1)))
                            bmp.Save(fileName)
                        End If
                    Next

                End Using
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try

            Return True
        End Function

        Public Shared Function TestGetPics2(fp As String, savepath As String)

            Try

                Dim extension As String = IO.Path.GetExtension(fp).ToLower

                Using fs As New IO.FileStream(fp, IO.FileMode.Open, IO.FileAccess.Read)
                    Dim workbook As IWorkbook = Nothing
                    If extension = ".xlsx" Or extension = ".xlsm" Or extension = ".xltx" Or extension = ".xltm" Then
                        workbook = New XSSFWorkbook(fs)
                    ElseIf extension = ".xls" Or extension = ".xlt" Then
                        workbook = New HSSFWorkbook(fs)
                    End If


                    If workbook IsNot Nothing Then
                        Dim num As Integer = workbook.NumberOfSheets
                        For i = 0 To num - 1
                            Dim sheet = workbook.GetSheetAt(i)

                            ' Uses the unbounded overload, so every picture on the sheet is saved.
                            Dim pictures = NpoiExtend.GetAllPictureInfos(sheet)
                            Dim j As Integer = 0
                            For Each p In pictures

                                Dim suggestFileExtension = "jpg"
                                Dim fileName = String.Empty

                                ' j restarts at 0 for each sheet, so numbering is per sheet and
                                ' begins at 1.
                                j += 1

                                Dim name$ = ""
                                ' + binds tighter than &, so the one-based row and column are
                                ' computed before joining. Example: the second picture on Sheet1
                                ' anchored at row 0, column 2 becomes "Sheet1-2-1-3.jpg".
                                name = sheet.SheetName & "-" & j & "-" & p.MinRow + 1 & "-" & p.MinCol + 1 & ".jpg"

                                Dim bmp = Image.FromStream(New IO.MemoryStream(p.PictureData))
                                fileName = IO.Path.Combine(savepath, name)

                                bmp.Save(fileName)

                            Next
                        Next
                    End If

                End Using
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try

            Return True

        End Function

        ''' <summary>
        ''' Returns the pictures of one named sheet; on an unknown extension or any exception the
        ''' list stays empty.
        ''' </summary>
        Public Shared Function GetPicInfoList(fp As String, wsName As String, ByRef errMsg As String) As List(Of PicturesInfo)

            Dim lst As New List(Of PicturesInfo)
            Try
                Dim extension As String = IO.Path.GetExtension(fp).ToLower

                Using fs As New IO.FileStream(fp, IO.FileMode.Open, IO.FileAccess.Read)
                    Dim workbook As IWorkbook = Nothing
                    If extension = ".xlsx" Or extension = ".xlsm" Or extension = ".xltx" Or extension = ".xltm" Then
                        workbook = New XSSFWorkbook(fs)
                    ElseIf extension = ".xls" Or extension = ".xlt" Then
                        workbook = New HSSFWorkbook(fs)
                    End If

                    If workbook IsNot Nothing Then

                        ' An unknown sheet name gives Nothing, which GetAllPictureInfos rejects
                        ' with an exception; that exception lands in errMsg.
                        Dim sheet = workbook.GetSheet(wsName)

                        lst = NpoiExtend.GetAllPictureInfos(sheet)

                    End If
                End Using
            Catch ex As Exception
                errMsg = ex.Message

            End Try

            Return lst
        End Function

        ''' <summary>
        ''' 通过npoi只能读到图片解码后的Image，并不能直接读取到图片的名字。该方法按nameType把图片名字设置为图片序号，或图片所在单元格及其右/左/上/下相邻单元格的值。
        ''' </summary>
        Public Shared Function GetPicInfoListWithName(fp As String, wsName As String, nameType As Integer, ByRef errMsg As String) As List(Of PicturesInfoName)

            Dim lst As New List(Of PicturesInfo)
            Dim lst2 As New List(Of PicturesInfoName)
            Try
                Dim extension As String = IO.Path.GetExtension(fp).ToLower

                Using fs As New IO.FileStream(fp, IO.FileMode.Open, IO.FileAccess.Read)
                    Dim workbook As IWorkbook = Nothing
                    If extension = ".xlsx" Or extension = ".xlsm" Or extension = ".xltx" Or extension = ".xltm" Then
                        workbook = New XSSFWorkbook(fs)
                    ElseIf extension = ".xls" Or extension = ".xlt" Then
                        workbook = New HSSFWorkbook(fs)
                    End If

                    If workbook IsNot Nothing Then

                        Dim sheet = workbook.GetSheet(wsName)

                        lst = NpoiExtend.GetAllPictureInfos(sheet)

                        ' The counter starts at 1 and follows the order of the picture list, so
                        ' type 0 names pictures "1", "2", and so on.
                        Dim i As Integer = 0 '转换List

                        For Each pic In lst
                            i += 1
                            Dim p = New PicturesInfoName(pic.MinRow, pic.MaxRow, pic.MinCol, pic.MaxCol, pic.PictureData)

                            ' 1 reads the anchor's top-left cell, 2 the cell to its right, 3 to
                            ' its left, 4 above and 5 below; any other value leaves Name as
                            ' Nothing. A neighbour that falls off the sheet, such as column -1 for
                            ' type 3 when MinCol is 0, also gives Nothing through GetCellValue.
                            Select Case nameType
                                Case 0
                                    p.Name = i.ToString
                                Case 1
                                    p.Name = GetCellValue(sheet, pic.MinRow, pic.MinCol)
                                Case 2
                                    p.Name = GetCellValue(sheet, pic.MinRow, pic.MinCol + 1)
                                Case 3
                                    p.Name = GetCellValue(sheet, pic.MinRow, pic.MinCol - 1)
                                Case 4
                                    p.Name = GetCellValue(sheet, pic.MinRow - 1, pic.MinCol)
                                Case 5
                                    p.Name = GetCellValue(sheet, pic.MinRow + 1, pic.MinCol)
                            End Select
                            lst2.Add(p)
                        Next

                    End If
                End Using
            Catch ex As Exception
                ' Pictures converted before the exception stay in lst2 and are returned together
                ' with the message.
                errMsg = ex.Message
            End Try
            lst.Clear()
            lst = Nothing

            Return lst2
        End Function


        ''' <summary>
        ''' Returns the cell's text via ToString; a missing row or cell, or a negative index, makes
        ''' these statements fail, and the function then returns Nothing instead of throwing.
        ''' </summary>
        Public Shared Function GetCellValue(sheet As ISheet, row As Integer, col As Integer) As String
            On Error Resume Next
            Dim cell = sheet.GetRow(row).GetCell(col)
            Return cell.ToString
        End Function

        ''' <summary>
        ''' Returns the first path in list order whose lower-cased extension is one of the six
        ''' workbook types also handled by the open routines, or "" when none match.
        ''' </summary>
        Public Shared Function GetFirstExcelFile(fpLst As List(Of String)) As String
            For Each fp In fpLst
                Dim extension As String = IO.Path.GetExtension(fp).ToLower
                If extension = ".xls" Or extension = ".xlt" Or
                    extension = ".xlsx" Or extension = ".xlsm" Or extension = ".xltx" Or extension = ".xltm" Then
                    Return fp
                End If

            Next
            Return ""
        End Function


        ''' <summary>
        ''' fp is untyped and so is late-bound as Object; if the extension cannot be read, the
        ''' comparisons all fail and False is returned.
        ''' </summary>
        Public Shared Function isAvailableExcelFile(fp) As Boolean
            On Error Resume Next
            Dim extension As String = IO.Path.GetExtension(fp).ToLower
            If extension = ".xls" Or extension = ".xlt" Or
                    extension = ".xlsx" Or extension = ".xlsm" Or extension = ".xltx" Or extension = ".xltm" Then
                Return True

            End If
            Return False
        End Function

    End Class

End Namespace
