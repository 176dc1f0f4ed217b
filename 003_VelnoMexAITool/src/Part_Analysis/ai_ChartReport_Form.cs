/*
 * Builds an Excel-hosted dialog that sends worksheet data and a free-text request to a remote
 * analysis endpoint, then opens or embeds the returned HTML report. The single-sheet tab reads one
 * contiguous range, and the multi-sheet tab reads the areas the user collected in the list view.
 * Both tabs follow the same path: validate the inputs, read the cells into JSON on the UI thread,
 * run a blocking HTTP call on a pool thread, save the answer as an HTML file, then hand the file
 * path to ShowReport. Text reports are wrapped in a page shell with export buttons, while chart
 * reports are saved as the page the service returned. The radio buttons and the tab choice drive
 * the sample image, and the embed check boxes show or hide the target-range pickers.
 */
using VelnoMex.AI.Toolkit;
using VelnoMex.Component;
using VelnoMex.Constant;
using VelnoMex.Utils;
using Microsoft.VisualBasic;
using NewMem;
using Newtonsoft.Json;
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Net.NetworkInformation;
using System.Text;
using System.Threading;
using System.Threading.Tasks;
using System.Windows.Forms;
using WebApi.v3.Model;
using Excel = Microsoft.Office.Interop.Excel;
using Task = System.Threading.Tasks.Task;

namespace VelnoMex.AITool.Part_Analysis
{
    public partial class AI_ChartReport_Form : MyForm
    {
        /// <summary>
        /// Built once when the type is initialised and shared by Query and QueryForChart, so both
        /// report kinds post to the same endpoint and differ only in the system prompt.
        /// </summary>
        private static readonly string url = VelnoMex.AI.Toolkit.V3Api.Url("/v3/AICommonAnalysis/AIQuery");
        private const string MessageTitle = "数据助手";

        public AI_ChartReport_Form()
        {
            InitializeComponent();
        }

        private void AI_ChartReport_Form_Load(object sender, EventArgs e)
        {
            // The range box starts from whatever is selected in Excel. The as-cast gives null when
            // the selection is not a Range.
            tbRng.Init(GLB.xlApp.Selection as Excel.Range);
            // Runs once at load so the embed pickers match the designer's unchecked boxes before
            // any CheckedChanged event fires.
            UpdateEmbedRangeVisibility();
            InitListView();
            RefreshPicture();
        }

        /// <summary>
        /// This is async void, so every failure must be caught here. The IsDisposed and Disposing
        /// checks cover the form being closed while the request is awaited.
        /// </summary>
        private async void btnOk_Click(object sender, EventArgs e)
        {
            // If preparation fails, the method returns before the try block, so the finally step
            // that shows the report never runs.
            if (!UserTask.Prepare(this.Text, this, tabControl1.SelectedTab.Text, ""))
                return;
            try
            {
                if (!NetworkInterface.GetIsNetworkAvailable())
                {
                    UserTask.ShowError("网络未连接，此功能需联网后使用", MsgBoxStyle.OkOnly, MessageTitle);
                    return;
                }
                // The certificate is fetched before the login check. It is only used if both the
                // network and login checks pass.
                string userCert = AiFuncHelper.GetUserCert();
                if (!LoginHelper.isLocalLogin())
                {
                    UserTask.ShowError("未登录，此功能需登录后使用", MsgBoxStyle.OkOnly, MessageTitle);
                    return;
                }
                await PorcessAsync(userCert);
            }
            catch (Exception ex)
            {
                if (!IsDisposed && !Disposing)
                {
                    UserTask.AddError(ex.Message);
                    Log.Err(ex.ToString());
                }
            }
            finally
            {
                // This also runs after the early returns for no network or no login, so the report
                // step follows those errors as well.
                if (!IsDisposed && !Disposing)
                {
                    ControlExtensions.UIInvoke(this, () => UserTask.ShowReport(), false);
                }
            }
        }

        private void btnExit_Click(object sender, EventArgs e)
        {
            Close();
        }

