Imports System.Runtime
Imports System.Web
Imports ThoughtWorks.QRCode.Codec

Public Class QRCodeHelper
    ''' <summary>
    ''' 计算适合指定尺寸的二维码比例
    ''' </summary>
    ''' <param name="txt">需要转换的文本</param>
    ''' <param name="QRCodeEncodeMode">编码方式(注意：BYTE能支持中文，ALPHA_NUMERIC扫描出来的都是大写)</param>
    ''' <param name="QRCodeErrorCorrect">容错率，默认L</param>
    ''' <param name="QRCodeVersion">包含的数据位数</param>
    ''' <param name="size">目标尺寸</param>
    ''' <param name="border">边距</param>
    ''' <returns>二维码比例</returns>
    Public Shared Function CalulateQRScale(txt As String, QRCodeEncodeMode As QRCodeEncoder.ENCODE_MODE, QRCodeErrorCorrect As QRCodeEncoder.ERROR_CORRECTION, QRCodeVersion As Integer, size As Integer, border As Integer) As Integer
        ' Finds the largest encoder scale whose image plus a border on each side fits in size,
        ' starting from scale 3; only the number is returned and each trial image is disposed.
        ' Example, assuming each scale step adds 37 px: with size 200 and border 10, scale 3 gives
        ' 111+20=131, so the first loop is skipped; the second tries 4 (168) and 5 (205 > 200),
        ' then steps back to 4.
        Dim i = 0
        Dim qr As New QRCodeEncoder
        qr.QRCodeEncodeMode = QRCodeEncodeMode
        qr.QRCodeErrorCorrect = QRCodeErrorCorrect
        qr.QRCodeScale = 3
        qr.QRCodeVersion = QRCodeVersion
        Dim bigImage As Image = qr.Encode(txt)
        ' Shrinks while the image is too wide but never below scale 1, and stops as soon as the
        ' result is strictly narrower, leaving the second loop to grow back toward the limit.
        While bigImage.Width + border * 2 > size AndAlso qr.QRCodeScale > 1
            qr.QRCodeScale -= 1
            Dim bt As Image = qr.Encode(txt)
            bigImage.Dispose()
            bigImage = New Bitmap(bt)
            bt.Dispose()
            bt = Nothing
            If bigImage.Width + border * 2 < size Then
                Exit While
            End If
        End While
        ' Grows one scale at a time while the bordered width is below size, and the first scale
        ' that overshoots is undone. If the image is still too wide at scale 1 this loop does not
        ' run and 1 is returned. An exact fit (width + 2*border = size) ends both loops at that
        ' scale.
        While bigImage.Width + border * 2 < size
            qr.QRCodeScale += 1
            Dim bt As Image = qr.Encode(txt)
            bigImage.Dispose()
            bigImage = New Bitmap(bt)
            bt.Dispose()
            bt = Nothing
            If bigImage.Width + border * 2 > size Then
                qr.QRCodeScale -= 1
                Exit While
            End If
        End While
        bigImage.Dispose()
        Return qr.QRCodeScale
    End Function

    Public Shared Function GetQRScale(txt As String,
                                      QRCodeEncodeMode As QRCodeEncoder.ENCODE_MODE,
                                      QRCodeErrorCorrect As QRCodeEncoder.ERROR_CORRECTION,
                                      QRCodeVersion As Integer,
                                      foreColor As Color, backColor As Color, QRCodeScale As Integer,
                                      size As Integer,
                                      border As Integer,
                                      logo As Bitmap) As Image
        ' Renders txt at a caller-chosen scale and colors, optionally overlays a logo, and centers
        ' the code on a size×size square filled with backColor; the scale is not adjusted here, so
        ' a scale from CalulateQRScale keeps the code inside the border.
        Dim i = 0
        Dim qr As New QRCodeEncoder
        qr.QRCodeEncodeMode = QRCodeEncodeMode
        qr.QRCodeErrorCorrect = QRCodeErrorCorrect
        qr.QRCodeScale = QRCodeScale
        qr.QRCodeVersion = QRCodeVersion
        qr.QRCodeForegroundColor = foreColor
        qr.QRCodeBackgroundColor = backColor
        Dim bigImage As Image = qr.Encode(txt)
        Dim canvas As Bitmap = New Bitmap(size, size)
        Dim g As Graphics = Graphics.FromImage(canvas)
        'Fill background with the background color
        Using brush As New SolidBrush(backColor)
            g.FillRectangle(brush, 0, 0, size, size)
        End Using
        Dim imageX = 0
        Dim imageY = 0
        If bigImage.Width <= size Then
            ' Centers inside the area left after the border: size 200, border 10 and width 148
            ' give (200-20-148)\2+10 = 26, which equals plain centering apart from rounding of odd
            ' remainders. A code wider than size stays at offset 0 and is cropped on the right and
            ' bottom.
            imageX = (size - border * 2 - bigImage.Width) \ 2 + border
        End If
        If bigImage.Height <= size Then
            imageY = (size - border * 2 - bigImage.Height) \ 2 + border
        End If
        ' MergeQrImg returns a new bitmap the same size as the code, so the offsets computed above
        ' still apply; the pre-merge image is disposed unless the same object came back.
        If logo IsNot Nothing Then
            Dim encoded As Image = bigImage
            bigImage = QRCodeImageHelper.MergeQrImg(bigImage, logo)
            If bigImage IsNot encoded Then encoded.Dispose()
        End If
        g.DrawImage(bigImage, imageX, imageY, bigImage.Width, bigImage.Height)
        bigImage.Dispose()
        ' The result is a copy of the canvas, so the caller owns it and must dispose it.
        bigImage = New Bitmap(canvas)
        canvas.Dispose()
        canvas = Nothing
        g.Dispose()
        g = Nothing
        Return bigImage
    End Function

    ''' <summary>
    ''' Uses fixed settings: byte mode with UTF-8 so Chinese text encodes, version 5, error
    ''' correction M and scale 3; the encoder's bitmap is returned as is.
    ''' </summary>
    Public Shared Function GetQRCode__(code As String, size As Integer) As Bitmap
        Dim qrcr As New QRCodeEncoder
        qrcr.QRCodeEncodeMode = QRCodeEncoder.ENCODE_MODE.BYTE
        qrcr.QRCodeScale = 3
        qrcr.QRCodeVersion = 5
        '设置二维码的错误修正级别
        qrcr.QRCodeErrorCorrect = QRCodeEncoder.ERROR_CORRECTION.M
        Dim img As Bitmap = Nothing
        img = qrcr.Encode(code, System.Text.Encoding.UTF8)
        Return img
    End Function

    Public Shared Function CreateQRCode__(txt As String,
                                      QRCodeEncodeMode As QRCodeEncoder.ENCODE_MODE,
                                      QRCodeErrorCorrect As QRCodeEncoder.ERROR_CORRECTION,
                                      QRCodeVersion As Integer,
                                      QRCodeScale As Integer,
                                      size As Integer,
                                      border As Integer) As Image
        ' When size is 0 or less, the encoded image is returned unchanged. Otherwise the method
        ' picks the largest scale whose width stays below size and, when border > 0, leaves at
        ' least border pixels on each side. It then centers the code on a size×size bitmap.
        Dim qr As New QRCodeEncoder
        qr.QRCodeEncodeMode = QRCodeEncodeMode
        qr.QRCodeErrorCorrect = QRCodeErrorCorrect
        qr.QRCodeScale = QRCodeScale
        qr.QRCodeVersion = QRCodeVersion
        Dim bigImage As Image = qr.Encode(txt)
        If size > 0 Then
            ' Steps up only while the next scale's width is strictly below size; the overshooting
            ' trial is discarded and the scale restored, so bigImage stays the last image that
            ' fit.
            While bigImage.Width < size
                qr.QRCodeScale += 1
                Dim bt As Image = qr.Encode(txt)
                If bt.Width < size Then
                    bigImage.Dispose()
                    bigImage = New Bitmap(bt)
                    bt.Dispose()
                    bt = Nothing
                Else
                    qr.QRCodeScale -= 1
                    bt.Dispose()
                    bt = Nothing
                    Exit While
                End If
            End While
            ' Runs only when the starting scale was already too wide, and stops at scale 1 even if
            ' the code is still wider than size; such an image skips the block below and is
            ' returned as is.
            While bigImage.Width > size AndAlso qr.QRCodeScale > 1
                qr.QRCodeScale -= 1
                Dim bt As Image = qr.Encode(txt)
                bigImage.Dispose()
                bigImage = New Bitmap(bt)
                bt.Dispose()
                bt = Nothing
                If bigImage.Width < size Then
                    Exit While
                End If
            End While
            If bigImage.Width <= size Then
                If border > 0 Then
                    ' Shrinks until the spare width is at least twice the border. Example,
                    ' assuming 37 px per scale step: with size 200 and border 10, growth ends at
                    ' 185 (scale 5); 200-185=15 is under 20, so scale 4 gives 148 and leaves 52.
                    While bigImage.Width <= size AndAlso size - bigImage.Width < border * 2 AndAlso qr.QRCodeScale > 1
                        qr.QRCodeScale -= 1
                        Dim bt As Image = qr.Encode(txt)
                        bigImage.Dispose()
                        bigImage = New Bitmap(bt)
                        bt.Dispose()
                        bt = Nothing
                    End While
                End If
                ' An image exactly size wide gets no canvas. The new Bitmap starts fully
                ' transparent and is not filled, so the margin stays transparent; plain centering
                ' yields the border because the spare width already covers 2*border, e.g.
                ' (200-148)\2 = 26.
                If bigImage.Width < size Then
                    Dim canvas As New Bitmap(size, size)
                    Dim g As Graphics = Graphics.FromImage(canvas)
                    Dim imageX = 0
                    Dim imageY = 0
                    If bigImage.Width <= size Then
                        imageX = (size - bigImage.Width) \ 2
                    End If
                    If bigImage.Height <= size Then
                        imageY = (size - bigImage.Height) \ 2
                    End If
                    g.DrawImage(bigImage, imageX, imageY, bigImage.Width, bigImage.Height)
                    bigImage.Dispose()
                    bigImage = New Bitmap(canvas)
                    canvas.Dispose()
                    canvas = Nothing
                    g.Dispose()
                    g = Nothing
                End If
            End If
        End If
        Return bigImage
    End Function

End Class
