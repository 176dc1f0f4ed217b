' Wraps the ZXing library into shared helpers that turn text into barcode bitmaps and read text
' back from a bitmap. Each generator builds its own writer and options object, with the requested
' width and height and a one-module margin, then calls Write, so no state is shared between calls.
' The public colored QR overload sends text either to a plain colored writer or, when a logo is
' given, to a path that encodes to a BitMatrix first, renders it, and paints a white box and the
' scaled logo at the center. Data Matrix text goes through a Latin-1 round-trip helper to pick its
' character set. Decode scans for the same eight formats the generators produce.
Imports ZXing.QrCode.Internal
Imports ZXing
Imports ZXing.Common
Imports ZXing.QrCode
Imports System.Drawing.Imaging
Imports System.Text

Namespace QrCodeZXingNs
''' <summary>
''' Holds only Shared functions and no fields, so callers never need an instance and calls cannot
''' affect each other.
''' </summary>
Public Class QrCoder

#Region "Generate"
    ''' <summary>
    ''' 生成二维码图片 
    ''' 黑色白底
    ''' </summary>
    ''' <param name="text">二维码内容</param>
    ''' <param name="width">宽</param>
    ''' <param name="height">高</param>
    ''' <returns></returns>
    Public Shared Function GenerateQrcode(text As String, width As Integer, height As Integer) As BitMap
        ' 编码实现类对象  
        Dim barcodeWriter As New BarcodeWriter()
        '条码类型  
        barcodeWriter.Format = BarcodeFormat.QR_CODE
        ' 生成二维码附加选项：纠错级别、编码  
        Dim qrCodeOptions As New QrCodeEncodingOptions With {.DisableECI = True, .CharacterSet = "UTF-8", .Width = width, .Height = height, .Margin = 1}
        ' No Renderer is set here, so the image uses the writer's default black-on-white
        ' rendering, and error correction stays at the options' default.
        barcodeWriter.Options = qrCodeOptions
        ' 输出图片  
        Return barcodeWriter.Write(text)

    End Function

    ''' <summary>
    ''' 生成二维码图片
    ''' </summary>
    ''' <param name="text">二维码内容</param>
    ''' <param name="logo">中间小图标</param>
    ''' <param name="width">宽</param>
    ''' <param name="height">高</param>
    ''' <param name="bg">背景色</param>
    ''' <param name="fg">前景色</param>
    ''' <returns></returns>
    Public Shared Function GenerateQrcode(text As String, logo As Bitmap, width As Integer, height As Integer, errCorrectLvl As ErrorCorrectionLevel, bg As Color, fg As Color) As BitMap
        ' A Nothing logo selects the plain colored encoder, which uses errCorrectLvl. Any logo
        ' goes to the logo path, which sets level H on its own, so errCorrectLvl only reaches the
        ' first branch.
        If logo Is Nothing Then
            Return GenerateQrcode(text, width, height, errCorrectLvl, bg, fg)
        Else
            Return GenerateQrcodeLogo(text, logo, width, height, bg, fg)

        End If
    End Function

    ''' <summary>
    ''' 生成二维码图片
    ''' </summary>
    ''' <param name="text">二维码内容</param>
    ''' <param name="width">宽</param>
    ''' <param name="height">高</param>
    ''' <param name="bg">背景色</param>
    ''' <param name="fg">前景色</param>
    ''' <returns></returns>
    Private Shared Function GenerateQrcode(text As String, width As Integer, height As Integer, errCorrectLvl As ErrorCorrectionLevel, bg As Color, fg As Color) As BitMap
        ' 编码实现类对象  
        Dim barcodeWriter As New BarcodeWriter()
        '条码类型  
        barcodeWriter.Format = BarcodeFormat.QR_CODE
        ' 生成二维码附加选项：纠错级别、编码  
        Dim qrCodeOptions As New QrCodeEncodingOptions With {.DisableECI = True, .CharacterSet = "UTF-8", .Width = width, .Height = height, .Margin = 1}

        '设置纠错级别  
        qrCodeOptions.ErrorCorrection = errCorrectLvl '纠错
        ' Colors come only from this renderer. The options control size, margin, character set and
        ' the chosen error correction level.
        barcodeWriter.Renderer = New ZXing.Rendering.BitmapRenderer With {.Background = bg, .Foreground = fg}
        barcodeWriter.Options = qrCodeOptions

        ' 输出图片  
        Return barcodeWriter.Write(text)

    End Function


    ''' <summary>
    ''' 生成带小图标的二维码
    ''' </summary>
    ''' <param name="text"></param>
    ''' <param name="logo"></param>
    ''' <returns></returns>
    Private Shared Function GenerateQrcodeLogo(text As String, logo As Bitmap, width As Integer, height As Integer, bg As Color, fg As Color) As BitMap

        ' 2、设置参数

        Dim writer As New MultiFormatWriter()
        ' MultiFormatWriter.encode takes no options object, so character set, error correction and
        ' margin are passed as key/value hints instead.
        Dim hints As New Dictionary(Of EncodeHintType, Object)

        '// 确定处理字符编码当使用指定的字符编码输出时
        hints.Add(EncodeHintType.CHARACTER_SET, "UTF-8")
        '' 三种纠错等级（ L M Q H 由低到高），而且纠错等级越高，生成图片的像素点密度越大 同时也就增加了识别的难度 尽管等级H的纠错级别最高，但是仍然需要根据实际情况选择合适的纠错等级，否则，当二维码的尺寸很小，纠错等级选择为H时，二维码图表中的信息点也不清晰显示，就会增加扫描的难度   

        ' 所以需要按实际的内容长度 去设置 纠错等级 不然 加入logo image的时候 就不能识别出二维码了
        '// 设置纠错等级小时不容易被扫描出来 影响扫描敏感度
        hints.Add(EncodeHintType.ERROR_CORRECTION, ErrorCorrectionLevel.H)
        '// 设置边距
        hints.Add(EncodeHintType.MARGIN, 1)

        '// 矩阵变换操作 核心扫描方式
        Dim matrix As BitMatrix = writer.encode(text, BarcodeFormat.QR_CODE, width, height, hints)

        ' This second writer only renders. Write with a BitMatrix paints the already sized matrix
        ' in bg and fg without encoding again.
        Dim barcodeWriter As New BarcodeWriter()
        barcodeWriter.Renderer = New ZXing.Rendering.BitmapRenderer With {.Background = bg, .Foreground = fg}
        Dim mapImage As Bitmap = barcodeWriter.Write(matrix)

        '2. 缩放logo
        Dim rect As Integer() = matrix.getEnclosingRectangle()

        ' The logo box is capped at one third of the symbol's enclosing width and height, and the
        ' logo is never enlarged. Example: a 171-pixel enclosing width with a 200-pixel logo gives
        ' w = 57, while a 40-pixel logo keeps w = 40. VB's / yields a Double, and CInt rounds
        ' halves to even.
        Dim w As Integer = Math.Min(CInt(rect(2) / 3), logo.Width)
        Dim h As Integer = Math.Min(CInt(rect(3) / 3), logo.Height)


        '3.画QR，设置相应的大小
        Dim x As Integer = (mapImage.Width - w) / 2
        ' x and y center the box. The Double from / is rounded on assignment: 301 - 57 = 244 gives
        ' 122, while 301 - 100 = 201 gives 100.5, which rounds to 100.
        Dim y As Integer = (mapImage.Height - h) / 2

        '4.画图，画二维码上面，画到x,y处，相应的大小
        '创建一个bitmap
        Dim newBmp As New Bitmap(mapImage.Width, mapImage.Height, PixelFormat.Format32bppArgb)
        ' Using disposes the Graphics before mapImage is released and newBmp is returned.
        Using g As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(newBmp)
            With g
                ' 设置高质量插值法
                .InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
                ' 设置高质量,低速度呈现平滑程度
                .SmoothingMode = Drawing2D.SmoothingMode.HighQuality
                ' 消除锯齿  
                .CompositingQuality = Drawing2D.CompositingQuality.HighQuality
                ' mapImage is drawn at its own size, the same size as newBmp.
                .DrawImage(mapImage, 0, 0, mapImage.Width, mapImage.Height)

                '在(x,y)处画一个白色矩形，宽w,高h
                .FillRectangle(Brushes.White, x, y, w, h)
                '把logo画到(x,y)处，调整大小到w，h
                .DrawImage(logo, x, y, w, h)
            End With
        End Using
        ' mapImage is only an intermediate image. newBmp is the returned bitmap, and the caller
        ' owns it.
        mapImage.Dispose()

        Return newBmp
    End Function

#End Region

    ''' <summary>
    ''' 生成PDF417
    ''' </summary>
    ''' <param name="content"></param>
    ''' <param name="width"></param>
    ''' <param name="height"></param>
    ''' <returns></returns>
    Public Shared Function GeneratePDF417(content As String, width As Integer, height As Integer) As BitMap
        ' 编码实现类对象  
        Dim barcodeWriter As New BarcodeWriter()
        '条码类型  
        barcodeWriter.Format = BarcodeFormat.PDF_417
        ' 生成二维码附加选项：纠错级别、编码  
        Dim qrCodeOptions As New QrCodeEncodingOptions With {.DisableECI = True, .CharacterSet = "UTF-8", .Width = width, .Height = height, .Margin = 1}

        ' PDF417 reuses the QR options type for size, margin and the UTF-8 character set. No
        ' renderer is set, so the default colors apply.
        barcodeWriter.Options = qrCodeOptions

        Return barcodeWriter.Write(content)

    End Function