        /// <summary>
        /// Validation returns before UserTask.Start, so a rejected input never starts a task or
        /// disables the buttons.
        /// </summary>
        private async Task PorcessAsync(string userCert)
        {
            Excel.Range tar = RangeHelper.GetRangeValid(tbRng.GetRange());
            if (tar == null)
            {
                UserTask.ShowError("请选择有效区域", MsgBoxStyle.OkOnly, MessageTitle);
                return;
            }
            // Only one contiguous area is accepted. A selection made with Ctrl of two blocks is
            // rejected with the checker's own message.
            if (CheckXl.CheckIsMatch(tar, new CheckCond[] { CheckCond.MultiArea }))
            {
                UserTask.ShowError(CheckXl.CheckMsg, MsgBoxStyle.OkOnly, MessageTitle);
                return;
            }
            // True selects the plain HTML text report (Query), and false selects the chart page
            // (QueryForChart).
            bool isTxtOrChartReport = rdTxt.Checked;
            string userPrompt = rtbNeed.Text;
            if (string.IsNullOrEmpty(userPrompt))
            {
                UserTask.ShowError("请输入您的需求", MsgBoxStyle.OkOnly, MessageTitle);
                return;
            }
            bool embedInWorksheet = ckEmbedSingle.Checked;
            Excel.Range reportTarget;
            // When embedding is off, this returns true with a null target, and ShowReport then
            // opens the file instead.
            if (!TryGetReportTarget(embedInWorksheet, tbRngSingleSheet, out reportTarget))
                return;

            UserTask.Start(AppFastType.Fast, false, false);
            // The cells are read and serialised here, on the UI thread, before Task.Run. Only the
            // finished JSON string crosses to the pool thread, so no Excel range is touched off
            // the UI thread.
            MultiAreaDatar mdr = new MultiAreaDatar();
            mdr.Read(tar, false, true);
            btnOk.Enabled = false;
            btnOk.Text = "执行中";
            btnExit.Enabled = false;
            try
            {
                string dataJson = MdrToJson(mdr);
                string ret;
                if (isTxtOrChartReport)
                    ret = await Task.Run(() => Query(userCert, userPrompt, dataJson));
                else
                    ret = await Task.Run(() => QueryForChart(userCert, userPrompt, dataJson));
                // Query and QueryForChart both return an empty string on every failure path
                // (service error, save failure or exception), so this one check covers all of
                // them.
                if (string.IsNullOrEmpty(ret))
                {
                    UserTask.AddError("未能生成报告");
                    return;
                }
                ShowReport(ret, embedInWorksheet, reportTarget);
            }
            finally
            {
                // The buttons are restored through UIInvoke because the continuation after await
                // may resume on a different context. This also runs after the empty-result return.
                ControlExtensions.UIInvoke(this, () =>
                {
                    btnOk.Enabled = true;
                    btnOk.Text = "确定";
                    btnExit.Enabled = true;
                }, false);
            }
        }

        /// <summary>
        /// Keeps the full rectangular shape of the range, with 1-based indexes as in an Excel value
        /// array. Cells that the reader reports as outside the selection become empty strings
        /// instead of being dropped. For a 2×3 range the result is [["a","b","c"],["1","2",""]]
        /// when the last cell is blank or unselected.
        /// </summary>
        private string MdrToJson(MultiAreaDatar mdr)
        {
            List<List<string>> rows = new List<List<string>>();
            for (int row = 1; row <= mdr.rows; row++)
            {
                List<string> cells = new List<string>();
                for (int col = 1; col <= mdr.cols; col++)
                {
                    // A null cell value becomes an empty string, so the JSON never carries nulls.
                    string value = ((object[,])mdr.rectData)[row, col]?.ToString() ?? "";
                    if (!mdr.IsInSelection(row, col))
                        value = "";
                    cells.Add(value);
                }
                rows.Add(cells);
            }
            // Zero rows produce an empty string rather than "[]". The prompt is then the user text
            // alone.
            if (rows.Count == 0)
                return "";
            return JsonConvert.SerializeObject(rows);
        }

        /// <summary>
        /// Resolves where an embedded report goes. It returns false only after showing an error,
        /// and on every false path the out value is left null.
        /// </summary>
        private bool TryGetReportTarget(bool embedInWorksheet, Textbox_rng rangeSelector, out Excel.Range targetRange)
        {
            targetRange = null;
            if (!embedInWorksheet)
                return true;

            targetRange = rangeSelector.GetRange();
            if (targetRange == null)
            {
                UserTask.ShowError("请选择用于嵌入报告的有效单元格区域", MsgBoxStyle.OkOnly, MessageTitle);
                return false;
            }
            if (CheckXl.CheckIsMatch(targetRange, new CheckCond[] { CheckCond.MultiArea }))
            {
                UserTask.ShowError("嵌入报告的区域不能包含多个不连续区域", MsgBoxStyle.OkOnly, MessageTitle);
                targetRange = null;
                return false;
            }
            if (Convert.ToDouble(targetRange.Width) <= 0d || Convert.ToDouble(targetRange.Height) <= 0d)
            {
                UserTask.ShowError("嵌入报告的区域宽度和高度必须大于 0", MsgBoxStyle.OkOnly, MessageTitle);
                targetRange = null;
                return false;
            }
            return true;
        }

