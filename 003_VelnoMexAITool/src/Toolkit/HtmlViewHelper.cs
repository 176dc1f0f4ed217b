using System;
using System.IO;
using Microsoft.Office.Interop.Excel;

namespace VelnoMex.AI.Toolkit
{
    public static class HtmlViewHelper
    {
        /// <summary>
        /// Puts the saved HTML report on the sheet over the target range: a box of the given size naming the
        /// report, and a link to the file in the range's first cell, which opens it in the browser.
        /// </summary>
        public static void InsertHtmlViewer(Range targetRange, string htmlPath, double width, double height)
        {
            Worksheet sheet = targetRange.Worksheet;
            string title = Path.GetFileNameWithoutExtension(htmlPath);
            Shape box = sheet.Shapes.AddTextbox(1, System.Convert.ToSingle(targetRange.Left), System.Convert.ToSingle(targetRange.Top), (float)width, (float)height);
            box.Name = title;
            box.TextFrame2.TextRange.Text = title;
            sheet.Hyperlinks.Add(targetRange.Cells[1, 1], htmlPath, TextToDisplay: title);
        }

        /// <summary>
        /// True when a web message's source is the local page at htmlPath; a source that is no file or
        /// cannot be read as a path is not.
        /// </summary>
        public static bool IsPage(string source, string htmlPath)
        {
            try
            {
                Uri uri;
                return Uri.TryCreate(source, UriKind.Absolute, out uri) && uri.IsFile
                    && string.Equals(Path.GetFullPath(uri.LocalPath), Path.GetFullPath(htmlPath), StringComparison.OrdinalIgnoreCase);
            }
            catch
            {
                return false;
            }
        }
    }
}