#Region "QrCode1"
    ''' <summary>
    ''' 生成Data Matrix
    ''' </summary>
    ''' <param name="content">内容</param>
    ''' <returns>Data Matrix Code图片</returns>
    Public Shared Function GenerateDataMatrix(content As String, width As Integer, height As Integer, shp As ZXing.Datamatrix.Encoder.SymbolShapeHint) As BitMap
        ' Width, height and margin come from the caller. SymbolShape lets the caller force a
        ' square or rectangular symbol, or leave the choice to the encoder.
        Dim Options = New ZXing.Datamatrix.DatamatrixEncodingOptions()
        Options.Height = height
        Options.Width = width
        Options.Margin = 1
        Options.PureBarcode = False
        Options.SymbolShape = shp

        Dim writer As BarcodeWriter = New BarcodeWriter()
        writer.Format = BarcodeFormat.DATA_MATRIX
        writer.Options = Options
        ' Data Matrix gets Latin-1 text; text with characters outside ISO-8859-1, e.g. "中", would
        ' lose them to '?', so such text is written as it is, in UTF-8 under an ECI.
        Dim enText = ConvertToISO88591Encoding(content)
        ' The round trip changes the string only when some character has no Latin-1 form. "Café"
        ' comes back unchanged because é exists in ISO-8859-1, so the default encoding is kept. A
        ' string holding "中" comes back with '?', which triggers the UTF-8 branch.
        If enText <> content Then
            Options.CompactEncoding = True
            Options.CharacterSet = "UTF-8"
            enText = content
        End If
        Return writer.Write(enText)
    End Function

    ''' <summary>
    ''' 生成Aztec
    ''' </summary>
    ''' <param name="content">内容</param>
    ''' <param name="width">宽</param>
    ''' <param name="height">高</param>
    ''' <returns>Aztec图片</returns>
    Public Shared Function Encode_AZTEC(content As String, width As Integer, height As Integer) As BitMap
        ' The character set is added straight to the Hints dictionary of a freshly created options
        ' object, so Add never meets an existing key.
        Dim Options = New ZXing.Aztec.AztecEncodingOptions()
        Options.Width = width
        Options.Height = height
        Options.Margin = 1
        Options.Hints.Add(EncodeHintType.CHARACTER_SET, "UTF-8")

        Dim writer As BarcodeWriter = New BarcodeWriter()
        writer.Options = Options
        writer.Format = BarcodeFormat.AZTEC
        Return writer.Write(content)
    End Function

    ''' <summary>
    ''' 生成条形码
    ''' </summary>
    ''' <param name="text">条形码内容</param>
    ''' <param name="width">宽</param>
    ''' <param name="height">高</param>
    ''' <returns></returns>
    Public Shared Function GenerateBarCode(text As String, width As Integer, height As Integer) As BitMap
        ' 编码实现类对象  
        Dim barcodeWriter As New BarcodeWriter()
        '条码类型  
        barcodeWriter.Format = BarcodeFormat.CODE_39
        ' 生成条形码附加选项  
        Dim qrCodeOptions As New ZXing.Common.EncodingOptions With {.Width = width, .Height = height, .Margin = 1}
        ' This produces the same Code 39 format as Encode_Code_39, but with base options only: no
        ' character set hint and no PureBarcode setting.
        barcodeWriter.Options = qrCodeOptions
        Return barcodeWriter.Write(text)
    End Function

    ''' <summary>
    ''' 生成code_128
    ''' </summary>
    ''' <param name="content">内容</param>
    ''' <param name="width">宽</param>
    ''' <param name="height">高</param>
    ''' <returns>code_128码</returns>
    Public Shared Function Encode_Code_128(content As String, width As Integer, height As Integer, pureBarcode As Boolean) As BitMap
        ' Code128EncodingOptions is the Code 128 specific options type. Setting pureBarcode to
        ' True leaves out the human-readable text under the bars.
        Dim options = New ZXing.OneD.Code128EncodingOptions
        options.Width = width
        options.Height = height
        options.Margin = 1
        options.PureBarcode = pureBarcode
        options.Hints.Add(EncodeHintType.CHARACTER_SET, "UTF-8")
        Dim writer As New BarcodeWriter
        writer.Options = options
        writer.Format = BarcodeFormat.CODE_128
        Return writer.Write(content)
    End Function

    ''' <summary>
    ''' 生成code_39
    ''' </summary>
    ''' <param name="content">内容</param>
    ''' <param name="width">宽</param>
    ''' <param name="height">高</param>
    ''' <returns>code_39码</returns>
    Public Shared Function Encode_Code_39(content As String, width As Integer, height As Integer, pureBarcode As Boolean) As BitMap
        Dim options = New ZXing.Common.EncodingOptions
        options.Width = width
        options.Height = height
        options.Margin = 1
        options.PureBarcode = pureBarcode
        options.Hints.Add(EncodeHintType.CHARACTER_SET, "UTF-8")
        Dim writer As New BarcodeWriter
        writer.Options = options
        writer.Format = BarcodeFormat.CODE_39
        Return writer.Write(content)
    End Function

    ''' <summary>
    ''' 生成EAN_8
    ''' </summary>
    ''' <param name="content">内容</param>
    ''' <param name="width">宽</param>
    ''' <param name="height">高</param>
    ''' <returns>EAN_8码</returns>
    Public Shared Function Encode_EAN_8(content As String, width As Integer, height As Integer, pureBarcode As Boolean) As BitMap
        ' EAN-8 and EAN-13 accept only digit strings of the lengths those formats define. Other
        ' content makes Write throw instead of returning an image.
        Dim options = New ZXing.Common.EncodingOptions
        options.Width = width
        options.Height = height
        options.Margin = 1
        options.PureBarcode = pureBarcode
        options.Hints.Add(EncodeHintType.CHARACTER_SET, "UTF-8")
        Dim writer As New BarcodeWriter
        writer.Options = options
        writer.Format = BarcodeFormat.EAN_8
        Return writer.Write(content)
    End Function

    ''' <summary>
    ''' 生成EAN_13
    ''' </summary>
    ''' <param name="content">内容</param>
    ''' <param name="width">宽</param>
    ''' <param name="height">高</param>
    ''' <returns>EAN_13码</returns>
    Public Shared Function Encode_EAN_13(content As String, width As Integer, height As Integer, pureBarcode As Boolean) As BitMap
        Dim options = New ZXing.Common.EncodingOptions
        options.Width = width
        options.Height = height
        options.Margin = 1
        options.PureBarcode = pureBarcode
        options.Hints.Add(EncodeHintType.CHARACTER_SET, "UTF-8")
        Dim writer As New BarcodeWriter
        writer.Options = options
        writer.Format = BarcodeFormat.EAN_13
        Return writer.Write(content)
    End Function
#End Region

#Region "Decode"
    ''' <summary>
    ''' 识别二维码信息
    ''' </summary>
    ''' <param name="bm">二维码图片</param>
    ''' <returns></returns>
    Public Shared Function Decode(ByVal bm As Bitmap) As String
        ' The format list matches the eight formats the generators in this class produce, so any
        ' of their images can be read back, and the reader does not try other formats.
        Dim options As Common.DecodingOptions = New ZXing.Common.DecodingOptions With {.PossibleFormats = New List(Of BarcodeFormat)() From {BarcodeFormat.QR_CODE, BarcodeFormat.DATA_MATRIX, BarcodeFormat.PDF_417, BarcodeFormat.AZTEC, BarcodeFormat.CODE_128, BarcodeFormat.CODE_39, BarcodeFormat.EAN_8, BarcodeFormat.EAN_13}, .CharacterSet = "UTF-8"}
        Dim decoder As BarcodeReader = New BarcodeReader() With {.Options = options}
        Dim result As Result = decoder.Decode(bm)

        ' BarcodeReader.Decode returns Nothing when no barcode is found. Mapping that to "" means
        ' a symbol with empty content looks the same as a failed read.
        If result Is Nothing Then
            Return ""
        Else
            Return result.Text
        End If
    End Function