        /// <summary>
        /// reportPath is the saved HTML file. When embedding is off, the shell opens it with the
        /// default handler for .html files.
        /// </summary>
        private void ShowReport(string reportPath, bool embedInWorksheet, Excel.Range targetRange)
        {
            if (!embedInWorksheet)
            {
                Process.Start(new ProcessStartInfo { FileName = reportPath, UseShellExecute = true });
                return;
            }
            Excel.Worksheet sheet = targetRange.Worksheet;
            // Parent is cast with as, so a sheet whose parent is not a Workbook ends up in the
            // same exception as a missing sheet.
            Excel.Workbook book = sheet != null ? sheet.Parent as Excel.Workbook : null;
            if (sheet == null || book == null)
                throw new InvalidOperationException("无法获取嵌入报告区域所在的工作表。");

            ((Excel._Workbook)book).Activate();
            ((Excel._Worksheet)sheet).Activate();
            // The workbook and then the sheet are activated first, so the target sheet is the
            // active one when the viewer is inserted. The viewer takes the range's own width and
            // height, so resizing the cells before running changes the viewer's size.
            HtmlViewHelper.InsertHtmlViewer(targetRange, reportPath, Convert.ToDouble(targetRange.Width), Convert.ToDouble(targetRange.Height));
        }

        /// <summary>
        /// Sets up three columns whose order is fixed. CollectAreaData reads SubItems 0, 1 and 2 in
        /// this same order.
        /// </summary>
        private void InitListView()
        {
            lvArea.Columns.Add("工作簿", 100);
            lvArea.Columns.Add("工作表", 100);
            lvArea.Columns.Add("区域地址", 100);
        }

        private void btnAddArea_Click(object sender, EventArgs e)
        {
            // A null result means the user cancelled or chose no range, and nothing is added.
            Excel.Range range = RangeHelper.InputBoxRange(this, "请选择数据区域", "选择区域", "", 8);
            if (range == null)
                return;
            // Multi-area picks are rejected here. Each list row therefore always holds one block.
            if (range.Areas.Count > 1)
            {
                CommHelper.MSGTT("不允许选择多区域", MsgBoxStyle.OkOnly, MessageTitle);
                return;
            }
            Excel.Worksheet sheet = range.Worksheet;
            Excel.Workbook book = (Excel.Workbook)sheet.Parent;
            string bookName = book.Name;
            string sheetName = sheet.Name;
            // The address is stored as an absolute A1 string such as $A$1:$C$10, so get_Range in
            // CollectAreaData can rebuild it on the named sheet. The same area can be added more
            // than once, and it is then sent once per row.
            string address = range.get_Address(true, true, Excel.XlReferenceStyle.xlA1, Type.Missing, Type.Missing);
            ListViewItem item = new ListViewItem(bookName);
            item.SubItems.Add(sheetName);
            item.SubItems.Add(address);
            lvArea.Items.Add(item);
        }

        private void toolStripMenuItemDelete_Click(object sender, EventArgs e)
        {
            foreach (ListViewItem item in lvArea.SelectedItems)
            {
                lvArea.Items.Remove(item);
            }
        }

        /// <summary>
        /// Produces a JSON array with one object per found area, each holding the book name, the
        /// sheet name and the cell rows. If every area is missing, the result is "[]" and not
        /// empty, so the caller's empty check does not catch it.
        /// </summary>
        private string GetSheetsData()
        {
            List<Dictionary<string, object>> list = new List<Dictionary<string, object>>();
            MultiAreaDatar mdr = new MultiAreaDatar();
            // The collection is run through UIInvoke on the list view, so the list view and the
            // Excel objects are read on the thread that owns the control. One reader is reused for
            // every area, and each Read replaces the previous area's data.
            ControlExtensions.UIInvoke(lvArea, () => CollectAreaData(list, mdr), false);
            return JsonConvert.SerializeObject(list);
        }

        /// <summary>
        /// Each list row is resolved by exact name matching: the workbook among open books, then
        /// the sheet within that book. A renamed or closed book or sheet gives a warning and that
        /// row is skipped, while the other rows are still collected.
        /// </summary>
        private void CollectAreaData(List<Dictionary<string, object>> list, MultiAreaDatar mdr)
        {
            foreach (ListViewItem item in lvArea.Items)
            {
                string bookName = item.SubItems[0].Text;
                string sheetName = item.SubItems[1].Text;
                string address = item.SubItems[2].Text;

                Excel.Workbook book = null;
                foreach (Excel.Workbook candidate in GLB.xlApp.Workbooks)
                {
                    if (candidate.Name == bookName)
                    {
                        book = candidate;
                        break;
                    }
                }
                if (book == null)
                {
                    UserTask.AddWarning("找不到工作簿:" + bookName);
                    continue;
                }

                Excel.Worksheet sheet = null;
                foreach (Excel.Worksheet candidate in book.Worksheets)
                {
                    if (candidate.Name == sheetName)
                    {
                        sheet = candidate;
                        break;
                    }
                }
                if (sheet == null)
                {
                    UserTask.AddWarning("找不到工作表:" + sheetName + "(在工作簿" + bookName + "中)");
                    continue;
                }

                Dictionary<string, object> area = new Dictionary<string, object>();
                Excel.Range range = sheet.get_Range(address, Type.Missing);
                // The third argument is false here, while the single-sheet path passes true to
                // Read.
                mdr.Read(range, false, false);
                List<List<string>> data = new List<List<string>>();
                // Unlike MdrToJson, cells outside the selection are left out of the row instead of
                // being sent as blanks. Rows can then have different lengths, and a row with no
                // selected cells is added as an empty list.
                for (int row = 1; row <= mdr.rows; row++)
                {
                    List<string> cells = new List<string>();
                    for (int col = 1; col <= mdr.cols; col++)
                    {
                        if (!mdr.IsInSelection(row, col))
                        {
                            ((object[,])mdr.rectData)[row, col] = null;
                        }
                        else
                        {
                            cells.Add(((object[,])mdr.rectData)[row, col]?.ToString() ?? "");
                        }
                    }
                    data.Add(cells);
                }
                area.Add("工作簿名称", bookName);
                area.Add("工作表名称", sheetName);
                area.Add("数据", data);
                list.Add(area);
            }
        }

