Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.IO
Imports System.IO.Compression
Imports System.Net
Imports System.Net.Http
Imports System.Windows.Forms
Imports VelnoMex.Utils
Imports Microsoft.Office.Interop
Imports Office = Microsoft.Office.Core

''' <summary>
''' Collects, counts and exports pictures from an Excel workbook in two ways. One way reads live COM
''' Shape objects and filters them by type, visibility and size. The other extracts the xlsx package
''' to a temporary folder and follows its XML relationship files. For sheet pictures the package
''' route goes workbook.xml, the sheet's rels, its drawing part, then the drawing's rels; for
''' in-cell pictures it maps DISPIMG formula keys through cellimages.xml and its rels to files or
''' URLs. Image bytes are loaded concurrently through one shared HttpClient or the file system, and
''' ExportImagesFromList writes them to a folder, optionally as JPEG at a quality found by a size
''' search. All members are Shared, so the HttpClient is the only state kept between calls.
''' </summary>
Public Class ExcelShape
    ''' <summary>
    ''' Created once, when the class is first used, and reused by every download in
    ''' ReadImageBytesAsync. Concurrent requests therefore share one client, and creating it also
    ''' sets the process-wide TLS protocol list in CreateHttpClient.
    ''' </summary>
    Private Shared ReadOnly _httpClient As HttpClient = CreateHttpClient()

    ''' <summary>
    ''' Walks the Shapes collection of every worksheet. With isAllShape every shape is added, with
    ''' no visibility or size filter. Otherwise only picture and linked-picture shapes are kept,
    ''' both top-level ones and those one level inside a group; the group shape itself is never
    ''' added. Under On Error Resume Next a failing statement is skipped and execution resumes with
    ''' the next one instead of raising.
    ''' </summary>
    Public Shared Function GetWbShapeList(wb As Excel.Workbook, isAllShape As Boolean) As List(Of Excel.Shape)
        On Error Resume Next

        Dim res As New List(Of Excel.Shape)

        If isAllShape Then
            For Each ws As Excel.Worksheet In wb.Worksheets
                For Each sp As Object In ws.Shapes
                    res.Add(CType(sp, Excel.Shape))
                Next
            Next
        Else
            For Each ws As Excel.Worksheet In wb.Worksheets
                For Each sp As Object In ws.Shapes
                    ' sp is an untyped Object, so Type and the Add below go through late binding.
                    ' Picture and linked picture are the only two shape types treated as images
                    ' anywhere in this class.
                    If sp.Type = Office.MsoShapeType.msoPicture Or sp.Type = Office.MsoShapeType.msoLinkedPicture Then
                        res.Add(sp)
                    End If
                    If sp.Type = Office.MsoShapeType.msoGroup Then
                        ' Children of a group are tested with the same picture-type rule as
                        ' top-level shapes, again with no visibility or size check.
                        For Each spc As Excel.Shape In sp.GroupItems
                            If spc.Type = Office.MsoShapeType.msoPicture Or spc.Type = Office.MsoShapeType.msoLinkedPicture Then
                                res.Add(spc)
                            End If
                        Next
                    End If
                Next
            Next
        End If

        Return res
    End Function

    ''' <summary>
    ''' Sums CountSheetPictures over every worksheet, so that method's filter (visible, larger than
    ''' 3 points each way) applies here. GetWbShapeList adds shapes without those checks. A Nothing
    ''' workbook yields 0.
    ''' </summary>
    Public Shared Function CountWbPictures(wb As Excel.Workbook, isAllShape As Boolean) As Integer
        Dim count As Integer = 0
        If wb Is Nothing Then
            Return 0
        End If
        For Each ws As Excel.Worksheet In wb.Worksheets
            count += CountSheetPictures(ws, isAllShape)
        Next
        Return count
    End Function

    ''' <summary>
    ''' 这个是获取当前sheet所有shape
    ''' </summary>
    ''' <param name="ws">当前可行对象</param>
    ''' <returns></returns>
    Public Shared Function GetSheetShapeList(ws As Excel.Worksheet, isAllShape As Boolean) As List(Of Excel.Shape)
        ' On Error Resume Next keeps one unreadable shape from aborting the scan. With isAllShape
        ' a shape is kept when it is visible and both wider and taller than 3 points. Otherwise
        ' pictures are kept through IsValidPictureShape, and a group contributes its qualifying
        ' child pictures instead of itself. A Nothing sheet gives an empty list, never Nothing.
        On Error Resume Next

        Dim res As New List(Of Excel.Shape)

        If ws Is Nothing Then
            Return res
        End If

        Dim sp As Excel.Shape

        For Each sp In ws.Shapes
            If sp Is Nothing Then
                Continue For
            End If

            If isAllShape Then
                ' Visible is an MsoTriState. msoTrue is -1, and comparing it with True (also -1 as
                ' a number) succeeds, so a visible shape passes while msoFalse (0) does not.
                If CInt(sp.Visible) = True AndAlso sp.Width > 3 AndAlso sp.Height > 3 Then
                    res.Add(sp)
                End If
            Else
                ' A picture is tested first, and only a non-picture falls through to the group
                ' branch. The group's own visibility and size are not checked; each child is
                ' checked separately.
                If IsValidPictureShape(sp) Then
                    res.Add(sp)
                ElseIf sp.Type = Office.MsoShapeType.msoGroup Then
                    For Each spc As Excel.Shape In sp.GroupItems

                        If IsValidPictureShape(spc) Then
                            res.Add(spc)
                        End If
                    Next
                End If
            End If
        Next


        Return res
    End Function

    ''' <summary>
    ''' 判断 Shape 是否为有效的图片对象（无论是单个图片还是组合中的图片）
    ''' </summary>
    Private Shared Function IsValidPictureShape(shp As Excel.Shape, Optional minSize As Single = 3) As Boolean
        ' Both dimensions must be strictly greater than minSize. With the default of 3, a picture
        ' 3 points wide is rejected and one 3.5 points wide passes. Any COM error while reading a
        ' property turns into False, so a shape that cannot be inspected counts as not a picture.
        Try
            If shp Is Nothing Then Return False
            If Not CInt(shp.Visible) = True Then Return False
            If shp.Width <= minSize OrElse shp.Height <= minSize Then Return False

            Return shp.Type = Office.MsoShapeType.msoPicture OrElse
               shp.Type = Office.MsoShapeType.msoLinkedPicture
        Catch
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Applies the visibility and 3-point size filter to each top-level shape before looking at its
    ''' type, so a hidden or tiny group is skipped as a whole. Child pictures of a group that passes
    ''' are then counted by type alone, without their own visibility or size check, so this count
    ''' can differ from the length of GetSheetShapeList for the same sheet. There is no error trap
    ''' here, so a failing property read raises to the caller.
    ''' </summary>
    Public Shared Function CountSheetPictures(ws As Excel.Worksheet, isAllShape As Boolean) As Integer
        Dim count As Integer = 0
        If ws Is Nothing Then Return 0
        Dim shapeCount = ws.Shapes.Count
        Dim sp As Excel.Shape
        For Each sp In ws.Shapes
            If sp Is Nothing Then Continue For
            Dim visible As Boolean = CInt(sp.Visible) = True
            If Not visible Then
                Continue For
            End If
            If sp.Height <= 3 Or sp.Width <= 3 Then
                Continue For
            End If
            If isAllShape Then
                count += 1
            Else
                If sp.Type = Office.MsoShapeType.msoPicture Or sp.Type = Office.MsoShapeType.msoLinkedPicture Then
                    count += 1
                End If
                If sp.Type = Office.MsoShapeType.msoGroup Then
                    For Each spc As Excel.Shape In sp.GroupItems
                        If spc.Type = Office.MsoShapeType.msoPicture Or spc.Type = Office.MsoShapeType.msoLinkedPicture Then
                            count += 1
                        End If
                    Next
                End If
            End If
        Next
        Return count
    End Function


    ''' <summary>
    ''' 这个是获取要cell范围内所有shape
    ''' </summary>
    ''' <param name="tar">要判断的区域</param>
    ''' <returns></returns>
    Public Shared Function GetRangeShapeList(tar As Excel.Range, isAllShape As Boolean) As List(Of Excel.Shape)

        ' A shape belongs to the range when its TopLeftCell intersects tar. A shape that overlaps
        ' the range but is anchored in a cell outside it is left out, and one anchored inside but
        ' reaching past it is kept. Filtering otherwise matches GetSheetShapeList. Any exception
        ' is logged and the shapes gathered so far are returned.
        Dim res As New List(Of Excel.Shape)
        Try

            Dim ws As Excel.Worksheet = tar.Worksheet

            If ws.Shapes.Count = 0 Then
                Return res
            End If

            Dim sp As Excel.Shape

            For Each sp In ws.Shapes

                If sp Is Nothing Then
                    Continue For
                End If

                Dim sre = ws.Application.Intersect(tar, sp.TopLeftCell)

                If sre Is Nothing Then
                    Continue For
                End If

                If isAllShape Then
                    If CInt(sp.Visible) = True AndAlso sp.Width > 3 AndAlso sp.Height > 3 Then
                        res.Add(sp)
                    End If
                Else
                    If IsValidPictureShape(sp) Then
                        res.Add(sp)
                    ElseIf sp.Type = Office.MsoShapeType.msoGroup Then
                        For Each spc As Excel.Shape In sp.GroupItems

                            If IsValidPictureShape(spc) Then
                                res.Add(spc)
                            End If
                        Next
                    End If
                End If
            Next
        Catch ex As Exception
            Log.Err(ex.Message & vbCrLf & ex.StackTrace)
        End Try

        Return res
    End Function

    ''' <summary>
    ''' Uses the same TopLeftCell test as GetRangeShapeList. In picture mode there is no visibility
    ''' or size filter: a top-level picture counts when it is anchored in tar, and a group anchored
    ''' in tar adds every picture-typed child. A Nothing range gives 0, and COM errors reach the
    ''' caller.
    ''' </summary>
    Public Shared Function CountRangePictures(tar As Excel.Range, isAllShape As Boolean) As Integer

        Dim count As Integer = 0

        If tar Is Nothing Then
            Return 0
        End If

        Dim ws As Excel.Worksheet = tar.Worksheet

        If isAllShape Then
            For Each sp As Excel.Shape In ws.Shapes
                Dim sre = ws.Application.Intersect(tar, sp.TopLeftCell)
                If sre IsNot Nothing Then
                    If CInt(sp.Visible) = True AndAlso sp.Width > 3 AndAlso sp.Height > 3 Then
                        count += 1
                    End If
                End If
            Next
        Else

            For Each sp As Excel.Shape In ws.Shapes
                If sp.Type = Office.MsoShapeType.msoPicture Or sp.Type = Office.MsoShapeType.msoLinkedPicture Then
                    ' Intersect is called only for picture or group shapes, so other shape types
                    ' cost no extra COM call.
                    Dim sre = ws.Application.Intersect(tar, sp.TopLeftCell)
                    If sre IsNot Nothing Then
                        count += 1
                    End If
                End If
                If sp.Type = Office.MsoShapeType.msoGroup Then
                    Dim sre = ws.Application.Intersect(tar, sp.TopLeftCell)
                    If sre IsNot Nothing Then
                        For Each spc As Excel.Shape In sp.GroupItems
                            If spc.Type = Office.MsoShapeType.msoPicture Or spc.Type = Office.MsoShapeType.msoLinkedPicture Then
                                count += 1
                            End If
                        Next
                    End If

                End If
            Next

        End If

        Return count
    End Function


    ''' <summary>
    ''' 统计指定范围内 DISPIMG 函数公式的数量（DISPIMG函数插入的图片）
    ''' </summary>
    ''' <param name="targetRange">目标范围</param>
    ''' <returns>公式数量</returns>
    Public Shared Function CountDispImgFormulasInRange(targetRange As Excel.Range) As Integer
        ' Counts the strings in multi.rectData that contain =DISPIMG( or =_XLFN.DISPIMG(, in any
        ' letter case. The function name must follow an equals sign directly, so a cell holding
        ' =IFERROR(DISPIMG(...),"") is not counted.
        Dim count As Integer = 0

        If targetRange Is Nothing Then
            Return 0
        End If

        Dim worksheet As Excel.Worksheet = targetRange.Worksheet

        ' 获取UsedRange内的交集区域
        Dim usedRange = targetRange.Application.Intersect(targetRange, worksheet.UsedRange)

        ' Intersecting with UsedRange limits reading to cells that can hold content, so a
        ' selection of whole columns does not pull every empty row. No overlap returns 0.
        If usedRange Is Nothing Then
            Return count
        End If

        ' 计算历史DISPIMG数量
        Dim multi As New MultiAreaDatar
        ' If Read reports failure the count stays 0. Each element is converted to String by the
        ' For Each.
        If multi.Read(usedRange, True, False) Then
            For Each value As String In multi.rectData
                If String.IsNullOrEmpty(value) Then
                    Continue For
                End If

                If value.ToUpper.Contains("=DISPIMG(") OrElse value.ToUpper.Contains("=_XLFN.DISPIMG(") Then
                    count = count + 1
                End If
            Next
        End If

        Return count
    End Function

    ''' <summary>
    ''' 根据要求导出图片到文件夹
    ''' </summary>
    ''' <param name="imageList"></param>
    ''' <param name="extension"></param>
    ''' <param name="st">0是根据pic的标识名字导出，1是根据本表格的备注信息导出，2是根据相邻右边单元格的信息，3是根据相邻左边单元格的信息，4是根据相邻的上边单元格，5是根据相邻的下边单元格信息来导出</param>
    ''' <param name="exportFolderPath"></param>
    Public Shared Function ExportImagesFromList(imageList As List(Of ExcelObjectDefine.CellImageInfo), extension As String, st As Integer, exportFolderPath As String, Optional enableCompress As Boolean = False, Optional targetSizeKB As Integer = 200, Optional data As Object(,) = Nothing) As Integer
        ' Returns the number of images written. Each image runs in its own Try, so one failure is
        ' printed to the console and the loop goes on. st also accepts 6, a 1-based sequence
        ' number, and 7, a value taken from data; any other value keeps Description. The folder is
        ' created up front, and CreateDirectory also builds any missing parent folders.
        Dim successCount As Integer = 0

        If Not Directory.Exists(exportFolderPath) Then
            Directory.CreateDirectory(exportFolderPath)
        End If

        ' exportIndex advances only after a successful save. A failed image therefore uses up no
        ' sequence number in case 6 and no data cell in case 7.
        Dim exportIndex As Integer = 0

        For Each imgInfo In imageList
            Try
                Dim savingName As String = imgInfo.Description

                Select Case st
                    Case 0
                        savingName = imgInfo.Description
                    Case 1
                        savingName = imgInfo.CellValue
                    Case 2
                        savingName = imgInfo.RightCellValue
                    Case 3
                        savingName = imgInfo.LeftCellValue
                    Case 4
                        savingName = imgInfo.TopCellValue
                    Case 5
                        savingName = imgInfo.BottomCellValue
                    Case 6
                        savingName = (exportIndex + 1).ToString()
                    Case 7
                        If data IsNot Nothing Then
                            ' Images are laid over data row by row. For data with rows 1..3 and
                            ' columns 1..2, colCount is 2, and the fourth export (exportIndex 3)
                            ' reads row 1+3\2=2, column 1+3 Mod 2=2. A lower bound of 0 is raised
                            ' to 1, so row 0 and column 0 of a zero-based array are never used.
                            Dim rowLower As Integer = Math.Max(1, data.GetLowerBound(0))
                            Dim rowUpper As Integer = data.GetUpperBound(0)
                            Dim colLower As Integer = Math.Max(1, data.GetLowerBound(1))
                            Dim colUpper As Integer = data.GetUpperBound(1)
                            Dim colCount As Integer = colUpper - colLower + 1

                            If colCount > 0 Then
                                Dim sequence As Integer = exportIndex
                                Dim rowIdx As Integer = rowLower + sequence \ colCount
                                Dim colIdx As Integer = colLower + sequence Mod colCount
                                ' Once exportIndex runs past the last cell of data, the name is
                                ' empty and falls back to Description below.
                                If rowIdx >= rowLower AndAlso rowIdx <= rowUpper AndAlso colIdx >= colLower AndAlso colIdx <= colUpper Then
                                    Dim cellValue As Object = data(rowIdx, colIdx)
                                    savingName = If(cellValue Is Nothing, "", CStr(cellValue))
                                Else
                                    savingName = ""
                                End If
                            Else
                                savingName = ""
                            End If
                        Else
                            savingName = ""
                        End If
                End Select

                ' The chosen text is made file-safe. If nothing usable remains, Description is
                ' made file-safe instead, and if that is empty too the file name is just the
                ' extension.
                savingName = ToFileNamePart(savingName)
                If savingName = "" Then
                    savingName = ToFileNamePart(imgInfo.Description)
                End If

                ' extension is expected with its leading dot, since CompressImageBySize compares
                ' it against .jpg and the like.
                Dim fileName As String = $"{savingName}{extension}"
                Dim filePath As String = Path.Combine(exportFolderPath, fileName)

                ' 防止同名文件
                Dim count As Integer = 1
                ' Existing files are never overwritten. For name.jpg the candidates are name
                ' (1).jpg, name (2).jpg and so on, until one does not exist.
                While File.Exists(filePath)
                    fileName = $"{savingName} ({count}){extension}"
                    filePath = Path.Combine(exportFolderPath, fileName)
                    count += 1
                End While

                ' 保存图片（可选压缩）
                If enableCompress Then
                    ' 从字节数组加载 Bitmap
                    Using ms As New System.IO.MemoryStream(imgInfo.ImageData)
                        ' The Bitmap reads from ms for its whole lifetime, which is why ms stays
                        ' open in the outer Using until bmp is disposed.
                        Using bmp As New Bitmap(ms)
                            ' 按文件大小压缩，动态调整质量
                            Dim quality As Integer = CompressImageBySize(bmp, targetSizeKB, extension)

                            ' A positive quality means JPEG data is written at that quality,
                            ' whatever extension the name carries, such as .png. 0 means the
                            ' decoded bitmap is saved back through GDI+ rather than as the
                            ' original bytes.
                            If quality > 0 Then
                                Using fs As New FileStream(filePath, FileMode.Create)
                                    SaveAsJpeg(bmp, fs, quality)
                                End Using
                            Else
                                ' 不需要或无法压缩，按原图保存
                                bmp.Save(filePath)
                            End If
                        End Using
                    End Using
                Else
                    ' 不压缩，直接保存原始字节
                    File.WriteAllBytes(filePath, imgInfo.ImageData)
                End If

                successCount += 1
                exportIndex += 1

            Catch ex As Exception
                ' CellAddress identifies the failed image. The message goes to the console, not to
                ' Log.
                Console.WriteLine($"导出单元格 {imgInfo.CellAddress} 的图片时出错: {ex.Message}")
            End Try
        Next

        Return successCount
    End Function

    ' 将任意文本转换为可用作文件名的部分（替换路径分隔符和非法字符）
    Private Shared Function ToFileNamePart(name As String) As String
        ' Every character from Path.GetInvalidFileNameChars, including slashes and the colon,
        ' becomes an underscore, so A/B:1 becomes A_B_1. A result made only of dots and spaces is
        ' treated as empty. Nothing or empty input gives an empty string.
        If String.IsNullOrEmpty(name) Then Return ""
        Dim invalidChars = Path.GetInvalidFileNameChars()
        Dim chars = name.ToCharArray()
        For i As Integer = 0 To chars.Length - 1
            If Array.IndexOf(invalidChars, chars(i)) >= 0 Then
                chars(i) = "_"c
            End If
        Next
        Dim res As String = New String(chars)
        If res.Trim("."c, " "c).Length = 0 Then Return ""
        Return res
    End Function

    ''' <summary>
    ''' 按照目标文件大小选出 JPEG 质量（动态调整质量直到达到目标大小）；0 表示按原图保存
    ''' </summary>
    Private Shared Function CompressImageBySize(originalBitmap As System.Drawing.Bitmap, targetSizeKB As Integer, format As String) As Integer
        ' Returns the JPEG quality to use, or 0 to skip compression. 0 comes back for a
        ' non-positive target, an extension other than .jpg, .jpeg, .bmp or .png (compared
        ' ignoring case), a default JPEG encoding already within the target, or any exception.
        Try
            If targetSizeKB <= 0 Then Return 0

            ' 只对 JPG/JPEG 使用质量压缩，PNG/BMP 转为 JPG
            Dim ext = format.ToLower()
            If ext <> ".jpg" AndAlso ext <> ".jpeg" AndAlso ext <> ".bmp" AndAlso ext <> ".png" Then
                Return 0
            End If

            ' 将目标大小转换为bytes
            Dim targetSizeBytes As Long = targetSizeKB * 1024L

            ' 获取原始图片大小
            Dim originalSize As Long = GetBitmapSizeInBytes(originalBitmap)

            ' 如果原始大小已经小于目标大小，不压缩
            If originalSize <= targetSizeBytes Then
                ' The comparison uses GetBitmapSizeInBytes, which is the size of a default JPEG
                ' encoding, not the size of the original bytes. If that measurement fails it
                ' returns 0, which also lands here and skips compression.
                Log.Debug($"WPS图片: 原图 {CInt(originalSize \ 1024)}KB ≤ 目标 {targetSizeKB}KB，跳过压缩")
                Return 0
            End If

            Log.Debug($"WPS图片压缩: {originalSize \ 1024}KB → 目标 {targetSizeKB}KB")

            ' 二分查找法动态调整质量，直到达到目标大小
            Dim minQuality As Integer = 10
            Dim maxQuality As Integer = 100
            Dim bestQuality As Integer = 0
            Dim iterationCount As Integer = 0
            Dim maxIterations As Integer = 8

            ' Binary search over qualities 10 to 100, with at most 8 trials. With a 200 KB target
            ' (204800 bytes) the first trial is (10+100)\2=55. If that encodes to 300 KB, the
            ' range becomes 10..54 and the next trial is 32. If 32 gives 150 KB, 32 is remembered
            ' and the range becomes 33..54. Any trial within 10 percent of the target, 184320 to
            ' 225280 bytes, ends the search at once.
            While minQuality <= maxQuality AndAlso iterationCount < maxIterations
                iterationCount += 1

                ' 尝试中间质量
                Dim testQuality As Integer = ((minQuality + maxQuality) \ 2)
                Dim testSize As Long = GetJpegSizeInBytes(originalBitmap, testQuality)

                Log.Debug($"尝试 #{iterationCount}: 质量={testQuality}%, 大小={testSize \ 1024}KB")

                ' 如果大小与目标相差在10%以内（已经足够接近），就用这个
                If Math.Abs(testSize - targetSizeBytes) <= targetSizeBytes * 0.1 Then
                    bestQuality = testQuality
                    Log.Debug($"找到合适质量: {bestQuality}%")
                    Exit While
                End If

                ' 如果大小未超过目标，尝试提高质量
                If testSize <= targetSizeBytes Then
                    ' bestQuality holds the highest tried quality whose output fit the target. The
                    ' result is therefore at or below the target, unless the tolerance exit picked
                    ' a size slightly above it.
                    bestQuality = testQuality
                    minQuality = testQuality + 1
                Else
                    ' 否则降低质量
                    maxQuality = testQuality - 1
                End If
            End While

            ' 如果没有找到合适的质量，使用最低质量
            If bestQuality = 0 Then
                ' bestQuality is still 0 only when every trial came out over the target.
                ' minQuality rises only on a fitting trial, so it is still 10 and the result is
                ' quality 10, even if that output also exceeds the target.
                bestQuality = Math.Max(10, minQuality)
                Log.Debug($"使用最低质量 {bestQuality}%")
            End If

            ' This extra encoding only feeds the log line; the caller encodes again when it writes
            ' the file.
            Dim finalSize As Long = GetJpegSizeInBytes(originalBitmap, bestQuality)
            Log.Debug($"WPS压缩完成: {originalSize \ 1024}KB → {finalSize \ 1024}KB")

            Return bestQuality

        Catch ex As Exception
            Log.Debug("WPS图片压缩失败: " & ex.ToString())
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' 计算Bitmap对象在内存中的大小（字节）
    ''' </summary>
    Private Shared Function GetBitmapSizeInBytes(bmp As System.Drawing.Bitmap) As Long
        ' Encodes the bitmap as JPEG with default encoder settings into memory and returns that
        ' length. The result is a baseline for comparing with the target, not the source file's
        ' size. A failure returns 0.
        Try
            Using ms As New System.IO.MemoryStream()
                bmp.Save(ms, System.Drawing.Imaging.ImageFormat.Jpeg)
                Return ms.Length
            End Using
        Catch ex As Exception
            Log.Debug("获取图片大小失败: " & ex.ToString())
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' 按指定质量将图片以 JPEG 写入流
    ''' </summary>
    Private Shared Sub SaveAsJpeg(bmp As System.Drawing.Bitmap, stream As System.IO.Stream, quality As Integer)
        ' Uses the system JPEG encoder with a single Quality parameter, built through the Long
        ' overload of EncoderParameter. If no JPEG encoder is found, the bitmap is saved as JPEG
        ' with default settings and the quality is ignored. The stream is written but not closed,
        ' so the caller keeps ownership of it.
        Dim jpgEncoder As System.Drawing.Imaging.ImageCodecInfo = GetEncoder(System.Drawing.Imaging.ImageFormat.Jpeg)
        If jpgEncoder Is Nothing Then
            bmp.Save(stream, System.Drawing.Imaging.ImageFormat.Jpeg)
            Return
        End If
        Using encoderParams As New System.Drawing.Imaging.EncoderParameters(1)
            encoderParams.Param(0) = New System.Drawing.Imaging.EncoderParameter(System.Drawing.Imaging.Encoder.Quality, CLng(quality))
            bmp.Save(stream, jpgEncoder, encoderParams)
        End Using
    End Sub

    ''' <summary>
    ''' 计算按指定质量编码为 JPEG 后的大小（字节）
    ''' </summary>
    Private Shared Function GetJpegSizeInBytes(bmp As System.Drawing.Bitmap, quality As Integer) As Long
        ' Encodes into a throwaway MemoryStream the same way SaveAsJpeg writes to a file, so the
        ' measured length matches what the export produces at that quality.
        Using ms As New System.IO.MemoryStream()
            SaveAsJpeg(bmp, ms, quality)
            Return ms.Length
        End Using
    End Function


    ''' <summary>
    ''' 获取图片编码器
    ''' </summary>
    Private Shared Function GetEncoder(format As System.Drawing.Imaging.ImageFormat) As System.Drawing.Imaging.ImageCodecInfo
        ' Returns the codec whose FormatID equals the format's Guid. It returns Nothing when none
        ' matches or enumeration fails, and SaveAsJpeg then falls back to a plain save. Codecs are
        ' enumerated again on each call, and the compression search calls this once per trial.
        Try
            Dim codecs As System.Drawing.Imaging.ImageCodecInfo() = System.Drawing.Imaging.ImageCodecInfo.GetImageEncoders()
            For Each codec As System.Drawing.Imaging.ImageCodecInfo In codecs
                If codec.FormatID = format.Guid Then
                    Return codec
                End If
            Next
        Catch ex As Exception
            Log.Debug("获取编码器失败: " & ex.ToString())
        End Try

        Return Nothing
    End Function

    ''' <summary>
    ''' 从XLSX文件中通过ZIP解压提取Shape图片信息
    ''' 这是解压后直接读取XML的方式，不需要Excel应用程序开启文件
    ''' </summary>
    ''' <param name="xlsxFilePath">xlsx文件路径</param>
    ''' <param name="wsName">工作表名称</param>
    ''' <param name="tempFolder">临时文件夹路径（返回值，方便后续清理）</param>
    ''' <returns>图片信息列表</returns>
    Public Shared Function GetShapeImagesFromZip(xlsxFilePath As String, wsName As String, ByRef tempFolder As String) As List(Of ExcelObjectDefine.PicturePathInfo)
        ' tempFolder is set before extraction and stays on disk after return, including on early
        ' exits, so the caller must delete it. A missing link at any step of the lookup logs and
        ' returns the list collected so far. Every exception is logged and swallowed, so the
        ' caller cannot tell an error from a sheet without pictures.
        Dim res As New List(Of ExcelObjectDefine.PicturePathInfo)

        ' 创建临时文件夹
        tempFolder = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString())

        Try
            ' 解压xlsx文件
            ZipFile.ExtractToDirectory(xlsxFilePath, tempFolder)

            ' 获取工作表的索引和关系
            Dim workbookXmlPath = Path.Combine(tempFolder, "xl", "workbook.xml")

            If Not File.Exists(workbookXmlPath) Then
                Log.Debug("[ZIP-Shape] 找不到 workbook.xml")
                Return res
            End If

            ' 从workbook.xml中获取工作表索引
            Dim sheetIndex = GetSheetIndexFromWorkbookXml(workbookXmlPath, wsName)

            ' sheetIndex is the 1-based position in workbook.xml. It is used only to build the
            ' sheetN.xml name when the relationship lookup below finds nothing.
            If sheetIndex = -1 Then
                Log.Debug($"[ZIP-Shape] 找不到工作表: {wsName}")
                Return res
            End If

            Log.Debug($"[ZIP-Shape] 工作表 '{wsName}' 索引: {sheetIndex}")

            ' 获取工作表的关系文件
            ' 通过 sheetrels 文件找到对应的 drawing 文件
            Dim sheetXmlPath = GetSheetXmlPathFromWorkbookXml(workbookXmlPath, wsName)
            ' The path is taken first from the sheet's r:id in workbook.xml.rels, because sheet
            ' parts need not be named after their position; the third listed sheet may live in
            ' sheet7.xml.
            If String.IsNullOrEmpty(sheetXmlPath) Then sheetXmlPath = Path.Combine(tempFolder, "xl", "worksheets", $"sheet{sheetIndex}.xml")
            ' The rels of a part sit in a _rels folder beside it, named after the part plus .rels.
            ' For xl/worksheets/sheet1.xml that is xl/worksheets/_rels/sheet1.xml.rels.
            Dim sheetRelsPath = Path.Combine(Path.GetDirectoryName(sheetXmlPath), "_rels", Path.GetFileName(sheetXmlPath) & ".rels")
            Log.Debug($"[ZIP-Shape] 查找关系文件: {sheetRelsPath}")

            If Not File.Exists(sheetRelsPath) Then
                Log.Debug("[ZIP-Shape] 关系文件不存在")
                Return res
            End If

            Dim drawingXmlPath = GetDrawingXmlPathFromRels(sheetRelsPath, tempFolder)
            Log.Debug($"[ZIP-Shape] Drawing文件路径: {drawingXmlPath}")

            If String.IsNullOrEmpty(drawingXmlPath) OrElse Not File.Exists(drawingXmlPath) Then
                Log.Debug("[ZIP-Shape] Drawing文件不存在或路径为空")
                Return res
            End If

            ' 从drawing.xml的关系文件中获取图片的rId映射到路径
            Dim drawingRelsFolder = Path.GetDirectoryName(drawingXmlPath)
            Dim drawingRelsPath = Path.Combine(drawingRelsFolder, "_rels", Path.GetFileName(drawingXmlPath) & ".rels")

            Log.Debug($"[ZIP-Shape] Drawing关系文件: {drawingRelsPath}")

            If Not File.Exists(drawingRelsPath) Then
                Log.Debug("[ZIP-Shape] Drawing关系文件不存在")
                Return res
            End If

            ' 解析drawing.xml.rels获取图片rId到路径的映射
            Dim imageRelationMap = ParseDrawingImageRelations(drawingRelsPath)
            Log.Debug($"[ZIP-Shape] 图片关系数: {imageRelationMap.Count}")

            ' 打印所有关系用于调试
            For Each kvp In imageRelationMap
                Log.Debug($"[ZIP-Shape] 关系: {kvp.Key} -> {kvp.Value}")
            Next

            ' 解析drawing.xml获取Shape的行列位置
            Dim shapePositions = ParseDrawingXmlForShapes(drawingXmlPath)
            Log.Debug($"[ZIP-Shape] 图片位置数: {shapePositions.Count}")

            ' 组合信息（使用迭代作为顺序编号）
            Dim iteration = 1
            ' iteration numbers only the entries actually added, starting at 1, so it has no gaps
            ' when an anchor's rId has no image relationship or its file is missing. Row and
            ' column are the zero-based values from the drawing's from markers, passed on
            ' unchanged.
            For Each pos In shapePositions
                If imageRelationMap.ContainsKey(pos.rId) Then
                    Dim relationTarget As String = imageRelationMap(pos.rId)

                    ' 判断是否是网络图片（带绝对URL）
                    Dim targetUri As Uri = Nothing
                    ' An absolute URI, such as a linked picture's external target, is kept as
                    ' given and not checked. On Windows a rooted local path such as C:\x also
                    ' parses as absolute and is kept the same way.
                    If Uri.TryCreate(relationTarget, UriKind.Absolute, targetUri) Then
                        ' 这是一个绝对路径（可能是网络URL），直接添加，不检查文件是否存在
                        Dim imgInfo As New ExcelObjectDefine.PicturePathInfo(pos.row, pos.col, relationTarget, wsName, iteration)
                        res.Add(imgInfo)

                        iteration += 1
                    Else
                        ' 这是相对路径，应该在 ZIP 文件夹内
                        Dim drawingFolder = Path.GetDirectoryName(drawingXmlPath)
                        Dim fullImagePath = Path.Combine(drawingFolder, relationTarget)
                        ' GetFullPath collapses the .. in a target such as ../media/image1.png, so
                        ' xl/drawings/../media/image1.png becomes xl/media/image1.png.
                        fullImagePath = Path.GetFullPath(fullImagePath)

                        If File.Exists(fullImagePath) Then
                            Dim imgInfo As New ExcelObjectDefine.PicturePathInfo(pos.row, pos.col, fullImagePath, wsName, iteration)
                            res.Add(imgInfo)
                            iteration += 1
                        Else
                            Log.Debug($"[ZIP-Shape] ❌ 文件不存在: {fullImagePath}")

                            ' 尝试诊断：列出zip文件夹中的media文件
                            Dim mediaFolder = Path.Combine(tempFolder, "xl", "media")
                            ' The media listing only writes to the log; nothing is added to the
                            ' result from it.
                            If Directory.Exists(mediaFolder) Then
                                Dim actualFiles = Directory.GetFiles(mediaFolder)
                                Log.Debug($"[ZIP-Shape] xl/media/ 共 {actualFiles.Length} 个文件:")
                                For Each mediaFile In actualFiles
                                    Log.Debug($"[ZIP-Shape]   - {Path.GetFileName(mediaFile)}")
                                Next
                            Else
                                Log.Debug("[ZIP-Shape] xl/media/ 文件夹不存在")
                            End If
                        End If
                    End If
                Else
                    Log.Debug($"[ZIP-Shape] ❌ 找不到 rId 映射: {pos.rId}")
                End If
            Next

            Log.Debug($"[ZIP-Shape] ✅ 最终成功提取: {res.Count} 张图片")


        Catch ex As Exception
            Log.Debug($"[ZIP-Shape] ❌ 异常: {ex.ToString()}")
        End Try

        Return res
    End Function


    ''' <summary>
    ''' 从workbook.xml中获取指定工作表的index
    ''' </summary>
    Private Shared Function GetSheetIndexFromWorkbookXml(xmlPath As String, sheetName As String) As Integer
        ' Returns the 1-based position of the first sheet element whose name matches, ignoring
        ' case. Every sheet element is counted. Returns -1 when there is no match or on any parse
        ' error.
        Try
            Dim xmlDoc = XDocument.Load(xmlPath)
            Dim ns As XNamespace = "http://schemas.openxmlformats.org/spreadsheetml/2006/main"

            Dim sheets = xmlDoc.Descendants(ns + "sheet")
            Dim index As Integer = 1

            For Each sheet In sheets
                Dim nameAttr = sheet.Attribute("name")?.Value
                If nameAttr IsNot Nothing AndAlso nameAttr.Equals(sheetName, StringComparison.OrdinalIgnoreCase) Then
                    Return index
                End If
                index += 1
            Next

            Return -1
        Catch ex As Exception
            Log.Debug($"[ZIP-Shape] 解析 workbook.xml 失败: {ex.Message}")
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' 通过workbook.xml及其关系文件获取指定工作表xml的完整路径
    ''' </summary>
    Private Shared Function GetSheetXmlPathFromWorkbookXml(workbookXmlPath As String, sheetName As String) As String
        ' Finds the sheet by name, ignoring case, takes its r:id, and looks that Id up in
        ' xl/_rels/workbook.xml.rels to get the part's Target. An empty string stands for any miss
        ' or parse error and sends the caller to its sheetN.xml fallback.
        Try
            Dim mainNs As XNamespace = "http://schemas.openxmlformats.org/spreadsheetml/2006/main"
            Dim relNs As XNamespace = "http://schemas.openxmlformats.org/officeDocument/2006/relationships"
            Dim pkgNs As XNamespace = "http://schemas.openxmlformats.org/package/2006/relationships"
            Dim sheet = XDocument.Load(workbookXmlPath).Descendants(mainNs + "sheet").FirstOrDefault(Function(s) String.Equals(s.Attribute("name")?.Value, sheetName, StringComparison.OrdinalIgnoreCase))
            Dim relId = sheet?.Attribute(relNs + "id")?.Value
            If String.IsNullOrEmpty(relId) Then Return ""
            Dim relsPath = Path.Combine(Path.GetDirectoryName(workbookXmlPath), "_rels", "workbook.xml.rels")
            If Not File.Exists(relsPath) Then Return ""
            Dim rel = XDocument.Load(relsPath).Descendants(pkgNs + "Relationship").FirstOrDefault(Function(r) r.Attribute("Id")?.Value = relId)
            Dim target = rel?.Attribute("Target")?.Value
            If String.IsNullOrEmpty(target) Then Return ""
            ' A Target starting with / is relative to the package root, the parent of the xl
            ' folder that holds workbook.xml. So /xl/worksheets/sheet1.xml resolves under the
            ' extraction folder itself, while other targets resolve relative to the xl folder.
            If target.StartsWith("/") Then
                Dim rootDir = Path.GetDirectoryName(Path.GetDirectoryName(workbookXmlPath))
                Return Path.GetFullPath(Path.Combine(rootDir, target.TrimStart("/"c).Replace("/"c, Path.DirectorySeparatorChar)))
            End If
            Return ResolveRelationshipTargetPath(workbookXmlPath, target)
        Catch ex As Exception
            Log.Debug($"[ZIP-Shape] 解析 workbook.xml.rels 失败: {ex.Message}")
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' 从工作表的关系文件中获取drawing.xml的路径
    ''' </summary>
    Private Shared Function GetDrawingXmlPathFromRels(sheetRelsPath As String, tempFolder As String) As String
        ' Returns the first relationship whose Type contains /drawing but not vmlDrawing, so the
        ' VML drawing part is passed over. Target is relative to the worksheets folder, one level
        ' above the _rels folder, so ../drawings/drawing1.xml resolves to
        ' xl/drawings/drawing1.xml. Returns an empty string when no such relationship exists or on
        ' error.
        Try
            Dim xmlDoc = XDocument.Load(sheetRelsPath)
            Dim ns As XNamespace = "http://schemas.openxmlformats.org/package/2006/relationships"

            ' 查找Type为drawing的Relationship（排除vmlDrawing）
            For Each rel In xmlDoc.Descendants(ns + "Relationship")
                Dim typeAttr = rel.Attribute("Type")?.Value
                If typeAttr IsNot Nothing AndAlso typeAttr.Contains("/drawing") AndAlso Not typeAttr.Contains("vmlDrawing") Then
                    Dim targetAttr = rel.Attribute("Target")?.Value
                    If String.IsNullOrEmpty(targetAttr) Then Continue For

                    Dim sheetRelsFolder = Path.GetDirectoryName(sheetRelsPath)
                    Dim worksheetsDir = Path.GetDirectoryName(sheetRelsFolder)  ' 这是worksheets目录
                    Dim combinedPath = Path.Combine(worksheetsDir, targetAttr.Replace("/"c, Path.DirectorySeparatorChar))
                    Dim fullDrawingPath = Path.GetFullPath(combinedPath)


                    Log.Debug($"[ZIP-Shape] sheetRelsPath={sheetRelsPath}")
                    Log.Debug($"[ZIP-Shape] target={targetAttr}")
                    Log.Debug($"[ZIP-Shape] worksheetsDir={worksheetsDir}")
                    Log.Debug($"[ZIP-Shape] combinedPath={combinedPath}")
                    Log.Debug($"[ZIP-Shape] fullDrawingPath={fullDrawingPath}")

                    Return fullDrawingPath
                End If
            Next
        Catch ex As Exception
            Log.Debug($"[ZIP-Shape] 获取 drawing.xml 路径失败: {ex.Message}")
        End Try

        Return ""
    End Function

    ''' <summary>
    ''' 解析drawing.xml.rels获取图片rId到路径的映射
    ''' </summary>
    Private Shared Function ParseDrawingImageRelations(relsPath As String) As Dictionary(Of String, String)
        ' Keeps only relationships whose Type contains /image, mapping each Id to its raw Target,
        ' which may be relative or an external URL. A later duplicate Id overwrites the earlier
        ' one through the indexer instead of throwing. On a parse error the entries read so far
        ' are returned.
        Dim res As New Dictionary(Of String, String)

        Try
            Dim xmlDoc = XDocument.Load(relsPath)
            Dim ns As XNamespace = "http://schemas.openxmlformats.org/package/2006/relationships"

            ' 查找Type为image的Relationship
            For Each rel In xmlDoc.Descendants(ns + "Relationship")
                Dim idAttr = rel.Attribute("Id")?.Value
                Dim targetAttr = rel.Attribute("Target")?.Value
                Dim typeAttr = rel.Attribute("Type")?.Value

                If typeAttr IsNot Nothing AndAlso typeAttr.Contains("/image") Then
                    If idAttr IsNot Nothing AndAlso targetAttr IsNot Nothing Then
                        res(idAttr) = targetAttr
                    End If
                End If
            Next
        Catch ex As Exception
            Log.Debug($"[ZIP-Shape] 解析图片关系失败: {ex.Message}")
        End Try

        Return res
    End Function

    ''' <summary>
    ''' 解析drawing.xml中的twoCellAnchor和oneCellAnchor节点获取Shape位置
    ''' </summary>
    Private Shared Function ParseDrawingXmlForShapes(drawingXmlPath As String) As List(Of (rId As String, row As Integer, col As Integer))
        ' Each anchor yields at most one entry, from the first blip anywhere inside it, so a
        ' grouped anchor holding several pictures is reported once. The embed id is preferred over
        ' the link id. All twoCellAnchor entries come before all oneCellAnchor entries, so the
        ' result is not in document order when both kinds are present, and absoluteAnchor elements
        ' are not read. A non-numeric row or col throws, ending the parse with the entries
        ' gathered so far.
        Dim res As New List(Of (String, Integer, Integer))

        Try
            Dim xmlDoc = XDocument.Load(drawingXmlPath)
            Dim spreadsheetDrawingNs As XNamespace = "http://schemas.openxmlformats.org/drawingml/2006/spreadsheetDrawing"
            Dim drawingMlNs As XNamespace = "http://schemas.openxmlformats.org/drawingml/2006/main"
            Dim officeDocRelNs As XNamespace = "http://schemas.openxmlformats.org/officeDocument/2006/relationships"

            ' 处理 twoCellAnchor 节点
            For Each twoCellAnchor In xmlDoc.Descendants(spreadsheetDrawingNs + "twoCellAnchor")
                Dim fromNode = twoCellAnchor.Element(spreadsheetDrawingNs + "from")
                If fromNode Is Nothing Then Continue For

                Dim rowNode = fromNode.Element(spreadsheetDrawingNs + "row")
                Dim colNode = fromNode.Element(spreadsheetDrawingNs + "col")

                If rowNode Is Nothing OrElse colNode Is Nothing Then Continue For

                ' row and col are zero-based, so a picture anchored at B3 gives row 2, col 1.
                Dim rowIndex = Integer.Parse(rowNode.Value)
                Dim colIndex = Integer.Parse(colNode.Value)

                ' 查找blip标签并获取rId或link
                Dim blip = twoCellAnchor.Descendants(drawingMlNs + "blip").FirstOrDefault()
                If blip IsNot Nothing Then
                    Dim embedAttr = blip.Attribute(officeDocRelNs + "embed")
                    Dim linkAttr = blip.Attribute(officeDocRelNs + "link")

                    If embedAttr IsNot Nothing Then
                        res.Add((embedAttr.Value, rowIndex, colIndex))
                    ElseIf linkAttr IsNot Nothing Then
                        res.Add((linkAttr.Value, rowIndex, colIndex))
                    End If
                End If
            Next

            ' 处理 oneCellAnchor 节点
            For Each oneCellAnchor In xmlDoc.Descendants(spreadsheetDrawingNs + "oneCellAnchor")
                Dim fromNode = oneCellAnchor.Element(spreadsheetDrawingNs + "from")
                If fromNode Is Nothing Then Continue For

                Dim rowNode = fromNode.Element(spreadsheetDrawingNs + "row")
                Dim colNode = fromNode.Element(spreadsheetDrawingNs + "col")

                If rowNode Is Nothing OrElse colNode Is Nothing Then Continue For

                Dim rowIndex = Integer.Parse(rowNode.Value)
                Dim colIndex = Integer.Parse(colNode.Value)

                ' 查找blip标签并获取rId或link
                Dim blip = oneCellAnchor.Descendants(drawingMlNs + "blip").FirstOrDefault()
                If blip IsNot Nothing Then
                    Dim embedAttr = blip.Attribute(officeDocRelNs + "embed")
                    Dim linkAttr = blip.Attribute(officeDocRelNs + "link")

                    If embedAttr IsNot Nothing Then
                        res.Add((embedAttr.Value, rowIndex, colIndex))
                    ElseIf linkAttr IsNot Nothing Then
                        res.Add((linkAttr.Value, rowIndex, colIndex))
                    End If
                End If
            Next
        Catch ex As Exception
            Log.Debug($"[ZIP-Shape] 解析 drawing.xml 失败: {ex.Message}")
        End Try

        Return res
    End Function

    ''' <summary>
    ''' Copies the shape to the system clipboard as a screen-appearance bitmap and reads it back
    ''' through WpsHelper. This replaces whatever the user had on the clipboard, and the call must
    ''' run on a thread that can use the WinForms clipboard. The clipboard is cleared first so the
    ''' read sees only this copy. Errors are skipped under On Error Resume Next rather than raised.
    ''' </summary>
    Public Shared Function GetImageFromShape(shp As Excel.Shape) As Bitmap
        On Error Resume Next
        If shp Is Nothing Then
            Return Nothing
        End If

        Clipboard.Clear()
        shp.CopyPicture(Excel.XlPictureAppearance.xlScreen, Excel.XlCopyPictureFormat.xlBitmap)

        Dim img = WpsHelper.GetBitmapFromClipBoardWPS()

        Return img
    End Function

    ''' <summary>
    ''' 从 xlsx 文件中解析所有单元格图片信息（同步版）
    ''' </summary>
    Public Shared Function GetCellImagesInRange(xlsxFilePath As String, tar As Excel.Range, Optional cancellationToken As Threading.CancellationToken = Nothing) As List(Of ExcelObjectDefine.CellImageInfo)
        ' Blocks the calling thread until the async version finishes. The awaits inside use
        ' ConfigureAwait(False), so their continuations do not need the blocked thread's context
        ' to resume. Cancellation propagates to the caller as an OperationCanceledException.
        Return GetCellImagesInRangeAsync(xlsxFilePath, tar, cancellationToken).GetAwaiter().GetResult()
    End Function

    ''' <summary>
    ''' 从 xlsx 文件中解析所有单元格图片信息（异步版，支持网络路径和并发加载）
    ''' </summary>
    ''' <param name="xlsxFilePath">xlsx 文件路径</param>
    ''' <returns>图片信息列表</returns>
    Public Shared Async Function GetCellImagesInRangeAsync(xlsxFilePath As String, tar As Excel.Range, Optional cancellationToken As Threading.CancellationToken = Nothing) As Task(Of List(Of ExcelObjectDefine.CellImageInfo))
        Dim imageList As New List(Of ExcelObjectDefine.CellImageInfo)
        Dim imgInfoWithPaths As New List(Of (imgInfo As ExcelObjectDefine.CellImageInfo, pathOrUrl As String))
        Dim tempExtractPath As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString())

        Try
            cancellationToken.ThrowIfCancellationRequested()

            ZipFile.ExtractToDirectory(xlsxFilePath, tempExtractPath)

            Dim cellimagesXmlPath As String = Path.Combine(tempExtractPath, "xl", "cellimages.xml")
            Dim cellimagesRelsPath As String = Path.Combine(tempExtractPath, "xl", "_rels", "cellimages.xml.rels")

            ' Or evaluates both File.Exists calls. If either file is missing, the empty list is
            ' returned and the Finally still removes the folder.
            If Not File.Exists(cellimagesXmlPath) Or Not File.Exists(cellimagesRelsPath) Then
                Return imageList
            End If

            ' 解析关系文件
            Dim relationshipMap As New Dictionary(Of String, String)

            Dim relsDoc = XDocument.Load(cellimagesRelsPath)
            Dim relsNamespace As XNamespace = "http://schemas.openxmlformats.org/package/2006/relationships"

            ' Targets are resolved against xl/cellimages.xml, so media/image1.png becomes an
            ' absolute path under xl/media, and absolute URLs are kept. Add throws on a repeated
            ' Id, and a relationship without Id or Target also throws; both end in the general
            ' Catch with the list still empty.
            For Each rel In relsDoc.Descendants(relsNamespace + "Relationship")
                Dim id As String = rel.Attribute("Id").Value
                Dim target As String = rel.Attribute("Target").Value
                Dim resolvedTarget = ResolveRelationshipTargetPath(cellimagesXmlPath, target)
                relationshipMap.Add(id, resolvedTarget)
            Next

            ' 解析单元格图片
            Dim imageMap As New Dictionary(Of String, (relationshipId As String, pathOrUrl As String, description As String))

            Dim xmlDoc = XDocument.Load(cellimagesXmlPath)
            Dim cellImagesNamespace As XNamespace = "http://schemas.openxmlformats.org/drawingml/2006/spreadsheetDrawing"
            Dim drawingMlNamespace As XNamespace = "http://schemas.openxmlformats.org/drawingml/2006/main"
            Dim relationshipNamespace As XNamespace = "http://schemas.openxmlformats.org/officeDocument/2006/relationships"

            ' The name attribute of cNvPr is the key that DISPIMG formulas quote. The blip is
            ' found two levels up, at the picture element, under its blipFill. Entries whose blip
            ' or relationship id cannot be resolved are skipped. A repeated name makes Add throw,
            ' which ends in the general Catch with an empty result.
            For Each cNvPrElement In xmlDoc.Descendants(cellImagesNamespace + "cNvPr")
                Dim nameAttr As String = cNvPrElement.Attribute("name")?.Value
                Dim descrAttr As String = cNvPrElement.Attribute("descr")?.Value
                If String.IsNullOrEmpty(nameAttr) Then Continue For

                Dim blipElement = cNvPrElement.Parent?.Parent?.Element(cellImagesNamespace + "blipFill")?.Element(drawingMlNamespace + "blip")
                If blipElement Is Nothing Then Continue For

                ' 优先检查 r:embed，如果没有再检查 r:link（支持网络图片）
                Dim relId As String = blipElement.Attribute(relationshipNamespace + "embed")?.Value
                If String.IsNullOrEmpty(relId) Then
                    relId = blipElement.Attribute(relationshipNamespace + "link")?.Value
                End If

                If String.IsNullOrEmpty(relId) Then Continue For

                If relationshipMap.ContainsKey(relId) Then
                    imageMap.Add(nameAttr, (relId, relationshipMap(relId), descrAttr))
                End If
            Next

            ' Each cell is read over COM here, before the first Await, so this runs on the calling
            ' thread. Cancellation is checked once per cell.
            For Each cel As Excel.Range In tar.Cells
                cancellationToken.ThrowIfCancellationRequested()

                ' 解析 DISPIMG 公式
                Dim formulaText As String = CStr(cel.Formula).ToUpper

                If Not formulaText.Contains("DISPIMG(") Then
                    Continue For
                End If

                ' The key is the text between the first pair of double quotes: for
                ' =DISPIMG("ID_1A2B",1), startPos points just past the first quote and the key is
                ' ID_1A2B. Positions come from the upper-cased text, but the substring is cut from
                ' the original formula, so the key keeps its case for the case-sensitive imageMap
                ' lookup.
                Dim startPos As Integer = formulaText.IndexOf("""") + 1
                Dim endPos As Integer = formulaText.IndexOf("""", startPos)

                ' startPos is 0 when there is no quote, because IndexOf gives -1. endPos is -1
                ' when there is no closing quote, and equals startPos for an empty key. Each of
                ' these skips the cell.
                If startPos <= 0 Or endPos <= startPos Then
                    Continue For
                End If

                Dim imageKey As String = CStr(cel.Formula).Substring(startPos, endPos - startPos)

                If Not imageMap.ContainsKey(imageKey) Then
                    Continue For
                End If

                Dim imgInfo As New ExcelObjectDefine.CellImageInfo()
                imgInfo.CellAddress = cel.Address(False, False)
                imgInfo.CellValue = cel.Text

                ' Neighbour texts are read only when the neighbour exists, so a cell in column A
                ' gets no LeftCellValue and one in the last sheet row gets no BottomCellValue.
                ' Text is the displayed value, formatting included. These values feed the naming
                ' choices of ExportImagesFromList.
                If cel.Column > 1 Then imgInfo.LeftCellValue = cel.Offset(0, -1).Text
                If cel.Column < cel.Worksheet.Columns.Count Then imgInfo.RightCellValue = cel.Offset(0, 1).Text
                If cel.Row > 1 Then imgInfo.TopCellValue = cel.Offset(-1, 0).Text
                If cel.Row < cel.Worksheet.Rows.Count Then imgInfo.BottomCellValue = cel.Offset(1, 0).Text

                imgInfo.BusinessId = imageKey
                imgInfo.RelationshipId = imageMap(imageKey).relationshipId
                Dim pathOrUrl = imageMap(imageKey).pathOrUrl
                imgInfo.Description = imageMap(imageKey).description

                imageList.Add(imgInfo)
                imgInfoWithPaths.Add((imgInfo, pathOrUrl))
            Next

            ' 并发加载所有图片数据（支持本地和网络文件）
            If imgInfoWithPaths.Count > 0 Then
                ' All tasks start at once, but the semaphore lets at most 8 reads run together;
                ' Math.Min only matches the count to the number of images when there are fewer.
                ' The Using disposes the semaphore only after WhenAll, when every task has
                ' released its slot.
                Dim maxConcurrent = Math.Min(8, imgInfoWithPaths.Count)
                Using semaphore = New Threading.SemaphoreSlim(maxConcurrent)
                    Dim tasks = New List(Of System.Threading.Tasks.Task)()
                    For Each tuple In imgInfoWithPaths
                        tasks.Add(FillImageDataAsync(tuple.imgInfo, tuple.pathOrUrl, semaphore, cancellationToken))
                    Next
                    ' A cancelled task makes WhenAll rethrow, which reaches the
                    ' OperationCanceledException Catch. Other read failures were already handled
                    ' per image and leave ImageData as Nothing; the RemoveAll that follows drops
                    ' those items.
                    Await System.Threading.Tasks.Task.WhenAll(tasks).ConfigureAwait(False)
                End Using
            End If


            ' 去除没有图片数据的项
            imageList.RemoveAll(Function(info) info.ImageData Is Nothing OrElse info.ImageData.Length = 0)

        Catch ex As OperationCanceledException
            ' Cancellation is rethrown so the caller sees it. Any other error is printed and the
            ' list is returned in whatever state it reached; the Finally runs either way.
            Throw
        Catch ex As Exception
            Console.WriteLine($"GetCellImagesInRange 发生错误: {ex.Message}")
        Finally
            ' Deletion failures, such as a file still locked, are ignored, so cleanup never
            ' replaces the method's result with an exception.
            If Directory.Exists(tempExtractPath) Then
                Try
                    Directory.Delete(tempExtractPath, True)
                Catch
                End Try
            End If
        End Try

        Return imageList
    End Function

    ' 辅助方法：将关系目标解析为绝对路径（绝对URL保持不变）
    Private Shared Function ResolveRelationshipTargetPath(baseXmlPath As String, target As String) As String
        ' Blank targets give an empty string. Absolute URIs, including http, https, file and
        ' rooted Windows paths, are returned untouched. Other targets are taken relative to the
        ' folder of baseXmlPath, with forward slashes converted, and normalized, so ../media/a.png
        ' from xl/drawings/drawing1.xml becomes xl/media/a.png under the extraction folder.
        If String.IsNullOrWhiteSpace(target) Then Return ""

        Dim absoluteUri As Uri = Nothing
        If Uri.TryCreate(target, UriKind.Absolute, absoluteUri) Then Return target

        Dim baseDir As String = Path.GetDirectoryName(baseXmlPath)
        Dim relativePath As String = target.Replace("/"c, Path.DirectorySeparatorChar)
        Return Path.GetFullPath(Path.Combine(baseDir, relativePath))
    End Function

    ' 创建共享的 HttpClient
    Private Shared Function CreateHttpClient() As HttpClient
        ' SecurityProtocol is a process-wide setting, so this assignment changes the protocols
        ' that every ServicePointManager-based connection in the process may use. It takes effect
        ' when the shared client is first created. The 30-second Timeout bounds each request made
        ' through the client.
        ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
        Dim handler As New HttpClientHandler()
        Dim client As New HttpClient(handler)
        client.Timeout = TimeSpan.FromSeconds(30)
        Return client
    End Function

    ' 同步方法：读取图片字节
    Private Shared Function ReadImageBytes(pathOrUrl As String) As Byte()
        ' Blocks on the async reader and passes no cancellation token.
        Return ReadImageBytesAsync(pathOrUrl).GetAwaiter().GetResult()
    End Function

    ' 辅助方法：从本地路径或URL中获取文件名
    Private Shared Function GetFileNameFromPathOrUrl(pathOrUrl As String) As String
        ' For http and https URLs the name comes from AbsolutePath, which excludes the query
        ' string, so a URL ending in /img/a.png?size=2 yields a.png. File URIs use LocalPath, and
        ' anything else is treated as a plain path. Blank input gives an empty string.
        If String.IsNullOrWhiteSpace(pathOrUrl) Then Return ""

        Dim parsedUri As Uri = Nothing
        If Uri.TryCreate(pathOrUrl, UriKind.Absolute, parsedUri) Then
            If parsedUri.Scheme = Uri.UriSchemeHttp OrElse parsedUri.Scheme = Uri.UriSchemeHttps Then
                Return Path.GetFileName(parsedUri.AbsolutePath)
            End If
            If parsedUri.Scheme = Uri.UriSchemeFile Then
                Return Path.GetFileName(parsedUri.LocalPath)
            End If
        End If

        Return Path.GetFileName(pathOrUrl)
    End Function

    ' 辅助方法：异步读取单个图片（支持本地和网络文件）
    Private Shared Async Function FillImageDataAsync(imgInfo As ExcelObjectDefine.CellImageInfo, pathOrUrl As String, semaphore As Threading.SemaphoreSlim, cancellationToken As Threading.CancellationToken) As System.Threading.Tasks.Task
        ' Waits for a semaphore slot before reading and releases it in the Finally. The wait sits
        ' outside the Try because a wait cancelled before acquiring must not release a slot it
        ' never took. Read errors other than cancellation are logged and leave ImageData unset, so
        ' the caller later drops the item. OriginalFileName is set only when the read succeeds.
        Await semaphore.WaitAsync(cancellationToken).ConfigureAwait(False)
        Try
            Try
                imgInfo.ImageData = Await ReadImageBytesAsync(pathOrUrl, cancellationToken).ConfigureAwait(False)
                imgInfo.OriginalFileName = GetFileNameFromPathOrUrl(pathOrUrl)

            Catch ex As OperationCanceledException
                Throw
            Catch ex As Exception
                Log.Debug("读取图片失败: " & ex.Message & ", Path=" & pathOrUrl)
            End Try
        Finally
            semaphore.Release()
        End Try
    End Function

    ' 异步方法：读取图片字节（支持HTTP/HTTPS/本地文件）
    Private Shared Async Function ReadImageBytesAsync(pathOrUrl As String, Optional cancellationToken As Threading.CancellationToken = Nothing) As Task(Of Byte())
        ' Blank input returns Nothing. http and https go through the shared client, and a
        ' non-success status throws from EnsureSuccessStatusCode. File URIs read their LocalPath,
        ' and any other string, including absolute URIs of other schemes, is read as a file path.
        ' Local reads are synchronous despite the Async signature, and the body read after the
        ' headers does not receive the token.
        If String.IsNullOrWhiteSpace(pathOrUrl) Then Return Nothing

        Dim parsedUri As Uri = Nothing
        If Uri.TryCreate(pathOrUrl, UriKind.Absolute, parsedUri) Then
            If parsedUri.Scheme = Uri.UriSchemeHttp OrElse parsedUri.Scheme = Uri.UriSchemeHttps Then
                ' 异步下载网络图片
                Using request As New HttpRequestMessage(HttpMethod.Get, parsedUri)
                    Using response = Await _httpClient.SendAsync(request, cancellationToken).ConfigureAwait(False)
                        response.EnsureSuccessStatusCode()
                        Return Await response.Content.ReadAsByteArrayAsync().ConfigureAwait(False)
                    End Using
                End Using
            ElseIf parsedUri.Scheme = Uri.UriSchemeFile Then
                Return File.ReadAllBytes(parsedUri.LocalPath)
            End If
        End If

        ' 默认作为本地文件读取
        Return File.ReadAllBytes(pathOrUrl)
    End Function

End Class
