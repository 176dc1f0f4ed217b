/*
 * Produces barcode and 2D-code images with ZXing.Net's BarcodeWriter and reads them back with
 * BarcodeReader. Each generator builds a fresh writer and options object per call, sets the width,
 * the height and a margin of 1, and returns a new Bitmap for the caller to dispose. No state is
 * shared between calls. The QR-with-logo path encodes to a BitMatrix first so it can measure the
 * symbol and paint a centred logo over it. DataMatrix generation uses an ISO-8859-1 round trip to
 * decide whether UTF-8 mode is needed. Decode accepts exactly the eight formats this class writes.
 */
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Imaging;
using System.Text;
using ZXing;
using ZXing.Common;
using ZXing.Datamatrix;
using ZXing.Datamatrix.Encoder;
using ZXing.QrCode;
using ZXing.Rendering;

namespace VelnoMex.Utils.QrCodeZXingNs
{
    public class QrCoder
    {
        /// <summary>
        /// QrCode 二维码生成
        /// 逻辑说明：使用ZXing库生成QrCode二维码，支持UTF-8编码和自定义宽高
        /// </summary>
        public static Bitmap GenerateQrcode(string text, int width, int height)
        {
            // Uses the default renderer, so output is black on white. With ECI disabled, the UTF-8
            // bytes are encoded without an ECI marker, and readers must pick the character set
            // themselves.
            var barcodeWriter = new ZXing.BarcodeWriter();
            barcodeWriter.Format = ZXing.BarcodeFormat.QR_CODE; //二维码
            QrCodeEncodingOptions options = new ZXing.QrCode.QrCodeEncodingOptions
            {
                DisableECI = true,//设置内容编码
                CharacterSet = "UTF-8",  //设置二维码的宽度和高度
                Width = width,
                Height = height,
                Margin = 1//设置二维码的边距,单位不是固定像素,1 <= Margin <12
            };
            barcodeWriter.Options = options;
            return barcodeWriter.Write(text);
        }

        /// <summary>
        /// QrCode 二维码生成
        /// 逻辑说明：使用ZXing库生成QrCode二维码，支持纠错级别、前景色、背景色设置，支持添加Logo图片
        /// </summary>
        public static Bitmap GenerateQrcode(string text, Bitmap logo, int width, int height, ZXing.QrCode.Internal.ErrorCorrectionLevel errCorrectLvl, Color bg, Color fg)
        {
            // A null logo takes the coloured path with the caller's error-correction level. A
            // non-null logo ignores errCorrectLvl and always uses level H, which keeps the most
            // redundancy so the covered centre can still be read.
            if (logo == null)
                return GenerateQrcode(text, width, height, errCorrectLvl, bg, fg);
            else
                return GenerateQrcodeLogo(text, logo, width, height, bg, fg);
        }

        /// <summary>
        /// QrCode 二维码生成
        /// 逻辑说明：使用ZXing库生成QrCode二维码，支持UTF-8编码、纠错级别、前景色、背景色设置
        /// </summary>
        private static Bitmap GenerateQrcode(string text, int width, int height, ZXing.QrCode.Internal.ErrorCorrectionLevel errCorrectLvl, Color bg, Color fg)
        {
            var barcodeWriter = new ZXing.BarcodeWriter();

            barcodeWriter.Format = ZXing.BarcodeFormat.QR_CODE; //二维码
            QrCodeEncodingOptions options = new ZXing.QrCode.QrCodeEncodingOptions
            {
                DisableECI = true,//设置内容编码
                CharacterSet = "UTF-8",  //设置二维码的宽度和高度
                Width = width,
                Height = height,
                Margin = 1//设置二维码的边距,单位不是固定像素,1 <= Margin <12
            };
            options.ErrorCorrection = errCorrectLvl;
            // BitmapRenderer paints set modules in fg and the rest in bg. Contrast between the two
            // is left to the caller.
            barcodeWriter.Renderer = new BitmapRenderer { Background = bg, Foreground = fg };
            barcodeWriter.Options = options;
            return barcodeWriter.Write(text);
        }