        private void btnExitMul_Click(object sender, EventArgs e)
        {
            Close();
        }

        /// <summary>
        /// Mirrors btnOk_Click for the multi-sheet tab, with the same network, login, disposal and
        /// report handling.
        /// </summary>
        private async void btnOkMul_Click(object sender, EventArgs e)
        {
            if (!UserTask.Prepare(this.Text, this, tabControl1.SelectedTab.Text, ""))
                return;
            try
            {
                if (!NetworkInterface.GetIsNetworkAvailable())
                {
                    UserTask.ShowError("网络未连接，此功能需联网后使用", MsgBoxStyle.OkOnly, MessageTitle);
                    return;
                }
                string userCert = AiFuncHelper.GetUserCert();
                if (!LoginHelper.isLocalLogin())
                {
                    UserTask.ShowError("未登录，此功能需登录后使用", MsgBoxStyle.OkOnly, MessageTitle);
                    return;
                }
                await PorcessMulAsync(userCert);
            }
            catch (Exception ex)
            {
                if (!IsDisposed && !Disposing)
                {
                    UserTask.AddError(ex.Message);
                    Log.Err(ex.ToString());
                }
            }
            finally
            {
                if (!IsDisposed && !Disposing)
                {
                    ControlExtensions.UIInvoke(this, () => UserTask.ShowReport(), false);
                }
            }
        }

        /// <summary>
        /// Validation matches the single-sheet path, except that the areas come from the list view
        /// rather than a range box. An empty list stops here.
        /// </summary>
        private async Task PorcessMulAsync(string userCert)
        {
            if (lvArea.Items.Count == 0)
            {
                UserTask.ShowError("未选择区域", MsgBoxStyle.OkOnly, MessageTitle);
                return;
            }
            bool isTxtOrChartReport = rdTxtMul.Checked;
            string userPrompt = rtbNeedMul.Text;
            if (string.IsNullOrEmpty(userPrompt))
            {
                UserTask.ShowError("请输入您的需求", MsgBoxStyle.OkOnly, MessageTitle);
                return;
            }
            bool embedInWorksheet = ckEnbedMul.Checked;
            Excel.Range reportTarget;
            if (!TryGetReportTarget(embedInWorksheet, tbRngMul, out reportTarget))
                return;

            UserTask.Start(AppFastType.Fast, false, false);
            btnOkMul.Enabled = false;
            btnOkMul.Text = "执行中";
            btnExitMul.Enabled = false;
            try
            {
                // Data is gathered before Task.Run, so the workbook lookups stay on the UI side.
                string dataJson = GetSheetsData();
                string ret;
                if (isTxtOrChartReport)
                    ret = await Task.Run(() => Query(userCert, userPrompt, dataJson));
                else
                    ret = await Task.Run(() => QueryForChart(userCert, userPrompt, dataJson));
                if (string.IsNullOrEmpty(ret))
                {
                    UserTask.AddError("未能生成报告");
                    return;
                }
                ShowReport(ret, embedInWorksheet, reportTarget);
            }
            finally
            {
                ControlExtensions.UIInvoke(this, () =>
                {
                    btnOkMul.Enabled = true;
                    btnOkMul.Text = "确定";
                    btnExitMul.Enabled = true;
                }, false);
            }
        }

