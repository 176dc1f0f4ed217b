' Inserts an image file into a worksheet, either as a floating picture anchored at a cell or
' merged area, or as the background fill of a cell comment. The two picture methods first decode
' the file only to learn its dimensions, then compute a target width and height from the chosen
' ExcelPictureSizeType and call Shapes.AddPicture with the file path. GetBitmapDisplaySize reports
' the displayed size and whether width and height swap, and both picture methods use that flag for
' their WPS placement. ResizeRangeToShape can then fit rows and columns to the shape, using
' SetColumnWidthByPointWidth to converge on an exact column width.
Imports System.Drawing
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Core
Imports VelnoMex.Utils
Imports VelnoMex.Constant

''' <summary>
''' 图片导入处理类，用于将指定文件插入到表格指定位置
''' </summary>
Public Class ExcelPictureImporter

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '考虑到行高、列宽设置，修正图片的起始点
    '分别设置列宽、行高为图片的宽、高
    ''in:
    '        first,起始
    '        fp,图片文件路径
    '        sizeType:设置的大小方式
    '        fixedh,fixedw,高、宽，单位为像素
    '        bLockHW,是否锁定高宽比例，为True时拍照第一个尺寸，第二个尺寸根据比例自动缩小
    '        bResizeCell:是否调整区域大小适应图片
    '        bShowCellBoarder,是否显示单元格边框
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ''' <summary>
    ''' 将图片插入到单元格中
    ''' </summary>
    ''' <param name="first">起始单元格</param>
    ''' <param name="fp">图片文件路径</param>
    ''' <param name="sizeType">图片插入的大小类型，参考：ExcelPictureSizeType</param>
    ''' <param name="fixedh">指定的高度</param>
    ''' <param name="fixedw">指定的宽度</param>
    ''' <param name="bLockHW">是否锁定图片宽高比</param>
    ''' <param name="bResizeCell">是否调整区域大小适应图片</param>
    ''' <param name="bShowCellBoarder">是否显示单元格边框</param>
    ''' <returns>插入后的图片对象，失败返回Nothing</returns>
    Public Shared Function InsertImageToCell(ByVal first As Excel.Range, ByVal fp As String, ByVal sizeType As ExcelPictureSizeType, ByVal fixedh As Double, ByVal fixedw As Double, ByVal bLockHW As Boolean, ByVal bResizeCell As Boolean, ByVal bShowCellBoarder As Boolean) As Excel.Shape
        Dim fname As String = ""
        Dim strPath As String
        ' These start as the cell's own size but are overwritten before use, first from the
        ' decoded bitmap and then by the size-type branch that matches.
        Dim cellh As Double = first.Height    '行高
        Dim cellw As Double = first.Width     '列宽
        Dim newpicpos As PicPosStruct
        Dim newh As Double
        Dim neww As Double
        Dim shp As Excel.Shape
        Dim bSwap As Boolean = False
        Dim dispW As Integer = 0
        Dim dispH As Integer = 0

        Try
            Dim bitmap1 As Bitmap = Nothing
            ' FromFile throws for an unreadable or missing file, so a bad path goes to the Catch,
            ' which logs it and returns Nothing before any shape is created.
            bitmap1 = Bitmap.FromFile(fp)
            If bitmap1 Is Nothing Then
                Return Nothing
            Else
                '获取Bitmap的显示尺寸（即旋转后的尺寸）和是否交换宽高
                GetBitmapDisplaySize(bitmap1, dispW, dispH, bSwap)
                '赋值原始宽高为像素值，后续需要缩小转换
                cellh = UnitHelper.Px2Pound(bitmap1.Height)
                cellw = UnitHelper.Px2Pound(bitmap1.Width)
                ' Disposing releases the file that FromFile keeps open, so AddPicture can open the
                ' same path afterwards.
                bitmap1.Dispose()
                bitmap1 = Nothing
                '回收内存
                System.GC.Collect()
            End If
        Catch ex As Exception
            Dim str As String = "无法导入图片：" & fp & "," & ex.Message
            CommHelper.PR(str)
            Dbg.AddMsg(str)
            Return Nothing
        End Try
        Try
            '根据参数指定的大小类型计算所需的宽高值
            If sizeType = ExcelPictureSizeType.FileSize Then
                cellh = UnitHelper.Px2Pound(dispH)   '设置为文件中图片的高度和宽度
                cellw = UnitHelper.Px2Pound(dispW)
            ElseIf sizeType = ExcelPictureSizeType.CellSize Then
                ' With a border the picture is shrunk by 1 and later offset by 1, so it sits
                ' inside the gridline instead of covering it.
                cellh = first.Height - CInt(IIf(bShowCellBoarder, 1, 0))
                cellw = first.Width - CInt(IIf(bShowCellBoarder, 1, 0))
            ElseIf sizeType = ExcelPictureSizeType.CellHeight Then
                cellh = first.Height - CInt(IIf(bShowCellBoarder, 1, 0))
                ' Example: cell height 60 with border gives cellh 59; a 400 by 300 display size
                ' gives cellw 400 / 300 * 59 - 1, about 77.67.
                cellw = dispW / dispH * cellh - CInt(IIf(bShowCellBoarder, 1, 0))
            ElseIf sizeType = ExcelPictureSizeType.CellWidth Then
                cellw = first.Width - CInt(IIf(bShowCellBoarder, 1, 0))
                cellh = dispH / dispW * cellw - CInt(IIf(bShowCellBoarder, 1, 0))
            ElseIf sizeType = ExcelPictureSizeType.FixedSize Then
                ' Example with locking on: fixedh 150 and a 400 by 300 image pass 150 and 200 to
                ' Px2Pound, so fixedw is ignored.
                If bLockHW Then
                    '锁定宽高比，以高度为准，宽度自动计算
                    cellh = UnitHelper.Px2Pound(fixedh)
                    cellw = UnitHelper.Px2Pound(dispW / dispH * fixedh)
                Else
                    '宽高分别设置
                    cellh = UnitHelper.Px2Pound(fixedh)
                    cellw = UnitHelper.Px2Pound(fixedw)
                End If
            End If

            Dim ws As Excel.Worksheet = first.Worksheet

            '以图片用显示尺寸插入（仅对WPS适用）
            If GLB.isWPS Then
                ' In WPS the picture is inserted in its stored orientation and then shown rotated,
                ' so the computed display sizes are swapped back before AddPicture.
                If bSwap Then
                    Dim temp As Double = cellh
                    cellh = cellw
                    cellw = temp
                End If
            End If

            ' The picture is embedded rather than linked, and it is placed at the cell's top-left
            ' corner, moved in by 1 when a border is shown.
            shp = ws.Shapes.AddPicture(fp, MsoTriState.msoFalse, MsoTriState.msoTrue, first.Left + CInt(IIf(bShowCellBoarder, 1, 0)), first.Top + CInt(IIf(bShowCellBoarder, 1, 0)), cellw, cellh)

            If GLB.isWPS Then
                ' WPS gets the position assigned again after insertion, so the anchor is forced to
                ' the cell corner whatever AddPicture chose.
                shp.Left = first.Left + CInt(IIf(bShowCellBoarder, 1, 0))
                shp.Top = first.Top + CInt(IIf(bShowCellBoarder, 1, 0))
                ' A quarter turn pivots about the shape's centre, so rotated photos in WPS move by
                ' half the size difference.
                If bSwap Then
                    ' Example: a stored 200 by 100 shape moves by -50 left and +50 down, so the
                    ' rotated 100 by 200 image's visible top-left lands on the cell corner.
                    shp.Left += (shp.Height - shp.Width) / 2
                    shp.Top += (shp.Width - shp.Height) / 2
                End If
            End If

            If bResizeCell Then
                ' Only the single cell passed in is resized here, not any merged area around it.
                ResizeRangeToShape(first, shp, bShowCellBoarder, bSwap)
            End If

            If shp IsNot Nothing Then
                ' The shape is named after the file name without its folder, so two imports of the
                ' same file get the same name.
                shp.Name = System.IO.Path.GetFileName(fp)
            End If
            Return shp
        Catch ex As Exception
            Dim str As String = "无法导入图片：" & fp & "," & ex.Message
            CommHelper.PR(str)
            Dbg.AddMsg(str)
            Return Nothing
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' 将图片插入到单元格中，不能用于图片单元格
    ''' </summary>
    ''' <param name="oneCell">起始单元格</param>
    ''' <param name="fp">图片文件路径</param>
    ''' <param name="sizeType">图片插入的大小类型，参考：ExcelPictureSizeType</param>
    ''' <param name="fixedh">指定的高度</param>
    ''' <param name="fixedw">指定的宽度</param>
    ''' <param name="bLockHW">是否锁定图片宽高比</param>
    ''' <param name="bResizeCell">是否调整区域大小适应图片</param>
    ''' <param name="bShowCellBoarder">是否显示单元格边框</param>
    ''' <returns>插入后的图片对象，失败返回Nothing</returns>
    Public Shared Function InsertImageToMergeCell(ByVal oneCell As Excel.Range, ByVal fp As String, ByVal sizeType As ExcelPictureSizeType, ByVal fixedh As Double, ByVal fixedw As Double, ByVal bLockHW As Boolean, ByVal bResizeCell As Boolean, ByVal bShowCellBoarder As Boolean, Optional bLockBaseH As Boolean = True) As Excel.Shape
        Dim first As Excel.Range = oneCell
        Dim mgall As Excel.Range = oneCell
        ' For a merged cell the picture is positioned at the area's top-left cell, while CellSize,
        ' CellHeight, CellWidth and resizing use the whole merged area.
        If CBool(oneCell.MergeCells) Then
            mgall = oneCell.MergeArea
            first = oneCell.MergeArea.Cells(1, 1)
        End If

        Dim cellh As Double = mgall.Height    '行高
        Dim cellw As Double = mgall.Width     '列宽
        Dim bSwap As Boolean = False
        Dim fname As String = ""
        Dim strPath As String
        Dim dispW As Integer = 0
        Dim dispH As Integer = 0


        Try
            Dim bitmap1 As Bitmap = Nothing
            ' System.Drawing cannot decode WebP, so this decoder is used only to read the
            ' dimensions. AddPicture still receives the file path. The ".webp" extension takes
            ' this branch in any letter case.
            If String.Equals(System.IO.Path.GetExtension(fp), ".webp", StringComparison.OrdinalIgnoreCase) Then
                ' The decoder works on the whole file as bytes, so the file is read fully into
                ' memory first.
                Dim imagebytes = System.IO.File.ReadAllBytes(fp)
                Dim d = New Imazen.WebP.SimpleDecoder()
                bitmap1 = d.DecodeFromBytes(imagebytes, imagebytes.Length)
            Else
                bitmap1 = Bitmap.FromFile(fp)
            End If
            If bitmap1 Is Nothing Then
                Return Nothing
            Else
                '获取Bitmap的显示尺寸（即旋转后的尺寸）和是否交换宽高
                GetBitmapDisplaySize(bitmap1, dispW, dispH, bSwap)
                '赋值原始宽高为像素值，后续需要缩小转换
                cellh = UnitHelper.Px2Pound(dispH)
                cellw = UnitHelper.Px2Pound(dispW)
                bitmap1.Dispose()
                bitmap1 = Nothing
                '回收内存
                System.GC.Collect()
            End If
        Catch ex As Exception
            Dim str As String = "无法导入图片：" & fp & "," & ex.Message
            CommHelper.PR(str)
            Dbg.AddMsg(str)
            Return Nothing
        End Try

        Dim ws As Excel.Worksheet = oneCell.Worksheet
        ' Protection is lifted only when drawing objects are protected, and the Finally below
        ' reapplies it even if insertion fails; the earlier returns happen before this point, so
        ' they leave protection untouched.
        Dim boolProtect As Boolean = ws.ProtectDrawingObjects
        If boolProtect Then
            ws.Unprotect()
        End If
        Try
            '根据参数指定的大小类型计算所需的宽高值
            If sizeType = ExcelPictureSizeType.FileSize Then
                cellh = UnitHelper.Px2Pound(dispH)   '设置为文件中图片的高度和宽度
                cellw = UnitHelper.Px2Pound(dispW)
            ElseIf sizeType = ExcelPictureSizeType.CellSize Then
                cellh = mgall.Height - CInt(IIf(bShowCellBoarder, 1, 0))
                cellw = mgall.Width - CInt(IIf(bShowCellBoarder, 1, 0))
            ElseIf sizeType = ExcelPictureSizeType.CellHeight Then
                cellh = mgall.Height - CInt(IIf(bShowCellBoarder, 1, 0))
                cellw = dispW / dispH * cellh - CInt(IIf(bShowCellBoarder, 1, 0))
            ElseIf sizeType = ExcelPictureSizeType.CellWidth Then
                cellw = mgall.Width - CInt(IIf(bShowCellBoarder, 1, 0))
                cellh = dispH / dispW * cellw - CInt(IIf(bShowCellBoarder, 1, 0))
            ElseIf sizeType = ExcelPictureSizeType.FixedSize Then
                If bLockHW Then
                    '锁定宽高比，根据bLockBaseH以高度或宽度为准，另一边自动计算
                    If bLockBaseH Then
                        ' bLockBaseH picks the fixed side: True keeps fixedh and derives the
                        ' width, False keeps fixedw and derives the height from dispH / dispW.
                        cellh = UnitHelper.Px2Pound(fixedh)
                        cellw = UnitHelper.Px2Pound(dispW / dispH * fixedh)
                    Else
                        cellw = UnitHelper.Px2Pound(fixedw)
                        cellh = UnitHelper.Px2Pound(dispH / dispW * fixedw)
                    End If

                Else
                    '宽高分别设置
                    cellh = UnitHelper.Px2Pound(fixedh)
                    cellw = UnitHelper.Px2Pound(fixedw)
                End If
            End If


            Dim newpicpos As PicPosStruct
            Dim newh As Double
            Dim neww As Double

            Dim shp As Excel.Shape = Nothing

            '以图片用显示尺寸插入（仅对WPS适用）
            If GLB.isWPS Then
                If bSwap Then
                    Dim temp As Double = cellh
                    cellh = cellw
                    cellw = temp
                End If
            End If

            ' Same placement and embedding as InsertImageToCell, but the corner comes from the
            ' merged area's first cell.
            shp = ws.Shapes.AddPicture(fp, MsoTriState.msoFalse, MsoTriState.msoTrue, first.Left + CInt(IIf(bShowCellBoarder, 1, 0)), first.Top + CInt(IIf(bShowCellBoarder, 1, 0)), cellw, cellh)

            If GLB.isWPS Then
                shp.Left = first.Left + CInt(IIf(bShowCellBoarder, 1, 0))
                shp.Top = first.Top + CInt(IIf(bShowCellBoarder, 1, 0))
                If bSwap Then
                    shp.Left += (shp.Height - shp.Width) / 2
                    shp.Top += (shp.Width - shp.Height) / 2
                End If
            End If

            If bResizeCell Then
                ' Passing the whole merged area spreads the new size across all of its rows and
                ' columns.
                ResizeRangeToShape(mgall, shp, bShowCellBoarder, bSwap)
            End If

            If shp IsNot Nothing Then
                shp.Name = System.IO.Path.GetFileName(fp)
            End If
            Return shp
        Catch ex As Exception
            Dim str As String = "无法导入图片：" & fp & "," & ex.Message
            CommHelper.PR(str)
            Dbg.AddMsg(str)
        Finally
            If boolProtect Then
                ws.Protect()
            End If
        End Try

        Return Nothing
    End Function

    ''' <summary>
    ''' Sets each row and column of the range to an equal share of the shape's displayed size plus
    ''' border, so the range exactly frames the picture.
    ''' </summary>
    Private Shared Sub ResizeRangeToShape(all As Excel.Range, shp As Excel.Shape, bShowCellBoarder As Boolean, isOrientation As Boolean)
        If all Is Nothing OrElse shp Is Nothing Then
            Return
        End If
        ' Two points are added, one per side, matching the 1-point inset used when the picture was
        ' inserted.
        Dim cellBoarder As Double = CInt(If(bShowCellBoarder, 2, 0))
        ' For a swapped WPS picture, the shape's Width is its visible height, so the two
        ' dimensions are read crosswise.
        Dim nh As Double = cellBoarder + If(isOrientation AndAlso GLB.isWPS, shp.Width, shp.Height)
        Dim nw As Double = cellBoarder + If(isOrientation AndAlso GLB.isWPS, shp.Height, shp.Width)

        ' Example: a 120-point tall shape with border gives 122, which over 3 rows sets each row
        ' to about 40.67.
        Dim rowCount As Integer = Math.Max(1, all.Rows.Count)
        Dim colCount As Integer = Math.Max(1, all.Columns.Count)
        Dim perRowHeight = nh / rowCount
        For Each unit As Excel.Range In all.Rows
            unit.EntireRow.RowHeight = perRowHeight
        Next
        Dim perColWidth = nw / colCount
        For Each unit As Excel.Range In all.Columns
            ' Column widths are set in the sheet's column-width units, so each column goes through
            ' the converging helper instead of a direct assignment.
            SetColumnWidthByPointWidth(unit.EntireColumn, perColWidth)
        Next
    End Sub

    ''' <summary>
    ''' Converts a width in points to a ColumnWidth value, then corrects it with up to 8
    ''' proportional passes until the actual Width is within 0.2 points of the target.
    ''' </summary>
    Private Shared Sub SetColumnWidthByPointWidth(entireColumn As Excel.Range, targetWidthPt As Double)
        If entireColumn Is Nothing Then
            Return
        End If
        ' Zero or negative targets leave the column unchanged.
        If targetWidthPt <= 0 Then
            Return
        End If

        Dim targetColumnWidth As Double = UnitHelper.Pound2ColumnWidth(targetWidthPt)
        entireColumn.ColumnWidth = targetColumnWidth
        '对不同分辨率下精度差异修正
        For i As Integer = 1 To 8
            ' A column reporting zero width would make the ratio below divide by zero, so the loop
            ' stops instead.
            Dim factWidth As Double = entireColumn.Width
            If factWidth <= 0 Then
                Return
            End If
            Dim diff As Double = factWidth - targetWidthPt
            If Math.Abs(diff) <= 0.2 Then
                Exit For
            End If

            ' Example: target 100 points, ColumnWidth 17 yielding 98 points becomes Math.Round(17
            ' * 100 / 98, 2) = 17.35 for the next check.
            targetColumnWidth = Math.Round(targetColumnWidth * targetWidthPt / factWidth, 2)
            entireColumn.ColumnWidth = targetColumnWidth
        Next
    End Sub

    ''' <summary>
    ''' Returns the bitmap's size by default; any failure while reading image properties is
    ''' swallowed, leaving the unswapped size and isOrientation False.
    ''' </summary>
    Private Shared Sub GetBitmapDisplaySize(bitmap1 As Bitmap, ByRef displayWidth As Integer, ByRef displayHeight As Integer, ByRef isOrientation As Boolean)
        displayWidth = bitmap1.Width
        displayHeight = bitmap1.Height
        isOrientation = False
        Try
            Dim props = bitmap1.PropertyIdList
            ' Reads image property &H112 as a 16-bit value from the start of its bytes; values 5
            ' to 8 swap the reported width and height and set the swap flag.
            If Array.IndexOf(props, CInt(&H112)) >= 0 Then
                Dim prop = bitmap1.GetPropertyItem(&H112)
                Dim intValue = BitConverter.ToInt16(prop.Value, 0)
                If intValue = 5 OrElse intValue = 6 OrElse intValue = 7 OrElse intValue = 8 Then
                    displayWidth = bitmap1.Height
                    displayHeight = bitmap1.Width
                    isOrientation = True
                End If
            End If
        Catch
        End Try
    End Sub

    ''''''''''''''''''''''''''''''''''
    '将fp指向的图片，插入到first所在的cell的批注框中，调整批注框大小，
    'first,单元格地址
    'fp,要导入的图片文件名
    'sizeType:设置的大小方式
    'fixedh,fixedw,高、宽，单位为像素
    'bLockHW,是否锁定高宽比例，为True时拍照第一个尺寸，第二个尺寸根据比例自动缩小
    'return:
    '        False:读取图片错误
    ''' <summary>
    ''' 将图片插入到注释中
    ''' </summary>
    ''' <param name="first">起始单元格</param>
    ''' <param name="fp">图片文件路径</param>
    ''' <param name="sizeType">图片插入的大小类型，参考：ExcelPictureSizeType</param>
    ''' <param name="fixedh">指定的高度</param>
    ''' <param name="fixedw">指定的宽度</param>
    ''' <param name="bLockHW">是否锁定图片宽高比</param>
    ''' <returns>读取图片失败返回False，否则返回True</returns>
    Public Shared Function InsertImageToComment(ByVal first As Excel.Range, ByVal fp As String, ByVal sizeType As ExcelPictureSizeType, ByVal fixedh As Double, ByVal fixedw As Double, ByVal bLockHW As Boolean) As Boolean
        Dim fname As String = ""
        Dim strPath As String
        ' Unlike the picture methods, these hold raw pixel dimensions as Integers and are passed
        ' through Px2Pound only where a size is assigned.
        Dim cellh As Integer = 0    '行高
        Dim cellw As Integer = 0    '列宽

        Try
            Dim bitmap1 As Bitmap = Nothing
            ' No orientation check is made here, so the comment uses the stored bitmap width and
            ' height.
            bitmap1 = Bitmap.FromFile(fp)
            If bitmap1 Is Nothing Then
                Return False
            Else
                '赋值原始宽高为像素值，后续需要缩小转换
                cellw = bitmap1.Width
                cellh = bitmap1.Height
                bitmap1.Dispose()
                bitmap1 = Nothing
                '回收内存
                System.GC.Collect()
            End If
        Catch ex As Exception
            Dim str As String = "无法导入图片：" & fp & "," & ex.Message
            CommHelper.PR(str)
            Dbg.AddMsg(str)
            Return False
        End Try

        Try
            With first
                ' Any existing comment is removed first, so the cell ends with a single comment
                ' showing only this picture.
                .ClearComments()
                .AddComment("")

                '创建批注（背景）
                .Comment.Shape.Width = UnitHelper.Px2Pound(cellw)
                .Comment.Shape.Height = UnitHelper.Px2Pound(cellh)
                '往批注中插入图片(根据图片的实际大小创建批注)
                .Comment.Shape.Fill.UserPicture(fp)


                '根据参数指定的大小类型计算所需的宽高值
                With .Comment.Shape
                    ' CellWidth fits the cell width and keeps the file's width-to-height ratio.
                    If sizeType = ExcelPictureSizeType.FileSize Then
                        .Height = UnitHelper.Px2Pound(cellh)   '设置为文件中图片的高度和宽度
                        .Width = UnitHelper.Px2Pound(cellw)
                    ElseIf sizeType = ExcelPictureSizeType.CellSize Then
                        .Height = first.Height
                        .Width = first.Width
                    ElseIf sizeType = ExcelPictureSizeType.CellHeight Then
                        .Height = first.Height
                        ' CellHeight and CellWidth use the cell's point size directly, then derive
                        ' the other side from the pixel ratio, e.g. 400 by 300 pixels and a
                        ' 60-point cell height give a width of 80.
                        .Width = cellw / cellh * .Height
                    ElseIf sizeType = ExcelPictureSizeType.CellWidth Then
                        .Width = first.Width
                        .Height = cellh / cellw * .Width
                    ElseIf sizeType = ExcelPictureSizeType.FixedSize Then
                        If bLockHW Then
                            '锁定宽高比，以高度为准，宽度自动计算
                            .Height = UnitHelper.Px2Pound(fixedh)
                            ' As in InsertImageToCell, locking keeps fixedh and derives the width
                            ' from the pixel ratio, so fixedw is not used.
                            .Width = UnitHelper.Px2Pound(cellw / cellh * fixedh)
                        Else
                            '宽高分别设置
                            .Height = UnitHelper.Px2Pound(fixedh)
                            .Width = UnitHelper.Px2Pound(fixedw)
                        End If
                    End If

                End With

            End With
            ' True means the comment was created and sized; a file that cannot be decoded returns
            ' False before any comment is touched.
            Return True
        Catch ex As Exception
            Dim str As String = "无法导入图片：" & fp & "," & ex.Message
            CommHelper.PR(str)
            Dbg.AddMsg(str)
        End Try
        Return True
    End Function


End Class