        /// <summary>
        /// QrCode 二维码logo生成
        /// 逻辑说明：生成带Logo的QrCode二维码，Logo尺寸不超过二维码的1/3
        /// </summary>
        private static Bitmap GenerateQrcodeLogo(string text, Bitmap logo, int width, int height, Color bg, Color fg)
        {
            // MultiFormatWriter returns the bare BitMatrix, so the dark-module bounds can be
            // measured before the logo is placed. The hints repeat UTF-8 and margin 1 and fix
            // error correction at H.
            MultiFormatWriter writer = new MultiFormatWriter();

            Dictionary<EncodeHintType, object> hints = new Dictionary<EncodeHintType, object>();
            hints.Add(EncodeHintType.CHARACTER_SET, "UTF-8");
            hints.Add(EncodeHintType.ERROR_CORRECTION, ZXing.QrCode.Internal.ErrorCorrectionLevel.H);
            hints.Add(EncodeHintType.MARGIN, 1);
            ZXing.Common.BitMatrix bitMatrix = writer.encode(text, ZXing.BarcodeFormat.QR_CODE, width, height, hints);
            ZXing.BarcodeWriter bw = new ZXing.BarcodeWriter();
            bw.Renderer = new BitmapRenderer { Background = bg, Foreground = fg };
            Bitmap map = bw.Write(bitMatrix);

            // getEnclosingRectangle returns the left, top, width and height of the dark modules.
            // Only the width and height are used here, to size the logo.
            int[] rectangle = bitMatrix.getEnclosingRectangle();
            //logo在二维码图片中的像素大小
            int carryLogoWidth = System.Math.Min((int)System.Math.Round((double)rectangle[2] / 3), logo.Width);
            int carryLogoHeight = System.Math.Min((int)System.Math.Round((double)rectangle[3] / 3), logo.Height);
            //logo在图片中的位置
            int carryLogoStartX = (int)System.Math.Round((double)(map.Width - carryLogoWidth) / 2);
            int carryLogoStartY = (int)System.Math.Round((double)(map.Height - carryLogoHeight) / 2);
            //生成logo图形
            Bitmap newMap = new Bitmap(map.Width, map.Height, PixelFormat.Format32bppArgb);
            using (Graphics g = Graphics.FromImage(newMap))
            {
                g.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic;
                g.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighQuality;
                g.CompositingQuality = System.Drawing.Drawing2D.CompositingQuality.HighQuality;
                // The rendered map is drawn at its own size, the size of newMap and of the logo
                // position.
                g.DrawImage(map, 0, 0, map.Width, map.Height);
                //清空logo所占二维码上的位置
                g.FillRectangle(Brushes.White, carryLogoStartX, carryLogoStartY, carryLogoWidth, carryLogoHeight);
                // The fill above clears the logo area to white whatever bg is, so transparent logo
                // pixels show white rather than the chosen background. The logo is then stretched
                // to the capped size.
                g.DrawImage(logo, carryLogoStartX, carryLogoStartY, carryLogoWidth, carryLogoHeight);
            }
            // Only the intermediate map is disposed here. newMap goes to the caller, who owns it.
            map.Dispose();
            return newMap;
        }

        /// <summary>
        /// PDF417 条码生成
        /// 逻辑说明：使用ZXing库生成PDF417格式的条形码
        /// </summary>
        public static Bitmap GeneratePDF417(string content, int width, int height)
        {
            var barcodeWriter = new ZXing.BarcodeWriter();
            // PDF417 reuses QrCodeEncodingOptions for its width, height, margin and character-set
            // settings. No error-correction level is set here.
            barcodeWriter.Format = ZXing.BarcodeFormat.PDF_417; //二维码
            QrCodeEncodingOptions options = new ZXing.QrCode.QrCodeEncodingOptions
            {
                DisableECI = true,//设置内容编码
                CharacterSet = "UTF-8",  //设置二维码的宽度和高度
                Width = width,
                Height = height,
                Margin = 1//设置二维码的边距,单位不是固定像素
            };
            barcodeWriter.Options = options;
            return barcodeWriter.Write(content);
        }