        /// <summary>
        /// Runs on a pool thread and blocks on .Result for up to the 300-second client timeout. It
        /// returns the saved file path on success and an empty string otherwise.
        /// </summary>
        private string Query(string userCert, string userPrompt, string dataJson)
        {
            try
            {
                AICommonAnalysisRequest request = new AICommonAnalysisRequest();
                HttpClientHelper client = new HttpClientHelper(TimeSpan.FromSeconds(300d));
                Dictionary<string, string> headers = new Dictionary<string, string>();
                headers.Add("UserCert", userCert);
                string sysPrompt = string.Join(Environment.NewLine, new string[]
                {
                    "作为多表数据分析专家，你需要：",
                    "1. 识别不同表格的数据特征",
                    "2. 发现数据间关联关系",
                    "3. 用HTML返回你的分析结果，不要使用Markdown语法，只使用HTML结构，例如<h1><h2><table><p>等"
                });
                request.sysPrompt = sysPrompt;
                // The user's request and the data JSON are joined with no separator, so the model
                // receives them as one string.
                request.prompt = userPrompt + dataJson;
                string body = JsonConvert.SerializeObject(request);
                string response = client.PostAsync(url, body, headers, default(CancellationToken)).Result;
                ApiResponse<string> result = JsonConvert.DeserializeObject<ApiResponse<string>>(response);
                // A failed status sends the service message to the task log. A failed save adds
                // nothing there, and both cases fall through to the empty-string return.
                if (result.StatusCode == ApiCodes.Succeed)
                {
                    string title = "分析报告";
                    string filePath = GetReportFilePath(title);
                    if (SaveToHtmlFile(filePath, title, result.Data))
                        return filePath;
                }
                else
                {
                    UserTask.AddError(result.Message);
                }
                return "";
            }
            catch (Exception ex)
            {
                // The disposal check stops errors from being logged to a form that was closed
                // while the request was running.
                if (!IsDisposed && !Disposing)
                {
                    UserTask.AddError(ex.Message);
                }
                return "";
            }
        }

        /// <summary>
        /// Shared CSS lines for the page, the Word export and the PDF print frame. The "#ccc"
        /// colour in the lines is used as a placeholder by WriteStyleLines.
        /// </summary>
        private static readonly string[] ReportStyleLines = new string[]
        {
            "    body { font-family: Arial, sans-serif; margin: 20px; line-height: 1.6; }",
            "    h1, h2, h3 { color: #333; margin-top: 20px; }",
            "    p { margin-bottom: 15px; }",
            "    table { border-collapse: collapse; width: 100%; margin-bottom: 20px; border: 1px solid #ccc; }",
            "    th, td { border: 1px solid #ccc; padding: 8px; text-align: left; }",
            "    th { background-color: #f2f2f2; }",
            "    .negative { color: red; }"
        };

        /// <summary>
        /// Writes each style line and swaps every "#ccc" for the given colour. Passing "#ccc"
        /// leaves the lines unchanged, while "#000" gives the black borders used when printing.
        /// </summary>
        private static void WriteStyleLines(StreamWriter writer, string borderColor)
        {
            foreach (string line in ReportStyleLines)
            {
                writer.WriteLine(line.Replace("#ccc", borderColor));
            }
        }

