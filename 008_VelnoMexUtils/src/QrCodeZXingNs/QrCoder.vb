' Renders text into barcode bitmaps through ZXing's BarcodeWriter, with shared functions for QR,
' PDF417, Data Matrix, Aztec, Code 39, Code 128, EAN-8 and EAN-13, and reads any of those back
' with Decode. Each writer function builds fresh options holding the caller's width and height and
' a margin of 1, so calls share no state. The QR overload that takes a logo and colours hands off
' to one of two private builders. The logo builder encodes to a BitMatrix first, renders it, then
' paints a white patch and the logo onto a copy. Data Matrix asks FromulCharset whether the text
' needs UTF-8.
Imports Image = System.Drawing.Image
Imports System.Drawing.Imaging
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports ZXing
Imports ZXing.Common
Imports ZXing.Datamatrix
Imports ZXing.Datamatrix.Encoder
Imports System.Text

Imports ZXing.Rendering
Imports System.Runtime.CompilerServices
Imports ZXing.QrCode

Namespace VelnoMex.Utils.QrCodeZXingNs
    Public Class QrCoder

        ''' <summary>
        ''' 生成QRCode
        ''' </summary>
        ''' <param name="text">内容</param>
        ''' <param name="width">长</param>
        ''' <param name="height">宽</param>
        Public Shared Function GenerateQrcode(ByVal text As String, ByVal width As Integer, ByVal height As Integer) As Bitmap
            ' This path uses the default renderer colours; only the overload below takes bg and
            ' fg.
            Dim barcodeWriter As New BarcodeWriter()
            barcodeWriter.Format = BarcodeFormat.QR_CODE
            Dim encodeOptions = New QrCodeEncodingOptions With {
                        .DisableECI = True, ' 取消的UTF8 转换
                        .CharacterSet = Constant.FileEncode.UTF8,
                        .Width = width,
                        .Height = height,
                        .Margin = 1
                    }
            barcodeWriter.Options = encodeOptions
            Return barcodeWriter.Write(text)
        End Function

        ''' <summary>
        ''' A logo of Nothing selects the plain builder. errCorrectLvl reaches only that builder;
        ''' the logo builder sets its own level.
        ''' </summary>
        Public Shared Function GenerateQrcode(ByVal text As String, ByVal logo As Bitmap, ByVal width As Integer, ByVal height As Integer, ByVal errCorrectLvl As QrCode.Internal.ErrorCorrectionLevel, ByVal bg As Drawing.Color, ByVal fg As Drawing.Color) As Bitmap
            If logo Is Nothing Then
                Return GenerateQrCodeWithoutLogo(text, width, height, errCorrectLvl, bg, fg)
            Else
                Return GenerateQrCodeWithLogo(text, logo, width, height, bg, fg)
            End If
        End Function

        ''' <summary>
        ''' 生成无logo的二维码
        ''' </summary>
        ''' <param name="errCorrectLvl">容错率越高，要求生成的二维码越大，不然扫描会失败</param>
        Private Shared Function GenerateQrCodeWithoutLogo(content As String, width As Integer, height As Integer, errCorrectLvl As QrCode.Internal.ErrorCorrectionLevel, bg As Drawing.Color, fg As Drawing.Color) As Bitmap
            '实例化条形码生成类。
            Dim write As BarcodeWriter = New BarcodeWriter() With {
                    .Format = BarcodeFormat.QR_CODE,
                    .Options = New QrCodeEncodingOptions() With {
                        .DisableECI = True, ' 取消的UTF8 转换
                        .CharacterSet = Constant.FileEncode.UTF8,
                        .Width = width,
                        .Height = height,
                        .Margin = 1
                    }
            }
            ' Options is exposed as the base options type, so the cast is needed to reach the
            ' QR-only ErrorCorrection property; the object is the QrCodeEncodingOptions built just
            ' above, so the cast holds.
            CType(write.Options, QrCodeEncodingOptions).ErrorCorrection = errCorrectLvl
            ' The renderer decides the pixel colours; without it bg and fg would not be used
            ' anywhere.
            write.Renderer = New ZXing.Rendering.BitmapRenderer() With {
                .Background = bg,
                .Foreground = fg
            }
            Return write.Write(content)
        End Function

        ''' <summary>
        ''' 生成带logo的二维码
        ''' </summary>
        Private Shared Function GenerateQrCodeWithLogo(content As String, logo As Bitmap, width As Integer, height As Integer, bg As Drawing.Color, fg As Drawing.Color) As Bitmap
            ' The matrix is encoded on its own rather than through BarcodeWriter.Write(text)
            ' because its enclosing rectangle is needed below to size the logo.
            Dim multiFormatWriter As MultiFormatWriter = New MultiFormatWriter()
            Dim hints As Dictionary(Of EncodeHintType, Object) = New Dictionary(Of EncodeHintType, Object)()
            hints.Add(EncodeHintType.CHARACTER_SET, Constant.FileEncode.UTF8)
            ' H is the highest QR level, so the reader's error correction can recover the modules
            ' hidden under the logo.
            hints.Add(EncodeHintType.ERROR_CORRECTION, QrCode.Internal.ErrorCorrectionLevel.H)
            hints.Add(EncodeHintType.MARGIN, 1)
            Dim bitMatrix As BitMatrix = multiFormatWriter.encode(content, BarcodeFormat.QR_CODE, width, height, hints)
            Dim barcodeWriter As BarcodeWriter = New BarcodeWriter()
            barcodeWriter.Renderer = New ZXing.Rendering.BitmapRenderer() With {
                .Background = bg,
                .Foreground = fg
            }
            ' Renders the already-encoded matrix; no Format is set because no text is encoded by
            ' this writer.
            Dim bitmap As Bitmap = barcodeWriter.Write(bitMatrix)

            ' getEnclosingRectangle gives left, top, width and height of the set modules, so
            ' indexes 2 and 3 are the symbol's size without the margin.
            Dim rectangle = bitMatrix.getEnclosingRectangle
            ' The logo is capped at a third of the symbol and never drawn larger than its own
            ' size. Example: symbol width 290 and logo 200 wide give 290 / 3 = 96.67, which CInt
            ' turns into 97, and Min(97, 200) = 97.
            Dim logoWidth = Math.Min(CInt(rectangle(2) / 3), logo.Width)
            Dim logoHeight = Math.Min(CInt(rectangle(3) / 3), logo.Height)


            ' Centres the logo on the bitmap. Continuing the example with a 300-pixel bitmap: (300
            ' - 97) / 2 = 101.5, which CInt rounds to the even 102.
            Dim startLogoX = CInt((bitmap.Width - logoWidth) / 2)
            Dim startLogoY = CInt((bitmap.Height - logoHeight) / 2)
            ' A new 32-bit ARGB canvas receives the drawing, and the rendered bitmap is copied
            ' onto it first.
            Dim resultImage As Bitmap = New Bitmap(bitmap.Width, bitmap.Height, Imaging.PixelFormat.Format32bppArgb)

            ' Order matters because each later draw covers the earlier one: code first, then the
            ' patch, then the logo.
            Using g As Graphics = Graphics.FromImage(resultImage)
                ' SetInterpolationMode函数 双三 插补模式
                g.InterpolationMode = InterpolationMode.HighQualityBicubic
                ' SetSmoothingMode函数定义平滑处理类型，字体平滑是CompositingQuality函数
                g.SmoothingMode = SmoothingMode.HighQuality
                g.CompositingQuality = CompositingQuality.HighQuality

                ' The code is drawn at the bitmap's own size, filling the canvas. The patch under the
                ' logo is always white, whatever bg is, so a transparent logo shows white instead
                ' of modules.
                g.DrawImage(bitmap, 0, 0, bitmap.Width, bitmap.Height)
                ' draw White Rectangle
                g.FillRectangle(System.Drawing.Brushes.White, startLogoX, startLogoY, logoWidth, logoHeight)
                ' draw Image
                g.DrawImage(logo, startLogoX, startLogoY, logoWidth, logoHeight)
            End Using
            ' Only resultImage leaves the function, so the caller owns it and must dispose it.
            bitmap.Dispose()
            Return resultImage
        End Function

        ''' <summary>
        ''' PDF417生成方法
        ''' </summary>
        ''' <param name="content">内容</param>
        Public Shared Function GeneratePDF417(ByVal content As String, ByVal width As Integer, ByVal height As Integer) As Bitmap
            ' Same options as the plain QR path; the writer's Format of PDF_417 is what selects
            ' the symbology.
            Dim barcodeWriter As New BarcodeWriter()
            barcodeWriter.Format = BarcodeFormat.PDF_417
            Dim encodeOptions = New QrCodeEncodingOptions With {
                        .DisableECI = True, ' 取消的UTF8 转换
                        .CharacterSet = Constant.FileEncode.UTF8,
                        .Width = width,
                        .Height = height,
                        .Margin = 1
                    }
            barcodeWriter.Options = encodeOptions
            Return barcodeWriter.Write(content)
        End Function

        ''' <summary>
        ''' DataMatrix 二位码生成方法
        ''' </summary>
        Public Shared Function GenerateDataMatrix(ByVal content As String, ByVal width As Integer, ByVal height As Integer, shp As SymbolShapeHint) As Bitmap
            ' Encoding options with CodeBarCode
            Dim encodingOptionss = New DatamatrixEncodingOptions() With {
                                .Height = height,
                                .Width = width,
                                .Margin = 1,
                                .PureBarcode = False
                            }
            'Create your barcode 'type
            encodingOptionss.SymbolShape = shp
            ' The writer keeps a reference to encodingOptionss, so the CompactEncoding and
            ' CharacterSet changes made below still take effect at Write.
            Dim writer = New BarcodeWriter() With {
                            .Format = BarcodeFormat.DATA_MATRIX,
                            .Options = encodingOptionss
                        }

            ' Characters that the FileEncode.ISO_8859_1 encoding cannot represent would be replaced
            ' by its fallback, so such text is written as it is, in UTF-8 under an ECI.
            Dim enText = FromulCharset(content)
            ' A difference means at least one character was lost in the round trip. In that case
            ' the original text is restored and compact encoding with UTF-8 is switched on. Equal
            ' strings keep the writer's default character handling.
            If enText <> content Then
                encodingOptionss.CompactEncoding = True
                encodingOptionss.CharacterSet = Constant.FileEncode.UTF8
                enText = content
            End If
            Return writer.Write(enText)
        End Function

        ''' <summary>
        ''' 生成 AZTEC 二维码
        ''' </summary>
        Public Shared Function Encode_AZTEC(ByVal content As String, ByVal width As Integer, ByVal height As Integer) As Bitmap
            ' Hints.Add throws on a duplicate key. The initializer sets only width, height and
            ' margin, so CHARACTER_SET is not yet present on these fresh options.
            Dim encodingOptionss = New Aztec.AztecEncodingOptions With {
                                 .Width = width,
                                 .Height = height,
                                 .Margin = 1
                            }
            'Create your barcode 'type
            encodingOptionss.Hints.Add(EncodeHintType.CHARACTER_SET, Constant.FileEncode.UTF8)
            Dim writer = New BarcodeWriter() With {
                            .Options = encodingOptionss,
                            .Format = BarcodeFormat.AZTEC
                        }
            Return writer.Write(content)
        End Function

        ''' <summary>
        ''' 生成 CODE_39 码
        ''' </summary>
        Public Shared Function GenerateBarCode(ByVal text As String, ByVal width As Integer, ByVal height As Integer) As Bitmap
            ' Unlike Encode_Code_39 below, no character set hint is given; both write Code 39 with
            ' the same size and margin.
            Dim barcodeWriter As New BarcodeWriter() With {.Format = BarcodeFormat.CODE_39}
            Dim encodeOptions As New Common.EncodingOptions With {.Width = width, .Height = height, .Margin = 1}
            barcodeWriter.Options = encodeOptions
            Return barcodeWriter.Write(text)
        End Function

        ''' <summary>
        ''' 生成Code_128 码
        ''' </summary>
        Public Shared Function Encode_Code_128(ByVal content As String, ByVal width As Integer, ByVal height As Integer) As Bitmap
            ' Same hint pattern as the Aztec function, on fresh options each call.
            Dim encodingOptionss = New OneD.Code128EncodingOptions With {
                                     .Width = width,
                                     .Height = height,
                                     .Margin = 1
                                }
            'Create your barcode 'type
            encodingOptionss.Hints.Add(EncodeHintType.CHARACTER_SET, Constant.FileEncode.UTF8)
            Dim writer = New BarcodeWriter() With {
                            .Options = encodingOptionss,
                            .Format = BarcodeFormat.CODE_128
                        }
            Return writer.Write(content)
        End Function

        ''' <summary>
        ''' 生成Code_39 码
        ''' </summary>
        Public Shared Function Encode_Code_39(ByVal content As String, ByVal width As Integer, ByVal height As Integer) As Bitmap
            Dim encodingOptionss = New Common.EncodingOptions With {
                                  .Width = width,
                                  .Height = height,
                                  .Margin = 1
                             }
            'Create your barcode 'type
            encodingOptionss.Hints.Add(EncodeHintType.CHARACTER_SET, Constant.FileEncode.UTF8)
            Dim writer = New BarcodeWriter() With {
                            .Options = encodingOptionss,
                            .Format = BarcodeFormat.CODE_39
                        }
            Return writer.Write(content)
        End Function

        ''' <summary>
        ''' 生成 EAN_8码
        ''' </summary>
        Public Shared Function Encode_EAN_8(ByVal content As String, ByVal width As Integer, ByVal height As Integer) As Bitmap
            ' Content must be valid EAN-8 digits. The writer checks it, and any exception goes
            ' straight to the caller because nothing here catches it.
            Dim encodingOptionss = New Common.EncodingOptions With {
                                 .Width = width,
                                 .Height = height,
                                 .Margin = 1
                            }
            'Create your barcode 'type
            encodingOptionss.Hints.Add(EncodeHintType.CHARACTER_SET, Constant.FileEncode.UTF8)
            Dim writer = New BarcodeWriter() With {
                            .Options = encodingOptionss,
                            .Format = BarcodeFormat.EAN_8
                        }
            Return writer.Write(content)
        End Function

        ''' <summary>
        ''' 生成 EAN_13 码
        ''' </summary>
        Public Shared Function Encode_EAN_13(ByVal content As String, ByVal width As Integer, ByVal height As Integer) As Bitmap
            ' As with EAN-8, invalid content surfaces as an exception from the writer.
            Dim encodingOptionss = New Common.EncodingOptions With {
                                  .Width = width,
                                  .Height = height,
                                  .Margin = 1
                             }
            'Create your barcode 'type
            encodingOptionss.Hints.Add(EncodeHintType.CHARACTER_SET, Constant.FileEncode.UTF8)
            Dim writer = New BarcodeWriter() With {
                            .Options = encodingOptionss,
                            .Format = BarcodeFormat.EAN_13
                        }
            Return writer.Write(content)
        End Function


        ''' <summary>
        ''' 解码二维码图片
        ''' </summary>
        Public Shared Function Decode(ByVal bm As Bitmap) As String
            ' Limiting PossibleFormats to the eight symbologies written above keeps the reader
            ' from trying others.
            Dim op As New Common.DecodingOptions
            op.PossibleFormats = New List(Of BarcodeFormat) From {
                        BarcodeFormat.QR_CODE,
                        BarcodeFormat.DATA_MATRIX,
                        BarcodeFormat.PDF_417,
                        BarcodeFormat.AZTEC,
                        BarcodeFormat.CODE_128,
                        BarcodeFormat.CODE_39,
                        BarcodeFormat.EAN_8,
                        BarcodeFormat.EAN_13
                    }
            ' The same constant the writers use for the character set.
            op.CharacterSet = Constant.FileEncode.UTF8

            Dim br As New BarcodeReader
            br.Options = op
            Dim result As Result = br.Decode(bm)
            If Not result Is Nothing Then
                Return result.Text
            Else
                ' An empty string stands for "nothing found", so it cannot be told apart from a
                ' barcode that encodes empty text.
                Return ""
            End If
        End Function

        ''' <summary>
        ''' Encodes str with FileEncode.UTF8. Encoding.Convert then decodes those bytes and
        ''' re-encodes them with FileEncode.ISO_8859_1, whose fallback replaces characters it cannot
        ''' hold. Decoding the result gives str back only when every character survived.
        ''' </summary>
        Private Shared Function FromulCharset(ByVal str As String) As String
            Dim gb2312 = System.Text.Encoding.GetEncoding(Constant.FileEncode.UTF8)
            Dim BarCodeEncoding = System.Text.Encoding.GetEncoding(Constant.FileEncode.ISO_8859_1)

            Dim srcEncoding = gb2312
            Dim dstEncoding = BarCodeEncoding
            Dim br = srcEncoding.GetBytes(str)
            Dim bl = System.Text.Encoding.Convert(srcEncoding, dstEncoding, br)
            ' The bound is GetCharCount minus one, so the array has exactly that many chars. For
            ' an empty string the count is 0, and New Char(-1) is an empty array, so empty input
            ' returns empty output.
            Dim ss = New Char(dstEncoding.GetCharCount(bl, 0, bl.Length) - 1) {}
            dstEncoding.GetChars(bl, 0, bl.Length, ss, 0)
            Return New String(ss)
        End Function

        ''' <summary>
        ''' 转换字符编码来生成巴码进行解码
        ''' </summary>
        Private Shared Function ConvertStrUseCurrentCharset(ByVal str As String, ByVal currentEncoding As Encoding) As String
            ' Round-trips str through FileEncode.ISO_8859_1 and then currentEncoding in the same
            ' way as FromulCharset, so only characters both encodings can carry come through.
            Dim BarCodeEncoding = System.Text.Encoding.GetEncoding(Constant.FileEncode.ISO_8859_1)
            Dim br = BarCodeEncoding.GetBytes(str)
            Dim bl = System.Text.Encoding.Convert(BarCodeEncoding, currentEncoding, br)
            Dim ss = New Char(currentEncoding.GetCharCount(bl, 0, bl.Length) - 1) {}
            currentEncoding.GetChars(bl, 0, bl.Length, ss, 0)
            Return New String(ss)
        End Function

        ''' <summary>
        ''' 旋转大小处理
        ''' </summary>
        Private Shared Function ReSizeBmp2(ByVal bg1 As Common.BitMatrix) As Common.BitMatrix
            ' Copies the set modules inside the enclosing rectangle (left, top, width, height) to
            ' the origin of a new matrix, cropping away the margin.
            Dim rectangle = bg1.getEnclosingRectangle
            Dim width = rectangle(2) + 1
            Dim height = rectangle(3) + 1

            Dim outputBg = New Common.BitMatrix(width, height)
            outputBg.clear()
            For x As Integer = 0 To width - 1
                For y As Integer = 0 To height - 1
                    If bg1(x + rectangle(0), y + rectangle(1)) Then
                        outputBg(x, y) = True
                    End If
                Next
            Next
            Return outputBg
        End Function
    End Class

End Namespace
