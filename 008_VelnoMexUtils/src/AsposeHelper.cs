/*
 * Wraps Aspose.Cells, Words, PDF and Imaging for workbook tasks: setting licenses once, opening
 * workbooks, listing sheet names, finding blank cells and rewriting embedded pictures. Every Cells
 * helper calls SetCellsLicense first, so callers need no setup order. The static flags and license
 * objects are shared by all callers in the process. Picture work flows from ProcessPic. For each
 * picture it picks CompressPic (re-render at a given resolution) or GetPicStream (re-render in the
 * picture's own format). It then hands the stream to ReplacePic, which swaps only the image data
 * and keeps the picture object in place.
 */
using VelnoMex.Constant;
using System;
using System.Collections.Generic;
using Aspose.Cells;
using System.IO;
using System.Drawing.Imaging;
using Aspose.Cells.Rendering;
using Aspose.Cells.Drawing;
using System.Windows.Forms;

namespace VelnoMex.Utils
{
    public partial class AsposeHelper
    {
        /// <summary>
        /// Each product has one flag that records that SetLicense returned. The flag is set after
        /// the call, so a SetLicense that throws leaves it false and the next call tries again.
        /// </summary>
        private static bool isSetCellsLicense = false;
        private static bool isSetWordLicense = false;
        private static bool isSetPDFLicense = false;
        private static bool isSetImagingLicense = false;

        /// <summary>
        /// The license objects are held in public static fields, so the whole process shares them.
        /// </summary>
        public static Aspose.Cells.License asposeExcelLic = new License();
        public static Aspose.Words.License asposeWordLic = new Aspose.Words.License();
        public static Aspose.Pdf.License asposePDFLic = new Aspose.Pdf.License();
        public static Aspose.Imaging.License asposeImagingLic = new Aspose.Imaging.License();

        /// <summary>
        /// Sets the Cells license on the first successful call; later calls return at once. The
        /// Word, PDF and Imaging setters follow the same pattern, each with its own flag and
        /// license object.
        /// </summary>
        public static void SetCellsLicense()
        {
            if (!isSetCellsLicense)
            {
                asposeExcelLic.SetLicense("Aspose.Total.lic");
                isSetCellsLicense = true;
            }
        }

        public static void SetWordLicense()
        {
            if (!isSetWordLicense)
            {
                asposeWordLic.SetLicense("Aspose.Total.lic");
                isSetWordLicense = true;
            }
        }

        public static void SetPDFLicense()
        {
            if (!isSetPDFLicense)
            {
                asposePDFLic.SetLicense("Aspose.Total.lic");
                isSetPDFLicense = true;
            }
        }

        public static void SetImagingLicence()
        {
            if (!isSetImagingLicense)
            {
                asposeImagingLic.SetLicense("Aspose.Total.lic");
                isSetImagingLicense = true;
            }
        }

        /// <summary>
        /// Starts a new thread that sets the Cells, Words and PDF licenses, and returns without
        /// waiting. The Imaging license is set only by SetImagingLicence.
        /// </summary>
        public static void SetAsposeAllLic()
        {
            System.Threading.Thread Th = new System.Threading.Thread(SetAsposeLicenseTHread);
            Th.Start();
        }

        private static void SetAsposeLicenseTHread()
        {
            SetCellsLicense();
            SetWordLicense();
            SetPDFLicense();
        }

        /// <summary>
        /// Loads the whole workbook from filePath and returns its sheet names in workbook order.
        /// Errors from the Workbook constructor reach the caller.
        /// </summary>
        public static List<string> GetExcelSheetNames(string filePath)
        {
            SetCellsLicense();
            List<string> sheetList = new List<string>();
            Workbook mWorkbook = new Workbook(filePath);
            foreach (Worksheet ws in mWorkbook.Worksheets)
                sheetList.Add(ws.Name);

            return sheetList;
        }

        /// <summary>
        /// Returns the workbook, or null if loading fails; load errors are logged with the path and
        /// not rethrown. A .csv file is read as text with multi-encoding detection, and pwd is
        /// ignored for it. Other files open directly when pwd is empty, or with pwd as the load
        /// password otherwise.
        /// </summary>
        public static Aspose.Cells.Workbook OpenWb(string wbFp, string pwd = "")
        {
            SetCellsLicense();
            Workbook wb = null;
            try
            {
                if (System.IO.Path.GetExtension(wbFp).ToLower() == ".csv")
                {
                    TxtLoadOptions opt = new TxtLoadOptions();
                    opt.IsMultiEncoded = true;
                    wb = new Workbook(wbFp, opt);

                }
                else if (pwd == "")
                {
                    wb = new Workbook(wbFp);
                }

                // wb is still null here only for a non-CSV file with a non-empty password.
                if (wb == null && pwd != "")
                {
                    LoadOptions loadOptions = new LoadOptions();
                    loadOptions.Password = pwd;
                    wb = new Workbook(wbFp, loadOptions);
                    if (wb != null)
                    {
                        return wb;
                    }
                }
            }
            catch (Exception ex)
            {
                Log.Err("AsposeOpenFile " + wbFp + " Error:" + ex.Message);
            }
            return wb;

        }