        /// <summary>
        /// Wraps the returned HTML fragment in a full page with a toolbar and two script functions,
        /// overwriting any file at the path. Any exception while writing gives false, which the
        /// caller turns into an empty path.
        /// </summary>
        private bool SaveToHtmlFile(string htmlFilePath, string title, string htmlContent)
        {
            try
            {
                using (StreamWriter writer = new StreamWriter(htmlFilePath, false))
                {
                    writer.WriteLine("<!DOCTYPE html>");
                    writer.WriteLine("<html lang='zh-CN'>");
                    writer.WriteLine("<head>");
                    writer.WriteLine("  <meta charset='UTF-8'>");
                    // The title is written without escaping into the title tag, the Word export
                    // template and the download file name. The caller passes only a fixed title.
                    writer.WriteLine("  <title>" + title + "</title>");
                    writer.WriteLine("  <style>");
                    WriteStyleLines(writer, "#ccc");
                    writer.WriteLine("  </style>");
                    writer.WriteLine("</head>");
                    writer.WriteLine("<body>");
                    writer.WriteLine("<div id='toolbar' style='margin-bottom: 20px;'>");
                    writer.WriteLine("  <button onclick='downloadAsWord()' style='padding: 8px 16px; background: #4CAF50; color: white; border: none; cursor: pointer; margin-right: 10px;'>下载为 Word</button>");
                    writer.WriteLine("  <button onclick='downloadAsPDF()' style='padding: 8px 16px; background: #f44336; color: white; border: none; cursor: pointer;'>下载为 PDF</button>");
                    writer.WriteLine("</div>");
                    writer.WriteLine("<div id='content'>");
                    // The service's HTML is inserted unchanged inside the content div, and both
                    // export functions copy that div's innerHTML.
                    writer.Write(htmlContent);
                    writer.WriteLine("</div>");
                    writer.WriteLine("<script>");

                    writer.WriteLine("function downloadAsWord() {");
                    writer.WriteLine("  const content = document.getElementById('content').innerHTML;");
                    writer.WriteLine("  const style = document.createElement('style');");
                    writer.WriteLine("  style.innerHTML = `");
                    WriteStyleLines(writer, "#ccc");
                    writer.WriteLine("  `;");
                    writer.WriteLine("  const html = `<!DOCTYPE html><html><head><meta charset='UTF-8'><title>" + title + "</title></head><body>${content}</body></html>`;");
                    // The leading byte-order mark and the msword MIME type let the .doc download
                    // open as HTML in a word processor with its Chinese text intact.
                    writer.WriteLine("  const blob = new Blob(['\\ufeff' + html], { type: 'application/msword' });");
                    writer.WriteLine("  const link = document.createElement('a');");
                    writer.WriteLine("  link.href = URL.createObjectURL(blob);");
                    writer.WriteLine("  link.download = '" + title + ".doc';");
                    writer.WriteLine("  link.click();");
                    writer.WriteLine("}");

                    writer.WriteLine("function downloadAsPDF() {");
                    writer.WriteLine("  const content = document.getElementById('content').innerHTML;");
                    writer.WriteLine("  const style = `");
                    writer.WriteLine("    <style>");
                    WriteStyleLines(writer, "#000");
                    writer.WriteLine("    </style>");
                    writer.WriteLine("  `;");
                    // Printing runs inside a zero-size iframe so that only the report content,
                    // with black table borders, is printed rather than the toolbar. The frame is
                    // removed one second after print is called.
                    writer.WriteLine("  const printFrame = document.createElement('iframe');");
                    writer.WriteLine("  printFrame.style.position = 'absolute';");
                    writer.WriteLine("  printFrame.style.width = '0';");
                    writer.WriteLine("  printFrame.style.height = '0';");
                    writer.WriteLine("  printFrame.style.border = 'none';");
                    writer.WriteLine("  document.body.appendChild(printFrame);");
                    writer.WriteLine("  const doc = printFrame.contentWindow.document;");
                    writer.WriteLine("  doc.open();");
                    writer.WriteLine("  doc.write(`<!DOCTYPE html><html><head><meta charset='UTF-8'>${style}</head><body>${content}</body></html>`);");
                    writer.WriteLine("  doc.close();");
                    writer.WriteLine("  printFrame.onload = function() {");
                    writer.WriteLine("    printFrame.contentWindow.focus();");
                    writer.WriteLine("    printFrame.contentWindow.print();");
                    writer.WriteLine("    setTimeout(() => document.body.removeChild(printFrame), 1000);");
                    writer.WriteLine("  };");
                    writer.WriteLine("}");

                    writer.WriteLine("</script>");
                    writer.WriteLine("</body>");
                    writer.WriteLine("</html>");
                }
                return true;
            }
            catch
            {
                return false;
            }
        }

