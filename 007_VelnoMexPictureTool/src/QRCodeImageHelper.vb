Imports System.Drawing.Drawing2D
Imports System.Drawing.Text

Public Class QRCodeImageHelper
    ''' <summary>
    ''' Overlays headerImg on the middle of qrImg. The logo is scaled so its longer side is maxEdge,
    ''' clipped to a rounded rectangle with a gray outline, and set on a white rounded tile blank
    ''' pixels larger. The tile is then drawn centered on a transparent bitmap with the same size
    ''' and resolution as the code. Neither input is disposed, and the caller owns the result.
    ''' </summary>
    Public Shared Function MergeQrImg(ByVal qrImg As Bitmap, ByVal headerImg As Bitmap, Optional ByVal n As Double = 0.23) As Bitmap

        '空白边距
        Dim blank As Integer = 10

        Dim hRation As Single = qrImg.HorizontalResolution
        Dim vRation As Single = qrImg.VerticalResolution

        '图片边长
        Dim maxEdge As Single = (10 * qrImg.Width - 46 * blank) * 1.0F / 46

        '将所有生成logo的图片缩放到指定的宽高
        Dim ssImg As Bitmap = ZoomPic(headerImg, maxEdge / Math.Max(headerImg.Width, headerImg.Height))

        '生成center图
        Dim centerImgEdge As Integer = Math.Max(ssImg.Width, ssImg.Height) + blank
        ' The tile side is about maxEdge + blank = 10*W/46, roughly 22% of the code width; a 230
        ' px code gives maxEdge (2300-460)/46 = 40 and a 50 px tile. When W ≤ 46, maxEdge is zero
        ' or negative and the Bitmap constructor in ZoomPic rejects the size.
        Dim centerImg = New Bitmap(centerImgEdge, centerImgEdge)

        ' Cleared to transparent so only the white rounded square is opaque and the tile's corners
        ' show the code beneath.
        centerImg.MakeTransparent()
        Dim centerImgG = Graphics.FromImage(centerImg)

        centerImgG.InterpolationMode = InterpolationMode.HighQualityBicubic '设置高质量插值法
        centerImgG.SmoothingMode = SmoothingMode.HighQuality  '设置高质量,低速度呈现平滑程度
        centerImgG.Clear(Color.Transparent) '清空画布并以透明背景色填充
        Dim centerImgPen As System.Drawing.Pen = New System.Drawing.Pen(Color.White)
        ' The rectangle spans edge-1 so the outline's right and bottom pixels stay inside the
        ' bitmap; the radius stays 7 whatever the tile size.
        Using rectPath = CreateRoundedRectanglePath(New Rectangle(0, 0, centerImgEdge - 1, centerImgEdge - 1), 7), centerImgBrush As New SolidBrush(Color.White)
            centerImgG.DrawPath(centerImgPen, rectPath)
            centerImgG.FillPath(centerImgBrush, rectPath)
        End Using
        centerImgPen.Dispose()

        Dim maxEdgeBorderBmp As Bitmap = New Bitmap(ssImg.Width, ssImg.Height)
        Dim maxEdgeBorderBmpG = Graphics.FromImage(maxEdgeBorderBmp)
        maxEdgeBorderBmpG.InterpolationMode = InterpolationMode.HighQualityBicubic '设置高质量插值法
        maxEdgeBorderBmpG.SmoothingMode = SmoothingMode.HighQuality  '设置高质量,低速度呈现平滑程度
        maxEdgeBorderBmpG.Clear(Color.Transparent) '清空画布并以透明背景色填充
        Dim maxEdgeBorderBmpPen As System.Drawing.Pen = New System.Drawing.Pen(Color.Gray)
        Using tmpRectPath = CreateRoundedRectanglePath(New Rectangle(0, 0, ssImg.Width - 1, ssImg.Height - 1), 7)
            maxEdgeBorderBmpG.DrawPath(maxEdgeBorderBmpPen, tmpRectPath)
            ' A TextureBrush tiles ssImg from the origin, so filling a path the size of ssImg
            ' paints the logo once, clipped to the rounded corners.
            Dim maxEdgeBorderBmpBmpBrush = New TextureBrush(ssImg)
            maxEdgeBorderBmpG.FillPath(maxEdgeBorderBmpBmpBrush, tmpRectPath)
            maxEdgeBorderBmpBmpBrush.Dispose()
        End Using
        maxEdgeBorderBmpG.Dispose()
        maxEdgeBorderBmpPen.Dispose()

        ' Splits the blank margin evenly: a 40×30 logo in a 50 px tile gets the offset (5, 10).
        Dim centerImgDef = New PointF(
       (centerImgEdge - ssImg.Width) / 2,
       (centerImgEdge - ssImg.Height) / 2)

        centerImgG.DrawImage(maxEdgeBorderBmp, centerImgDef.X, centerImgDef.Y, ssImg.Width, ssImg.Height)
        maxEdgeBorderBmp.Dispose()
        ssImg.Dispose()


        centerImgG.Dispose()

        Dim bottomLeftImg = New Bitmap(qrImg.Width, qrImg.Height)
        bottomLeftImg.MakeTransparent()

        ' DrawImage with only a position scales by resolution, so giving the new bitmaps the
        ' code's DPI keeps both the code and the tile at pixel size.
        bottomLeftImg.SetResolution(hRation, vRation)
        centerImg.SetResolution(hRation, vRation)
        Dim bottomLeftG = Graphics.FromImage(bottomLeftImg)

        bottomLeftG.Clear(Color.Transparent) '清空画布并以透明背景色填充
        bottomLeftG.DrawImage(qrImg, 0, 0)

        ' Centers the tile on the code, e.g. (230-50)/2 = 90 for a 230 px code and a 50 px tile;
        ' PointF keeps the half pixel when the difference is odd.
        Dim bmpDef = New PointF(
           (qrImg.Width - centerImg.Width) / 2,
           (qrImg.Height - centerImg.Height) / 2)

        bottomLeftG.DrawImage(centerImg, bmpDef)

        bottomLeftG.Dispose()
        centerImg.Dispose()
        Return bottomLeftImg
    End Function

    ''' <summary>
    ''' Builds a closed outline from quarter arcs of diameter 2*cornerRadius at the corners; the
    ''' path joins each added segment to the previous one, and CloseFigure joins the last side back
    ''' to the first arc.
    ''' </summary>
    Private Shared Function CreateRoundedRectanglePath(ByVal rect As Rectangle, ByVal cornerRadius As Integer) As GraphicsPath
        Dim roundedRect As New GraphicsPath()
        roundedRect.AddArc(rect.X, rect.Y, cornerRadius * 2, cornerRadius * 2, 180, 90)
        roundedRect.AddLine(rect.X + cornerRadius, rect.Y, rect.Right - cornerRadius * 2, rect.Y)
        roundedRect.AddArc(rect.X + rect.Width - cornerRadius * 2, rect.Y, cornerRadius * 2, cornerRadius * 2, 270, 90)
        roundedRect.AddLine(rect.Right, rect.Y + cornerRadius * 2, rect.Right, rect.Y + rect.Height - cornerRadius * 2)
        roundedRect.AddArc(rect.X + rect.Width - cornerRadius * 2, rect.Y + rect.Height - cornerRadius * 2, cornerRadius * 2, cornerRadius * 2, 0, 90)
        roundedRect.AddLine(rect.Right - cornerRadius * 2, rect.Bottom, rect.X + cornerRadius * 2, rect.Bottom)
        roundedRect.AddArc(rect.X, rect.Bottom - cornerRadius * 2, cornerRadius * 2, cornerRadius * 2, 90, 90)
        roundedRect.AddLine(rect.X, rect.Bottom - cornerRadius * 2, rect.X, rect.Y + cornerRadius * 2)
        roundedRect.CloseFigure()

        Return roundedRect
    End Function


    ''' <summary>
    ''' Scales both sides by n and truncates to whole pixels, so a 400×300 logo with n = 0.1 becomes
    ''' 40×30; it is drawn bicubically onto a transparent background, which keeps the logo's own
    ''' transparency.
    ''' </summary>
    Private Shared Function ZoomPic(initImage As Image, ByVal n As Double) As Image
        '缩小后图片宽度
        Dim resizeWidth As Double = initImage.Width
        '缩小后图片高度
        Dim resizeHeight As Double = initImage.Height
        resizeWidth = n * initImage.Width
        resizeHeight = n * initImage.Height
        'Initialize a new Bitmap object.
        Dim newImage As Image = New Bitmap(CInt(Fix(resizeWidth)), CInt(Fix(resizeHeight)))
        Dim g As Graphics = Graphics.FromImage(newImage)
        g.InterpolationMode = InterpolationMode.HighQualityBicubic '设置高质量插值法
        g.SmoothingMode = SmoothingMode.HighQuality  '设置高质量,低速度呈现平滑程度
        g.Clear(Color.Transparent) '清空画布并以透明背景色填充
        g.DrawImage(initImage, New Rectangle(0, 0, newImage.Width, newImage.Height), New Rectangle(0, 0, initImage.Width, initImage.Height), GraphicsUnit.Pixel)
        g.Dispose()
        Return newImage
    End Function
End Class