        /// <summary>
        /// Returns "SheetName!CellName" entries, such as "Data!B4", for cells in the used range
        /// whose string value is null, empty or whitespace.
        /// </summary>
        public static List<String> GetBlankCell(Worksheet ws)
        {
            SetCellsLicense();
            List<String> res = new List<string>();
            Range range = GetUsedRange(ws, false);
            CellArea area = new CellArea();
            area.StartRow = range.FirstRow;
            area.StartColumn = range.FirstColumn;
            // End indices are inclusive: first plus count, less one.
            area.EndRow = range.FirstRow + range.RowCount - 1;
            area.EndColumn = range.FirstColumn + range.ColumnCount - 1;
            // The search covers only the used-range area, runs forward and compares cell values
            // rather than formulas.
            FindOptions findOptions = new FindOptions();
            findOptions.LookAtType = LookAtType.Contains;
            findOptions.LookInType = LookInType.Values;
            findOptions.SearchBackward = false;
            findOptions.SetRange(area);
            // First pass: find cells that contain a space, and keep a match only if its whole
            // value is whitespace, so "a b" is skipped. Passing the last hit as the start makes
            // Find continue after it, until it returns null.
            Cell c = ws.Cells.Find(" ", null, findOptions);
            while (c != null)
            {
                if (string.IsNullOrWhiteSpace(c.StringValue))
                {
                    string tmp = ws.Name + "!" + c.Name;
                    res.Add(tmp);
                }
                c = ws.Cells.Find(" ", c, findOptions);
            }
            // Second pass: cells whose entire content matches the empty string, using the same
            // area and direction.
            findOptions.LookAtType = LookAtType.EntireContent;
            c = ws.Cells.Find("", null, findOptions);
            while (c != null)
            {
                if (string.IsNullOrWhiteSpace(c.StringValue))
                {
                    string tmp = ws.Name + "!" + c.Name;
                    res.Add(tmp);
                }
                c = ws.Cells.Find("", c, findOptions);
            }
            return res;
        }

        /// <summary>
        /// Opens the file, processes the pictures in every sheet, and saves back to the same path,
        /// overwriting it.
        /// </summary>
        public static void ProcessPic(String fn, String Dtype, int zipdpi)
        {
            SetCellsLicense();
            Aspose.Cells.Workbook wb = new Aspose.Cells.Workbook(fn);
            ProcessPic(ref wb, Dtype, zipdpi);
            wb.Save(fn);

        }

        /// <summary>
        /// Dtype is read as a set of flag characters. '2' re-renders each picture at zipdpi and
        /// zeroes its crop values. '3' re-renders any picture that still has a crop and then zeroes
        /// the crop values. With "23" both run, but after '2' every crop is already zero, so '3'
        /// finds nothing to do. Other characters, including '1', have no effect in this overload.
        /// </summary>
        public static void ProcessPic(ref Aspose.Cells.Workbook wb, String Dtype, int zipdpi)
        {
            SetCellsLicense();
            MemoryStream ms;
            foreach (Worksheet ws in wb.Worksheets)
            {
                int pics = ws.Pictures.Count;

                // Pictures are visited from the last index down to 0.
                for (int i = pics - 1; i >= 0; i--)
                {
                    Picture pic = ws.Pictures[i];
                    if (Dtype.Contains("2"))
                    {
                        ms = CompressPic(pic, zipdpi);
                        ReplacePic(pic, ms);
                        if (pic.FormatPicture != null)
                        {
                            pic.FormatPicture.LeftCrop = 0;
                            pic.FormatPicture.RightCrop = 0;
                            pic.FormatPicture.TopCrop = 0;
                            pic.FormatPicture.BottomCrop = 0;
                        }
                    }
                    if (Dtype.Contains("3"))
                    {
                        if (pic.FormatPicture != null)
                        {
                            // The non-short-circuit | evaluates all four crop values; a non-zero
                            // value on any side triggers the re-render.
                            if (pic.FormatPicture.LeftCrop != 0 | pic.FormatPicture.TopCrop != 0 | pic.FormatPicture.RightCrop != 0 | pic.FormatPicture.BottomCrop != 0)
                            {
                                ms = GetPicStream(pic);
                                ReplacePic(pic, ms);
                                pic.FormatPicture.LeftCrop = 0;
                                pic.FormatPicture.RightCrop = 0;
                                pic.FormatPicture.TopCrop = 0;
                                pic.FormatPicture.BottomCrop = 0;
                            }
                        }

                    }
                }
            }
        }