        /// <summary>
        /// DataMatrix 维码生成（矩阵条形码）
        /// 逻辑说明：使用ZXing库生成DataMatrix格式的条形码，支持符号形状设置
        /// </summary>
        public static Bitmap GenerateDataMatrix(string content, int width, int height, SymbolShapeHint shp)
        {
            ZXing.Datamatrix.DatamatrixEncodingOptions optons = new ZXing.Datamatrix.DatamatrixEncodingOptions();
            optons.Height = height;
            optons.Width = width;
            optons.Margin = 1;
            optons.PureBarcode = false;
            optons.SymbolShape = shp;
            
            var barcodeWriter = new ZXing.BarcodeWriter();
            barcodeWriter.Format = ZXing.BarcodeFormat.DATA_MATRIX;
            barcodeWriter.Options = optons;
            // Content is converted to ISO-8859-1 first. Characters outside that set cannot be
            // represented in it, so such content is written as it is, in UTF-8 under an ECI.
            string enText = ConvertToISO88591Encoding(content);
            // The converted text serves only as a test, because characters outside ISO-8859-1 come
            // back as '?'. For example, "A中" becomes "A?" and switches to UTF-8 mode, while "Añ"
            // comes back unchanged and is written as it is.
            if (enText != content)
            {
                // The writer already holds this same options instance, so setting these properties
                // after the assignment above still takes effect on Write.
                optons.CompactEncoding = true;
                optons.CharacterSet = "UTF-8";
                enText = content;
            }
            return barcodeWriter.Write(enText);
        }

        /// <summary>
        /// AZTEC 维码生成
        /// 逻辑说明：使用ZXing库生成AZTEC格式的条形码，支持UTF-8编码
        /// </summary>
        public static Bitmap Encode_AZTEC(string content, int width, int height)
        {
            // Aztec options carry their own Hints dictionary, and the CHARACTER_SET entry there
            // asks the encoder to encode the content as UTF-8.
            ZXing.Aztec.AztecEncodingOptions optons = new ZXing.Aztec.AztecEncodingOptions();
            optons.Width = width;
            optons.Height = height;
            optons.Margin = 1;
            optons.Hints.Add(EncodeHintType.CHARACTER_SET, "UTF-8");

            var barcodeWriter = new ZXing.BarcodeWriter();
            barcodeWriter.Options = optons;
            barcodeWriter.Format = ZXing.BarcodeFormat.AZTEC;
            Bitmap bitmap = barcodeWriter.Write(content);//ZXing.BarcodeWriter
            return bitmap;
        }

        /// <summary>
        /// Code 39 码生成
        /// 逻辑说明：使用ZXing库生成Code 39格式的条形码
        /// </summary>
        public static Bitmap GenerateBarCode(string text, int width, int height)
        {
            // Sets no character set, unlike Encode_Code_39, which writes the same format with a
            // UTF-8 hint.
            var barcodeWriter = new ZXing.BarcodeWriter();
            barcodeWriter.Format = ZXing.BarcodeFormat.CODE_39;
            EncodingOptions options = new ZXing.Common.EncodingOptions
            {
                Width = width,
                Height = height,
                Margin = 1
            };
            barcodeWriter.Options = options;
            return barcodeWriter.Write(text);
        }

        /// <summary>
        /// 编码生成 CODE128
        /// 逻辑说明：使用ZXing库生成Code 128格式的条形码，支持UTF-8编码
        /// </summary>
        public static Bitmap Encode_Code_128(string content, int width, int height)
        {
            // Code 128 has its own options type, and only the shared width, height, margin and
            // UTF-8 hint are set on it.
            ZXing.OneD.Code128EncodingOptions optons = new ZXing.OneD.Code128EncodingOptions();
            optons.Width = width;
            optons.Height = height;
            optons.Margin = 1;
            optons.Hints.Add(EncodeHintType.CHARACTER_SET, "UTF-8");//解决中文乱码

            var barcodeWriter = new ZXing.BarcodeWriter();
            barcodeWriter.Options = optons;
            barcodeWriter.Format = ZXing.BarcodeFormat.CODE_128;
            Bitmap bitmap = barcodeWriter.Write(content);//ZXing.BarcodeWriter
            return bitmap;
        }

