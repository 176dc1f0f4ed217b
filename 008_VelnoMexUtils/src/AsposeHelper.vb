' Wraps the Aspose libraries for spreadsheet work: registering licences, opening workbooks with
' fallbacks, finding blank cells, measuring used ranges, and recompressing or uncropping embedded
' pictures. Every public routine first calls SetCellsLicense, which relies on a shared done-flag
' so the licence file is applied once per process. The picture routines are layered. ProcessPic
' walks a sheet's pictures, CompressPic or GetPicStream renders one picture into a MemoryStream,
' and ReplacePic swaps that stream into the original picture. GetBlankCell builds its search area
' from GetUsedRange.
Imports Aspose.Cells
Imports Aspose.Cells.Drawing
Imports Aspose.Cells.Rendering
Imports System.Drawing.Imaging
Imports System.IO

Namespace VelnoMex.Utils
Public Class AsposeHelper
    ''' <summary>
    ''' Shared licence objects, one per Aspose product, each paired below with a private flag that
    ''' records whether it has been applied.
    ''' </summary>
    Public Shared asposeExcelLic As New Aspose.Cells.License
    Public Shared asposeWordLic As New Aspose.Words.License
    Public Shared asposePDFLic As New Aspose.Pdf.License
    Public Shared asposeImagingLic As New Aspose.Imaging.License
    ''' <summary>
    ''' A flag turns True only after SetLicense returns; if SetLicense throws, it stays False and
    ''' the next call tries again.
    ''' </summary>
    Private Shared asposeExcelLic_Done As Boolean = False
    Private Shared asposeWordLic_Done As Boolean = False
    Private Shared asposePDFLic_Done As Boolean = False
    Private Shared asposeImagingLic_Done As Boolean = False
    Public Shared Sub SetCellsLicense()
        If asposeExcelLic_Done = False Then
            asposeExcelLic.SetLicense("Aspose.Cells.lic")
            asposeExcelLic_Done = True
        End If
    End Sub
    Public Shared Sub SetWordLicense()
        If asposeWordLic_Done = False Then
            asposeWordLic.SetLicense("Aspose.Cells.lic")
            asposeWordLic_Done = True
        End If
    End Sub
    Public Shared Sub SetPDFLicense()
        If asposePDFLic_Done = False Then
            asposePDFLic.SetLicense("Aspose.Cells.lic")
            asposePDFLic_Done = True
        End If
    End Sub
    Public Shared Sub SetImagingLicence()
        If asposeImagingLic_Done = False Then
            asposeImagingLic.SetLicense("Aspose.Cells.lic")
            asposeImagingLic_Done = True
        End If
    End Sub
    ''' <summary>设置辅助插件证书</summary>
    Public Shared Sub SetAsposeAllLic()
        ' Runs the Cells, Word and PDF licence setters on a background thread, so this call
        ' returns at once. Later calls to the same setters only re-check their flags.
        Dim asyncThread As New System.Threading.Thread(AddressOf asyncSetLic)
        asyncThread.Start()
    End Sub
    Private Shared Sub asyncSetLic()
        SetCellsLicense()
        SetWordLicense()
        SetPDFLicense()
    End Sub
    ''' <summary>读取excel中的sheet列表</summary>
    Public Shared Function GetExcelSheetNames(filePath As String) As List(Of String)
        SetCellsLicense()
        Dim resLst As New List(Of String)
        ' The workbook is loaded only to read its sheet names; the list follows the Worksheets
        ' collection order.
        Dim wb As New Workbook(filePath)
        Dim sht As Worksheet
        For Each sht In wb.Worksheets
            resLst.Add(sht.Name)
        Next
        Return resLst
    End Function
    ''' <summary>打开工作簿</summary>
    ''' <remarks>多次尝试，可以用于整理和恢复</remarks>
    Public Shared Function OpenWb(wbFp As String, Optional pwd As String = "") As Workbook
        SetCellsLicense()
        Dim wb As Workbook = Nothing
        Try
            '处理TXT
            If Path.GetExtension(wbFp).ToLower = ".txt" Then
                Dim loadOp As New TxtLoadOptions With {.IsMultiEncoded = True}
                wb = New Workbook(wbFp, loadOp)
            Else
                Try
                    wb = New Workbook(wbFp)
                Catch openEx As Exception
                    ' With no password there is nothing else to try, so the error is rethrown to
                    ' the outer Catch, which logs it and returns Nothing.
                    If pwd = "" Then Throw
                End Try
            End If
            ' Reached when the plain open failed with a password given. For example, an encrypted
            ' file with pwd "x" fails the first open, leaves wb Nothing, and is reopened here with
            ' LoadOptions.Password.
            If wb Is Nothing And pwd <> "" Then
                Dim loadOp As New LoadOptions With {.Password = pwd}
                wb = New Workbook(wbFp, loadOp)
                If Not wb Is Nothing Then
                    Return wb
                End If
            End If
        Catch ex As Exception
            ' Failures are logged, not thrown, so callers must check the result for Nothing.
            Log.Err("尝试以ASPOSE打开文件失败:" & wbFp & vbCrLf & ex.Message)
        End Try
        Return wb
    End Function
    ''' <summary>获取一个xpl中的所有空值cell的地址</summary>
    Public Shared Function GetBlankCell(ws As Worksheet) As List(Of String)
        SetCellsLicense()
        Dim blankLst As New List(Of String)
        ' The search covers the displayed range, which can include formatted but empty cells, not
        ' just the cells holding data.
        Dim rngMax As Range = GetUsedRange(ws, False)
        Dim area As New CellArea
        area.StartRow = rngMax.FirstRow
        area.StartColumn = rngMax.FirstColumn
        ' End indexes are inclusive. For example, FirstRow 2 with RowCount 5 gives EndRow 6.
        area.EndRow = rngMax.FirstRow + rngMax.RowCount - 1
        area.EndColumn = rngMax.FirstColumn + rngMax.ColumnCount - 1
        Dim fOpt As New FindOptions With {.LookAtType = LookAtType.Contains, .LookInType = LookInType.Values, .SearchBackward = False}
        fOpt.SetRange(area)
        ' Searching for "" with Contains, then passing the last hit back into Find, steps through
        ' the area in order until Find returns Nothing. A hit is kept only if its string value is
        ' empty or whitespace.
        Dim fc As Cell = ws.Cells.Find("", Nothing, fOpt)
        Do While Not fc Is Nothing
            If String.IsNullOrWhiteSpace(fc.StringValue) Then
                ' Addresses take the form sheet name, hyphen, cell name, for example "Sheet1-B3".
                Dim addr As String = ws.Name & "-" & fc.Name
                blankLst.Add(addr)
            End If
            fc = ws.Cells.Find("", fc, fOpt)
        Loop
        ' A second pass matches entire content; the Contains check keeps cells found by both
        ' passes from being listed twice.
        fOpt.LookAtType = LookAtType.EntireContent
        fc = ws.Cells.Find("", Nothing, fOpt)
        Do While Not fc Is Nothing
            If String.IsNullOrWhiteSpace(fc.StringValue) Then
                Dim addr As String = ws.Name & "-" & fc.Name
                If Not blankLst.Contains(addr) Then blankLst.Add(addr)
            End If
            fc = ws.Cells.Find("", fc, fOpt)
        Loop
        Return blankLst
    End Function
    ''' <summary>获取工作表数据区域</summary>
    ''' <remarks>实际有效数据区域,有设置过格式的区域一般不作为数据区域</remarks>
    Public Shared Function GetUsedRange(ws As Worksheet, Optional isRealDataArea As Boolean = False) As Range
        ' Any error in this function is skipped over rather than raised.
        On Error Resume Next
        SetCellsLicense()
        If isRealDataArea Then
            Dim R1 As Integer = ws.Cells.MinDataRow
            Dim c1 As Integer = ws.Cells.MinDataColumn
            Dim R2 As Integer = ws.Cells.MaxDataRow
            Dim c2 As Integer = ws.Cells.MaxDataColumn
            ' A Min or Max of -1 means the sheet has no data, so a single A1 range is returned
            ' instead of an invalid size.
            If R1 <= -1 Or c1 <= -1 Or R2 <= -1 Or c2 <= -1 Then
                Return ws.Cells.CreateRange("A1")
            Else
                ' Data in B2:D5 gives R1=1, c1=1, R2=4, c2=3, so the range starts at (1,1) and
                ' spans 4 rows and 3 columns.
                Return ws.Cells.CreateRange(R1, c1, R2 - R1 + 1, c2 - c1 + 1)
            End If
        Else
            Return ws.Cells.MaxDisplayRange
        End If
    End Function
    ''' <summary>
    ''' File-level entry point: opens the workbook, processes every sheet's pictures, and saves back
    ''' over the same path.
    ''' </summary>
    Public Shared Sub ProcessPic(fn As String, Dtype As String, zipdpi As Integer)
        SetCellsLicense()
        Dim wb As New Workbook(fn)
        ProcessPic(wb, Dtype, zipdpi)
        wb.Save(fn)
    End Sub
    ''' <summary>处理图片 </summary>
    ''' <param name="Dtype">在当前工作簿图片处理数据类型 1 压缩 2 去白框,3删除,4删除重复</param>
    ''' <param name="zipdpi">压缩分辨率</param>
    Public Shared Sub ProcessPic(ByRef wb As Workbook, Dtype As String, zipdpi As Integer)
        SetCellsLicense()
        Dim stream As MemoryStream
        For Each sht As Worksheet In wb.Worksheets
            ' Iterating from the last index down keeps lower indexes stable while ReplacePic
            ' briefly appends and removes a picture.
            For i As Integer = sht.Pictures.Count - 1 To 0 Step -1
                Dim pic As Picture = sht.Pictures(i)
                '压缩
                If Dtype.Contains("1") Then
                    stream = CompressPic(pic, zipdpi)
                    ReplacePic(pic, stream)
                End If
                '去除白框 
                If Dtype.Contains("2") Then
                    If Not pic.FormatPicture Is Nothing Then
                        ' Only cropped pictures are rebuilt. The picture is rendered to a stream
                        ' and written back into itself, then all four crop offsets are reset to
                        ' zero.
                        If pic.FormatPicture.LeftCrop <> 0 Or pic.FormatPicture.TopCrop <> 0 Or pic.FormatPicture.RightCrop <> 0 Or pic.FormatPicture.BottomCrop <> 0 Then
                            stream = GetPicStream(pic)
                            ReplacePic(pic, stream)
                            pic.FormatPicture.LeftCrop = 0
                            pic.FormatPicture.RightCrop = 0
                            pic.FormatPicture.TopCrop = 0
                            pic.FormatPicture.BottomCrop = 0
                        End If
                    End If
                End If
            Next
        Next
    End Sub
    ''' <summary>处理图片 </summary>
    ''' <param name="Dtype">在当前工作簿图片处理数据类型 1 压缩 2 去白框,3删除,4删除重复</param>
    ''' <param name="zipdpi">压缩分辨率</param>
    Public Shared Sub ProcessPic(ByRef ws As Worksheet, Dtype As String, zipdpi As Integer)
        SetCellsLicense()
        ' Code "3" removes every picture on the sheet and skips all other codes in the same call.
        If Dtype.Contains("3") Then
            ws.Pictures.Clear()
        Else
            Dim stream As MemoryStream
            For i As Integer = ws.Pictures.Count - 1 To 0 Step -1
                Dim pic As Picture = ws.Pictures(i)
                '压缩
                If Dtype.Contains("1") Then
                    stream = CompressPic(pic, zipdpi)
                    ReplacePic(pic, stream)
                End If
                '去除白框 
                If Dtype.Contains("2") Then
                    If Not pic.FormatPicture Is Nothing Then
                        If pic.FormatPicture.LeftCrop <> 0 Or pic.FormatPicture.TopCrop <> 0 Or pic.FormatPicture.RightCrop <> 0 Or pic.FormatPicture.BottomCrop <> 0 Then
                            stream = GetPicStream(pic)
                            ReplacePic(pic, stream)
                            pic.FormatPicture.LeftCrop = 0
                            pic.FormatPicture.RightCrop = 0
                            pic.FormatPicture.TopCrop = 0
                            pic.FormatPicture.BottomCrop = 0
                        End If
                    End If
                End If
                '删除重复
                If Dtype.Contains("4") Then
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Renders the picture in its own image type at ppi dots per inch on both axes. The caller owns
    ''' the returned stream.
    ''' </summary>
    Public Shared Function CompressPic(pic As Picture, ppi As Integer) As MemoryStream
        SetCellsLicense()
        Dim option1 As New ImageOrPrintOptions
        option1.ImageType = pic.ImageType
        option1.HorizontalResolution = ppi
        option1.VerticalResolution = ppi
        Dim stream As New MemoryStream()
        pic.ToImage(stream, option1)
        Return stream
    End Function
    ''' <summary>将图片转换为内存流</summary>
    Public Shared Function GetPicStream(pic As Picture) As MemoryStream
        SetCellsLicense()
        Dim stream As New MemoryStream()
        Dim imgType As System.Drawing.Imaging.ImageFormat
        ' Maps the Aspose image type to the matching System.Drawing format; any unlisted type is
        ' rendered as JPEG.
        Select Case pic.ImageType
            Case Aspose.Cells.Drawing.ImageType.Bmp
                imgType = System.Drawing.Imaging.ImageFormat.Bmp
            Case Aspose.Cells.Drawing.ImageType.Gif
                imgType = ImageFormat.Gif
            Case Aspose.Cells.Drawing.ImageType.Jpeg
                imgType = ImageFormat.Jpeg
            Case Aspose.Cells.Drawing.ImageType.Emf
                imgType = ImageFormat.Emf
            Case Aspose.Cells.Drawing.ImageType.Wmf
                imgType = ImageFormat.Wmf
            Case Aspose.Cells.Drawing.ImageType.Png
                imgType = ImageFormat.Png
            Case Aspose.Cells.Drawing.ImageType.Tiff
                imgType = ImageFormat.Tiff
            Case Else
                imgType = ImageFormat.Jpeg
        End Select
        pic.ToImage(stream, imgType)
        Return stream
    End Function
    ''' <summary>生成一个新一人位置和大小相同的图片,并删除原先的图片</summary>
    Public Shared Sub ReplacePic(pic As Picture, imageStream As MemoryStream)
        SetCellsLicense()
        Dim ws As Worksheet = pic.Worksheet
        ' A temporary picture at row 1, column 1 lets Aspose decode the stream. Copying its Data
        ' into the original keeps the original's position and size, and the temporary picture is
        ' then removed.
        Dim idx As Integer = ws.Pictures.Add(1, 1, imageStream)
        pic.Data = ws.Pictures(idx).Data
        ws.Pictures.RemoveAt(idx)
    End Sub
    ''' <summary>删除重复的样式</summary>
    Public Shared Sub DelDupStyle(wb As Workbook)
        SetCellsLicense()
        '复制创建一个新模板的样式池
        Dim wbNew As New Workbook
        ' The copy is stripped of unused styles so its pool can be compared against the
        ' original's.
        wbNew.Copy(wb)
        wbNew.RemoveUnusedStyles()
        Dim lgStyles As Integer = wb.CountOfStylesInPool
        Dim lgStylesNew As Integer = wbNew.CountOfStylesInPool
        Dim lstDel As New List(Of String)
        Dim st As Style
        For i As Integer = 0 To lgStyles - 1
            st = wb.GetStyleInPool(i)
            ' Source styles whose names are not found as named styles in the stripped copy are
            ' collected in lstDel.
            If wbNew.GetNamedStyle(st.Name) Is Nothing Then
                lstDel.Add(st.Name)
            End If
        Next
    End Sub
End Class
End Namespace