        /// <summary>
        /// The system prompt holds every layout and ECharts rule for a tabbed chart page, including
        /// a sample tab-switch function. The model's answer is expected to be a complete page and
        /// is saved nearly as-is.
        /// </summary>
        private string QueryForChart(string userCert, string userPrompt, string dataJson)
        {
            StringBuilder prompt = new StringBuilder();
            prompt.AppendLine("作为多表数据分析生成HTML图文网页专家，务必返回html源码，且只返回源码。你需要完成以下任务：");

            prompt.AppendLine("1. **目标**");
            prompt.AppendLine("   - 生成一个多选项卡的ECharts报表页面，每个选项卡展示数据分析、图表和文字说明。");

            prompt.AppendLine("2. **功能需求**");
            prompt.AppendLine("   - 自动识别不同表格的数据特征，并发现数据间的关联关系。");
            prompt.AppendLine("   - 从多个维度进行分析，每个维度生成一个导航按钮，并包括汇总分析的导航按钮。");
            prompt.AppendLine("   - 导航按钮上方显示数据分析的总标题，标题根据分析内容自动生成。");
            prompt.AppendLine("   - 点击导航按钮时，应高亮显示当前按钮。");
            prompt.AppendLine("   - 整体采用`经济学人`风格的配色，生成简洁、高端的图文报告。报告中的数字按需高亮显示。");

            prompt.AppendLine("3. **技术要求**");
            prompt.AppendLine("   - 加载ECharts库（版本5.4.3），从'https://cdn.jsdelivr.net/npm/echarts@5.4.3/dist/echarts.min.js'加载。");
            prompt.AppendLine("   - 在切换选项卡时，确保所有ECharts图表初始显示尺寸正确，不出现图表过窄、挤压或不渲染的情况。");
            prompt.AppendLine("   - 如果图表是折线图，用平滑折线图，则将数值为 0 的点视为无数据，不在图中显示，也不显示在 tooltip 中。");
            prompt.AppendLine("   - 如果图表是柱形图，圆环图，饼图都需要显示标签。");
            prompt.AppendLine("   - **卡片图要求**：");
            prompt.AppendLine("     - 卡片图需要显示在其他图表的上方，并且有清晰的边框。");
            prompt.AppendLine("     - 卡片图有轻微的浮动效果和阴影。");
            prompt.AppendLine("     - 卡片图在容器内应居中对齐，当卡片图总宽度小于容器宽度时，卡片图保持居中。");
            prompt.AppendLine("     - 每行最多显示4个卡片，每个卡片宽度固定为页面宽度的四分之一，不自动缩放宽度。");
            prompt.AppendLine("     - 如果卡片数量少于4个，不换行，保持在一行内显示。");
            prompt.AppendLine("   - 在切换前，必须将目标容器临时设置为`visibility: hidden; display: block;`，执行`resize()`后再设为`display: none`或恢复默认状态，以确保resize时容器有尺寸。");
            prompt.AppendLine("   - 使用`classList`切换选项卡（例如通过添加/移除`active`类控制显示）。");
            prompt.AppendLine("   - 禁用ECharts动画：所有图表初始化时需设置`animation: false`。");
            prompt.AppendLine("   - 所有图表容器的外层父元素必须具有明确的宽度约束（例如`max-width: 1200px`且`width: 100%`）。");
            prompt.AppendLine("   - 所有 JavaScript 中定义的函数必须在调用之前定义，避免引用未初始化的变量或函数，建议使用 function 声明而非 const/let 函数表达式。");
            prompt.AppendLine("   - 对于标签显示的要求：tooltip 和 label 格式化中处理 null/NaN 值，未定义值返回空字符串；所有百分比数据只格式化，不重复乘100；所有显示值统一保留两位小数并带上 % 符号。");

            prompt.AppendLine("4. **注意事项**");
            prompt.AppendLine("   - 严禁依赖 `window.resize` 事件延迟修复图表，避免闪烁或性能下降问题。");
            prompt.AppendLine("   - 不得在已有图表实例的 DOM 上重复初始化 ECharts，需使用 `echarts.getInstanceByDom()` 检查是否已存在。");
            prompt.AppendLine("   - 图表初始化时，确保容器在 DOM 中且其宽高可计算，不能在 `display: none` 状态下初始化。");
            prompt.AppendLine("   - 生成的 HTML 根结构需包含：`charset='UTF-8'`、`lang='zh-CN'`，页面最大宽度 1200px，字体使用微软雅黑。");
            prompt.AppendLine("   - 仅返回 HTML 结构，不使用 Markdown 格式（如 `**加粗**`、代码块等）。");
            prompt.AppendLine("   - 所有图表容器类名统一为 `.chart-container`，高度 600px，宽度 100%，外层结构应稳定避免图表挤压。");

            prompt.AppendLine("5. **图表切换逻辑示例（伪代码）**");
            prompt.AppendLine("   - 下方提供的示例函数展示了如何在选项卡切换时，安全地执行图表的resize，避免图表因容器未显示而尺寸异常的问题。");
            prompt.AppendLine("   function showSection(sectionId) {");
            prompt.AppendLine("       document.querySelectorAll('.section').forEach(section => section.classList.remove('active'));");
            prompt.AppendLine("       document.querySelectorAll('.tab-btn').forEach(btn => btn.classList.remove('active'));");
            prompt.AppendLine("       document.querySelector(`.tab-btn[onclick=\"showSection('${sectionId}')\"]`).classList.add('active');");
            prompt.AppendLine("       const section = document.getElementById(sectionId);");
            prompt.AppendLine("       const charts = section.querySelectorAll('.chart-container');");
            prompt.AppendLine("       section.style.visibility = 'hidden';");
            prompt.AppendLine("       section.style.display = 'block';");
            prompt.AppendLine("       charts.forEach(container => {");
            prompt.AppendLine("           const chart = echarts.getInstanceByDom(container);");
            prompt.AppendLine("           if (chart) chart.resize();");
            prompt.AppendLine("       });");
            prompt.AppendLine("       section.style.visibility = '';");
            prompt.AppendLine("       section.style.display = '';");
            prompt.AppendLine("       section.classList.add('active');");
            prompt.AppendLine("   }");

            try
            {
                AICommonAnalysisRequest request = new AICommonAnalysisRequest();
                HttpClientHelper client = new HttpClientHelper(TimeSpan.FromSeconds(300d));
                Dictionary<string, string> headers = new Dictionary<string, string>();
                headers.Add("UserCert", userCert);
                request.sysPrompt = prompt.ToString();
                request.prompt = userPrompt + dataJson;
                string body = JsonConvert.SerializeObject(request);
                // Uses the same blocking post, 300-second timeout and response handling as Query.
                // Only the system prompt and the save step differ.
                string response = client.PostAsync(url, body, headers, default(CancellationToken)).Result;
                ApiResponse<string> result = JsonConvert.DeserializeObject<ApiResponse<string>>(response);
                if (result.StatusCode == ApiCodes.Succeed)
                {
                    string title = "分析报告";
                    string filePath = GetReportFilePath(title);
                    if (SaveToHtmlFileForChart(filePath, result.Data))
                        return filePath;
                }
                else
                {
                    UserTask.AddError(result.Message);
                }
                return "";
            }
            catch (Exception ex)
            {
                if (!IsDisposed && !Disposing)
                {
                    UserTask.AddError(ex.Message);
                }
                return "";
            }
        }