        /// <summary>
        /// Uses the same flags as the workbook overload, but for one sheet. It adds '1', which
        /// removes every picture from the sheet and returns before any other flag is checked. Here
        /// '2' only compresses and leaves crop values as they are.
        /// </summary>
        public static void ProcessPic(ref Aspose.Cells.Worksheet ws, String Dtype, int zipdpi)
        {
            SetCellsLicense();
            if (Dtype.Contains("1"))
            {
                ws.Pictures.Clear();
                return;
            }
            MemoryStream ms;

            int pics = ws.Pictures.Count;

            for (int i = pics - 1; i >= 0; i--)
            {
                Picture pic = ws.Pictures[i];
                if (Dtype.Contains("2"))
                {
                    ms = CompressPic(pic, zipdpi);
                    ReplacePic(pic, ms);
                }
                if (Dtype.Contains("3"))
                {
                    if (pic.FormatPicture != null)
                    {
                        if (pic.FormatPicture.LeftCrop != 0 | pic.FormatPicture.TopCrop != 0 | pic.FormatPicture.RightCrop != 0 | pic.FormatPicture.BottomCrop != 0)
                        {
                            ms = GetPicStream(pic);
                            ReplacePic(pic, ms);
                            pic.FormatPicture.LeftCrop = 0;
                            pic.FormatPicture.RightCrop = 0;
                            pic.FormatPicture.TopCrop = 0;
                            pic.FormatPicture.BottomCrop = 0;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Renders the picture into a new stream in its own image type, at ppi in both directions.
        /// The returned stream is not disposed here.
        /// </summary>
        public static MemoryStream CompressPic(Picture pic, int ppi)
        {
            SetCellsLicense();
            ImageOrPrintOptions imgOption = new ImageOrPrintOptions();
            imgOption.ImageType = pic.ImageType;
            imgOption.HorizontalResolution = ppi;
            imgOption.VerticalResolution = ppi;
            MemoryStream ms = new MemoryStream();
            pic.ToImage(ms, imgOption);
            return ms;
        }

        /// <summary>
        /// Maps the Aspose image type to the matching System.Drawing format, so the picture is
        /// re-rendered in that format. Any type not listed falls back to JPEG.
        /// </summary>
        public static MemoryStream GetPicStream(Picture pic)
        {
            SetCellsLicense();
            MemoryStream ms = new MemoryStream();
            ImageFormat imgf;
            switch (pic.ImageType)
            {
                case ImageType.Bmp:
                    imgf = ImageFormat.Bmp;
                    break;
                case ImageType.Gif:
                    imgf = ImageFormat.Gif;
                    break;
                case ImageType.Jpeg:
                    imgf = ImageFormat.Jpeg;
                    break;
                case ImageType.Emf:
                    imgf = ImageFormat.Emf;
                    break;
                case ImageType.Wmf:
                    imgf = ImageFormat.Wmf;
                    break;
                case ImageType.Png:
                    imgf = ImageFormat.Png;
                    break;
                case ImageType.Tiff:
                    imgf = ImageFormat.Tiff;
                    break;
                default:
                    imgf = ImageFormat.Jpeg;
                    break;
            }

            pic.ToImage(ms, imgf);
            return ms;
        }

        /// <summary>
        /// Swaps the image bytes of pic. It adds a temporary picture from the stream at row 1,
        /// column 1, copies its Data into pic, then removes the temporary picture. Only Data is
        /// assigned, so pic keeps its other settings.
        /// </summary>
        public static void ReplacePic(Picture pic, MemoryStream imageStream)
        {
            SetCellsLicense();
            //Remember, the new picture will be added to this.
            Worksheet ws = pic.Worksheet;
            int index = ws.Pictures.Add(1, 1, imageStream);
            pic.Data = ws.Pictures[index].Data;
            ws.Pictures.RemoveAt(index);
        }

        /// <summary>
        /// Copies wb into a new workbook and prunes unused styles there, which leaves wb's own
        /// style pool untouched. The loop then collects the names of wb's pooled styles that have
        /// no named style in the pruned copy.
        /// </summary>
        public static void DelDupStyle(Aspose.Cells.Workbook wb)
        {
            SetCellsLicense();
            Aspose.Cells.Workbook wb2 = new Aspose.Cells.Workbook();

            wb2.Copy(wb);
            wb2.RemoveUnusedStyles();
            int preCnt = wb.CountOfStylesInPool;
            int afterCnt = wb2.CountOfStylesInPool;
            List<string> styleList = new List<string>();
            Style stylePre;

            for (int i = 0; i <= preCnt - 1; i++)
            {
                stylePre = wb.GetStyleInPool(i);
                if ((wb2.GetNamedStyle(stylePre.Name) == null))
                {
                    styleList.Add(stylePre.Name);
                }
            }
        }
    }
}