#End Region

#Region "7bit编码转换"
    ''' <summary>
    ''' Decodes the UTF-8 bytes and re-encodes them as Latin-1, where each character without a
    ''' Latin-1 form becomes '?', then turns the bytes back into chars. The char array is sized by
    ''' GetCharCount, so empty input gives a zero-length array (upper bound -1) and an empty result.
    ''' </summary>
    Private Shared Function ConvertToISO88591Encoding(ByVal srcString As String) As String
        Dim utf8 = Encoding.GetEncoding("UTF-8")
        Dim iso88591 = Encoding.GetEncoding("ISO-8859-1")
        Dim byteArray As Byte() = utf8.GetBytes(srcString)
        Dim dstByteArray As Byte() = Encoding.Convert(utf8, iso88591, byteArray)
        Dim charArray(iso88591.GetCharCount(dstByteArray, 0, dstByteArray.Length) - 1) As Char
        iso88591.GetChars(dstByteArray, 0, dstByteArray.Length, charArray, 0)
        Return New String(charArray)
    End Function

    ''' <summary>
    ''' Works in the reverse direction. The string is encoded as Latin-1 first, so any character
    ''' outside Latin-1 is already '?' before the bytes are converted to dstEncode and decoded with
    ''' that same encoding.
    ''' </summary>
    Private Shared Function ConvertISO88591ToEncoding(ByVal srcString As String, ByVal dstEncode As Encoding) As String
        Dim iso88591 = Encoding.GetEncoding("ISO-8859-1")
        Dim byteArray As Byte() = iso88591.GetBytes(srcString)
        Dim dstByteArray As Byte() = Encoding.Convert(iso88591, dstEncode, byteArray)
        Dim charArray(dstEncode.GetCharCount(dstByteArray, 0, dstByteArray.Length) - 1) As Char
        dstEncode.GetChars(dstByteArray, 0, dstByteArray.Length, charArray, 0)
        Return New String(charArray)
    End Function