        /// <summary>
        /// 编码生成 CODE39
        /// 逻辑说明：使用ZXing库生成Code 39格式的条形码，支持UTF-8编码
        /// </summary>
        public static Bitmap Encode_Code_39(string content, int width, int height)
        {
            ZXing.Common.EncodingOptions optons = new ZXing.Common.EncodingOptions();
            optons.Width = width;
            optons.Height = height;
            optons.Margin = 1;
            optons.Hints.Add(EncodeHintType.CHARACTER_SET, "UTF-8");//解决中文乱码

            var barcodeWriter = new ZXing.BarcodeWriter();
            barcodeWriter.Options = optons;
            barcodeWriter.Format = ZXing.BarcodeFormat.CODE_39;
            Bitmap bitmap = barcodeWriter.Write(content);//ZXing.BarcodeWriter
            return bitmap;
        }

        /// <summary>
        /// 编码生成 EAN_8
        /// 逻辑说明：使用ZXing库生成EAN-8格式的条形码，支持UTF-8编码
        /// </summary>
        public static Bitmap Encode_EAN_8(string content, int width, int height)
        {
            // EAN-8 symbols carry digits only, so the UTF-8 hint does not widen what can be
            // encoded.
            ZXing.Common.EncodingOptions optons = new ZXing.Common.EncodingOptions();
            optons.Width = width;
            optons.Height = height;
            optons.Margin = 1;
            optons.Hints.Add(EncodeHintType.CHARACTER_SET, "UTF-8");//解决中文乱码

            var barcodeWriter = new ZXing.BarcodeWriter();
            barcodeWriter.Options = optons;
            barcodeWriter.Format = ZXing.BarcodeFormat.EAN_8;
            Bitmap bitmap = barcodeWriter.Write(content);//ZXing.BarcodeWriter
            return bitmap;
        }

        /// <summary>
        /// 编码生成 EAN_13
        /// 逻辑说明：使用ZXing库生成EAN-13格式的条形码，支持UTF-8编码
        /// </summary>
        public static Bitmap Encode_EAN_13(string content, int width, int height)
        {
            // EAN-13 likewise carries digits only, and the content must fit that format for Write
            // to succeed.
            ZXing.Common.EncodingOptions optons = new ZXing.Common.EncodingOptions();
            optons.Width = width;
            optons.Height = height;
            optons.Margin = 1;
            optons.Hints.Add(EncodeHintType.CHARACTER_SET, "UTF-8");//解决中文乱码

            var barcodeWriter = new ZXing.BarcodeWriter();
            barcodeWriter.Options = optons;
            barcodeWriter.Format = ZXing.BarcodeFormat.EAN_13;
            Bitmap bitmap = barcodeWriter.Write(content);//ZXing.BarcodeWriter
            return bitmap;
        }

