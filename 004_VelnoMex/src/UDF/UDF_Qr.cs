/*
 * Excel function FF.QRCodeZXing that renders the text of a referenced cell as a QR code or another
 * barcode and places the image over a target range, returning "OK" in the calling cell. It
 * validates the arguments and deletes earlier pictures anchored in the target. It then writes the
 * image as a JPEG into a TmpQrCode folder under the add-in's base directory, embeds it with
 * AddPicture and resizes the target's rows and columns to fit. A finally block deletes the
 * temporary file. GenerateBarcodeImage maps the numeric code type onto the QrCoder generators, and
 * failures come back as Excel error values.
 */
using System;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using System.Runtime.InteropServices;
using VelnoMex.Utils.QrCodeZXingNs;
using Microsoft.Office.Core;
using Microsoft.Office.Interop.Excel;
using ExcelDna.Integration;
using Application = Microsoft.Office.Interop.Excel.Application;
using Excel = Microsoft.Office.Interop.Excel;
using VelnoMex.UDF.Comm;


namespace VelnoMex.UDF
{
    public class UDF_Qr
    {
        [DllImport("kernel32", ExactSpelling = true, SetLastError = true, CharSet = CharSet.Ansi)]
        static extern void Sleep(int dwMilliseconds);


        [ExcelFunction(Name = "FF.QRCodeZXing",
                        Category = "表格助手-扩展函数",
                        Description = "生成二维码/条码并插入到指定Excel单元格。",
                        IsMacroType = true,
                        IsThreadSafe = false)]
        public static object QRCodeZXing(
            [ExcelArgument(Name = "Content", Description = "二维码/条码的内容。", AllowReference = true)] object contentArg, // 使用 object 接收
            [ExcelArgument(Name = "OutputRangeRef", Description = "用于放置图片的单元格引用 (例如 A1 或 C5:D10)。", AllowReference = true)] object outputRangeRefArg, // 使用 object 接收
            [ExcelArgument(Name = "CodeType", Description = "码制类型 (0:QRCode, 1:PDF417, 2:DataMatrix, ...)。")] int codeType,
            [ExcelArgument(Name = "WidthPx", Description = "图片宽度 (像素)。默认 100。")] object widthPxArg,
            [ExcelArgument(Name = "HeightPx", Description = "图片高度 (像素)。默认 100。")] object heightPxArg)
        {
            Excel.Range targetCell = null;
            string tempImagePath = null; // 记录临时文件路径
            string txt = "";
            try
            {
                // --- 更明确地处理 Content 参数 ---
                ExcelReference contentRef = contentArg as ExcelReference;
                // Content is read only from a reference; a typed string or number leaves txt
                // empty, so the function returns #VALUE! below.
                if (contentRef != null)
                {
                    // 参数是引用，获取单元格的值作为 Content
                    txt = contentRef.GetValue().ToString();
                }

                // 1. GLB.XlApp 检查
                if (GLB.XlApp == null) return ExcelError.ExcelErrorNA;

                // 2. 参数有效性检查
                if (string.IsNullOrEmpty(txt))
                {
                    return ExcelError.ExcelErrorValue; // Content 为空时返回错误
                }

                // --- 处理 OutputRangeRef 参数 ---
                ExcelReference outputRange = outputRangeRefArg as ExcelReference;
                if (outputRange == null)
                {
                    return ExcelError.ExcelErrorRef; // 需要单元格引用
                }

                // --- 参数有效性检查 ---
                targetCell = DnaHelper.ReferenceToRange(outputRange);
                // Missing or blank sizes default to 100 pixels. A non-numeric value makes Convert
                // throw, which the outer catch turns into #VALUE!.
                int width = (widthPxArg is ExcelMissing || widthPxArg is ExcelEmpty) ? 100 : Convert.ToInt32(widthPxArg);
                int height = (heightPxArg is ExcelMissing || heightPxArg is ExcelEmpty) ? 100 : Convert.ToInt32(heightPxArg);

                if (width <= 0 || height <= 0) return ExcelError.ExcelErrorValue;
                // --- 关闭空单元格引用的错误检查 ---
                bool oldEmptyCellRefCheck = false;
                // Saves the current EmptyCellReferences setting before switching that error check
                // off.
                if (GLB.XlApp.ErrorCheckingOptions != null) { oldEmptyCellRefCheck = GLB.XlApp.ErrorCheckingOptions.EmptyCellReferences; GLB.XlApp.ErrorCheckingOptions.EmptyCellReferences = false; }
                Worksheet ws = targetCell.Worksheet;
                // 3. 删除旧图片
                for (int idx = ws.Shapes.Count; idx >= 1; idx--)
                {
                    // The loop counts down from Shapes.Count, so deleting a shape does not shift
                    // the indexes of shapes not yet visited.
                    var shapeToDelete = ws.Shapes.Item(idx);
                    // Only pictures are candidates, and only those whose top-left cell lies inside
                    // the target range; Intersect gives null when they do not overlap, and all
                    // other shapes stay.
                    if (shapeToDelete.Type == MsoShapeType.msoPicture || shapeToDelete.Type == MsoShapeType.msoLinkedPicture)
                    {
                        try
                        {
                            if (GLB.XlApp.Intersect(targetCell, shapeToDelete.TopLeftCell) != null) { shapeToDelete.Delete(); }
                        }
                        catch 
                        {
                            // A failure while deleting returns #N/A at once; the finally still
                            // releases the shape.
                            return ExcelError.ExcelErrorNA;
                        }
                        finally { if (shapeToDelete != null) Marshal.ReleaseComObject(shapeToDelete); }
                    }
                }

                
                //（2）图片保存到 :当前加载的插件dll 所在的目录/TmpQrCode 子目录下
                string curDnaPath = AppDomain.CurrentDomain.BaseDirectory;
                // BaseDirectory ends with a separator, so GetDirectoryName returns the same folder
                // without it, for example C:\Addins\ becomes C:\Addins.
                string curDnaFolder = System.IO.Path.GetDirectoryName(curDnaPath);
                string targetFolderStr = Path.Combine(curDnaFolder, "TmpQrCode");
                if (!System.IO.Directory.Exists(targetFolderStr))
                {
                    System.IO.Directory.CreateDirectory(targetFolderStr);
                }
                //（3）生成图片，并插入相应的工作表，删除掉生成的图片
                Image oBarcode = GenerateBarcodeImage(txt, codeType, width, height);
                // Any code type outside 0 to 7 gives null and so #VALUE!.
                if (oBarcode == null)
                {
                    return ExcelError.ExcelErrorValue; // 不支持的码制或生成失败
                }

                //保存文件到临时目录
                string fileName = "qrcode_" + Guid.NewGuid().ToString("N");
                tempImagePath = Path.Combine(targetFolderStr, fileName + ".jpg");
                oBarcode.Save(tempImagePath, ImageFormat.Jpeg);
                oBarcode.Dispose();

                // 4. 插入新图片
                if (File.Exists(tempImagePath))
                {
                    // Sizes are converted from pixels to points, the unit Shapes.AddPicture uses.
                    float fImgHeight = (float)UnitHelper.Px2Pound(height);
                    float fImgWidth = (float)UnitHelper.Px2Pound(width);
                    float fLeft = Convert.ToSingle(targetCell.Left) + 1f;
                    // The +1 offsets place the picture just inside the cell's top-left corner.
                    // AddPicture gets LinkToFile false and SaveWithDocument true, so the picture
                    // is embedded in the workbook and survives deletion of the temporary file.
                    float fTop = Convert.ToSingle(targetCell.Top) + 1f;
                    // 4.插入图片，插入后显示的大小，可能会变大
                    Excel.Shape newShape = ws.Shapes.AddPicture(tempImagePath, MsoTriState.msoFalse, MsoTriState.msoTrue,
                                                            fLeft, fTop, fImgWidth, fImgHeight);
                    // ScreenUpdating is turned back on in the finally block below, even if
                    // something throws.
                    GLB.XlApp.Application.ScreenUpdating = false;
                    try
                    {
                        if (newShape != null)
                        {
                            double fRcRow, fRcCol;
                            //5.单元格的显示大小也修正为与插入的图片大小一致
                            fRcRow = Convert.ToDouble(newShape.Height + 2);
                            // Row height is the shape height in points plus 2; column width is the
                            // shape width converted to Excel's column-width unit, plus 2. Whole
                            // rows and columns of the target are resized, so other cells on them
                            // change too.
                            fRcCol = Convert.ToDouble(UnitHelper.Pound2ColumnWidth(newShape.Width) + 2);
                            targetCell.EntireRow.RowHeight = fRcRow;
                            targetCell.EntireColumn.ColumnWidth = fRcCol;
                            // 6.设置图片位置模式，使其随单元格移动和缩放
                            newShape.Placement = XlPlacement.xlMoveAndSize;
                            Marshal.ReleaseComObject(newShape);
                        }
                    }
                    finally
                    {
                        GLB.XlApp.Application.ScreenUpdating = true;
                    }
                }
                else
                {
                    return ExcelError.ExcelErrorValue; 
                }
                // "OK" is only the value shown in the calling cell; the inserted picture is the
                // real output.
                return "OK";
            }
            catch (Exception)
            {
                // Any other exception, including a failed size conversion or a COM failure, gives
                // #VALUE!.
                return ExcelError.ExcelErrorValue;
            }
            finally
            {
                // 7. 清理临时文件
                if (!string.IsNullOrEmpty(tempImagePath) && File.Exists(tempImagePath))
                {
                    // Errors while deleting are ignored, so cleanup cannot replace the function's
                    // return value.
                    try { File.Delete(tempImagePath); }
                    catch { }
                }
            }
        }

        // 辅助函数：根据类型生成图片
        private static Image GenerateBarcodeImage(string txt, int codeType, int width, int height)
        {
            // Codes 0 to 7 select QR code, PDF417, Data Matrix, Aztec, Code 128, Code 39, EAN-8
            // and EAN-13, with width and height passed straight through. Data Matrix uses
            // FORCE_NONE, so no square or rectangular symbol shape is forced.
            switch (codeType)
            {
                case 0: return QrCoder.GenerateQrcode(txt, width, height);
                case 1: return QrCoder.GeneratePDF417(txt, width, height);
                case 2: return QrCoder.GenerateDataMatrix(txt, width, height, ZXing.Datamatrix.Encoder.SymbolShapeHint.FORCE_NONE);
                case 3: return QrCoder.Encode_AZTEC(txt, width, height);
                case 4: return QrCoder.Encode_Code_128(txt, width, height);
                case 5: return QrCoder.Encode_Code_39(txt, width, height);
                case 6: return QrCoder.Encode_EAN_8(txt, width, height);
                case 7: return QrCoder.Encode_EAN_13(txt, width, height);
                default: return null; // 不支持的类型
            }
        }
    }
}