        /// <summary>
        /// Writes the model's page after removing a surrounding markdown fence, overwriting any
        /// existing file. Any write error gives false.
        /// </summary>
        private bool SaveToHtmlFileForChart(string htmlFilePath, string htmlContent)
        {
            try
            {
                using (StreamWriter writer = new StreamWriter(htmlFilePath, false))
                {
                    writer.Write(ExtractHTMLContent(htmlContent));
                }
                return true;
            }
            catch
            {
                return false;
            }
        }

        /// <summary>
        /// Files go under the user's Local AppData in VelnoMex\AIReports, and the folder is created
        /// if needed. Names follow title_yyyyMMdd_HHmmss_fff_xxxx.html, where the last part is a
        /// four-character random string, so two reports in the same millisecond still get different
        /// names.
        /// </summary>
        private string GetReportFilePath(string title)
        {
            string appData = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData);
            if (string.IsNullOrWhiteSpace(appData))
                throw new InvalidOperationException("无法获取当前用户的 Local AppData 目录。");

            string folder = Path.Combine(appData, "VelnoMex", "AIReports");
            Directory.CreateDirectory(folder);
            string fileName = title + "_" + DateTime.Now.ToString("yyyyMMdd_HHmmss_fff") + "_" + RandomHelper.GetRandomStr(4, "") + ".html";
            return Path.Combine(folder, fileName);
        }

        /// <summary>
        /// Only spaces are trimmed, not newlines. Text that begins with ```html has the part up to
        /// the next ``` returned: for "```html&lt;p&gt;x&lt;/p&gt;```", start is 7 and the result
        /// is "&lt;p&gt;x&lt;/p&gt;". With no closing fence, end is -1, and the whole text is
        /// returned with its opening fence.
        /// </summary>
        public string ExtractHTMLContent(string inputText)
        {
            string text = inputText.Trim(' ');
            string startTag = "```html";
            string endTag = "```";
            if (!text.StartsWith(startTag, StringComparison.Ordinal))
                return text;

            int start = text.IndexOf(startTag) + startTag.Length;
            int end = text.IndexOf(endTag, start);
            if (end > start)
                return text.Substring(start, end - start).Trim(' ');
            return text;
        }

        /// <summary>
        /// Index 0 is the single-sheet tab and index 1 the multi-sheet tab. Each shows the text
        /// sample when its text radio is checked, and the chart sample otherwise.
        /// </summary>
        private void RefreshPicture()
        {
            if (tabControl1.SelectedIndex == 0)
            {
                pictureBox1.Image = rdTxt.Checked ? Samples.Report_txt : Samples.Report_Pic;
            }
            else if (tabControl1.SelectedIndex == 1)
            {
                pictureBox1.Image = rdTxtMul.Checked ? Samples.Report_txtMul : Samples.Report_PicMul;
            }
        }

        /// <summary>
        /// Changing a radio pair raises CheckedChanged on both buttons. RefreshPicture only sets
        /// the image from the current state, so the second call repeats the same result.
        /// </summary>
        private void rdTxt_CheckedChanged(object sender, EventArgs e)
        {
            RefreshPicture();
        }

        private void rdChart_CheckedChanged(object sender, EventArgs e)
        {
            RefreshPicture();
        }

        private void rdTxtMul_CheckedChanged(object sender, EventArgs e)
        {
            RefreshPicture();
        }

        private void rdChartMul_CheckedChanged(object sender, EventArgs e)
        {
            RefreshPicture();
        }

        private void tabControl1_SelectedIndexChanged(object sender, EventArgs e)
        {
            RefreshPicture();
        }

        private void checkBox1_CheckedChanged(object sender, EventArgs e)
        {
            UpdateEmbedRangeVisibility();
        }

        private void checkBox2_CheckedChanged(object sender, EventArgs e)
        {
            UpdateEmbedRangeVisibility();
        }

        /// <summary>
        /// Both pickers are updated together, so either check box handler keeps both tabs in step.
        /// </summary>
        private void UpdateEmbedRangeVisibility()
        {
            tbRngSingleSheet.Visible = ckEmbedSingle.Checked;
            tbRngMul.Visible = ckEnbedMul.Checked;
        }

        private void AI_ChartReport_Form_FormClosing(object sender, FormClosingEventArgs e)
        {
            UserTask.ShowNone();
        }
    }
}