        /// <summary>
        /// 从图片中解析出信息
        /// 逻辑说明：使用ZXing库解码图片中的条形码或二维码信息
        /// </summary>
        public static string Decode(Bitmap bm)
        {
            // Limiting PossibleFormats to the eight formats this class writes keeps the reader
            // from trying any others.
            ZXing.Common.DecodingOptions opts = new ZXing.Common.DecodingOptions();
            opts.PossibleFormats = new List<ZXing.BarcodeFormat>() {
                ZXing.BarcodeFormat.QR_CODE,
                ZXing.BarcodeFormat.DATA_MATRIX,
                ZXing.BarcodeFormat.PDF_417,
                ZXing.BarcodeFormat.AZTEC,
                ZXing.BarcodeFormat.CODE_128,
                ZXing.BarcodeFormat.CODE_39,
                ZXing.BarcodeFormat.EAN_8,
                ZXing.BarcodeFormat.EAN_13
            };
            opts.CharacterSet = "UTF-8";  //设置编码UTF-8，解决乱码问题
            ZXing.BarcodeReader barcodeReader = new ZXing.BarcodeReader();
            barcodeReader.Options = opts;
            ZXing.Result result = barcodeReader.Decode(bm);
            // When no code is found the method returns "" rather than null, so callers cannot tell
            // a missing code from an empty payload.
            if (result != null)
            {
                return result.Text;
            }
            return "";
        }

        /// <summary>
        /// byte[]数组转换为ISO88591Encoding
        /// 逻辑说明：将UTF-8编码的字符串转换为ISO-8859-1编码
        /// </summary>
        private static string ConvertToISO88591Encoding(string srcString)
        {
            // Encoding.Convert decodes the UTF-8 bytes and re-encodes them as ISO-8859-1, where
            // each character above U+00FF becomes '?' through the default replacement fallback.
            // Decoding the result gives one char per byte.
            string retStr;
            Encoding srcEncode = Encoding.GetEncoding("UTF-8");
            Encoding dstEncode = Encoding.GetEncoding("ISO-8859-1");
            var srcBytes = srcEncode.GetBytes(srcString);
            var dstBytes = System.Text.Encoding.Convert(srcEncode, dstEncode, srcBytes);
            var dstChars = new char[dstEncode.GetCharCount(dstBytes, 0, dstBytes.Length)];
            dstEncode.GetChars(dstBytes, 0, dstBytes.Length, dstChars, 0);
            retStr = new string(dstChars);
            return retStr;
        }

        /// <summary>
        /// 转换为目标编码
        /// 逻辑说明：将ISO-8859-1编码的字符串转换为目标编码
        /// </summary>
        private static string ConvertISO88591ToEncoding(string srcString, Encoding dstEncode)
        {
            string retStr;
            // The Latin-1 bytes are re-encoded with dstEncode and then decoded with that same
            // encoding. The result therefore matches the input except for characters dstEncode
            // cannot represent, which its fallback replaces. Characters above U+00FF were already
            // '?' after GetBytes.
            Encoding srcEncode = Encoding.GetEncoding("ISO-8859-1");
            var srcBytes = srcEncode.GetBytes(srcString);
            var dstBytes = System.Text.Encoding.Convert(srcEncode, dstEncode, srcBytes);
            var dstChars = new char[dstEncode.GetCharCount(dstBytes, 0, dstBytes.Length)];
            dstEncode.GetChars(dstBytes, 0, dstBytes.Length, dstChars, 0);
            retStr = new string(dstChars);
            return retStr;
        }

        /// <summary>
        /// 删除白边的条码
        /// 逻辑说明：删除生成的条码图片边缘的白边，使条码更加紧凑
        /// </summary>
        private static ZXing.Common.BitMatrix DeleteWhite(ZXing.Common.BitMatrix matrix)
        {
            // rec holds the left, top, width and height of the set bits. The result matrix is one
            // column and one row larger than that width and height.
            int[] rec = matrix.getEnclosingRectangle();
            int resWidth = rec[2] + 1;
            int resHeight = rec[3] + 1;

            ZXing.Common.BitMatrix resMatrix = new ZXing.Common.BitMatrix(resWidth, resHeight);
            resMatrix.clear();
            // Bits are shifted by left and top so the symbol starts at the origin. With rec = {4,
            // 4, 21, 21}, the result is 22 by 22 and source bit (4, 4) lands at (0, 0).
            for (int i = 0; i < resWidth; i++)
            {
                for (int j = 0; j < resHeight; j++)
                {
                    if (matrix[i + rec[0], j + rec[1]])
                        resMatrix[i, j] = true;
                }
            }
            return resMatrix;
        }
    }
}