#End Region

#Region "QrCode去白边"
    ''' <summary>
    ''' Crops the matrix to its dark area by copying from the enclosing rectangle's left and top
    ''' offsets into a new matrix that starts at (0,0).
    ''' </summary>
    Private Shared Function deleteWhite(matrix As ZXing.Common.BitMatrix) As ZXing.Common.BitMatrix
        Dim rectangle As Integer() = matrix.getEnclosingRectangle()
        ' getEnclosingRectangle returns left, top, width and height. The result is one larger than
        ' that width and height, so a rectangle {4, 4, 21, 21} gives a 22 by 22 matrix read from
        ' source columns and rows 4 through 25.
        Dim resWidth As Integer = rectangle(2) + 1
        Dim resHeight As Integer = rectangle(3) + 1

        Dim resMatrix As ZXing.Common.BitMatrix = New ZXing.Common.BitMatrix(resWidth, resHeight)
        ' Only dark bits are copied below, so this cleared matrix supplies every light module.
        resMatrix.clear()
        For i As Integer = 0 To resWidth - 1
            For j As Integer = 0 To resHeight - 1
                ' The indexer takes x (column) and then y (row), so i walks the width and j walks
                ' the height.
                If matrix(i + rectangle(0), j + rectangle(1)) Then
                    resMatrix(i, j) = True
                End If
            Next
        Next
        Return resMatrix
    End Function

#End Region


End Class
End Namespace
