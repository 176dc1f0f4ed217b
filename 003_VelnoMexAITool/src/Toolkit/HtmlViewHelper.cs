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
    }
}
