/*
 * Two forms send worksheet work to the service. The command form sends the prompt and a per-form
 * session id on a worker thread and receives reply events through the client's RecvReplyMsg. It
 * enables its run button only when the latest reply contains a fenced code block. The analysis
 * form turns the active sheet's used range into rows of text, serializes them as JSON into the
 * prompt, and shows the service's answer or the failure message.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Text.RegularExpressions;
using System.Windows.Forms;
using AliAI;
using Newtonsoft.Json;
using VelnoMex.AI.Toolkit;
using VelnoMex.Component;
using VelnoMex.Constant;
using VelnoMex.Utils;
using WebApi.AIComponent.AliAI.App;
using WebApi.v3.Model;
using Task = System.Threading.Tasks.Task;
using WinExcel = Microsoft.Office.Interop.Excel;

namespace VelnoMex.AITool.Part_Analysis
{
    /// <summary>
    /// AI command: the request goes to /v3/AICmd/Completion through AICmdForwardClient and the streamed
    /// reply is shown as it grows; "执行" runs the reply's VBA code block after the user confirms.
    /// </summary>
    public class AI_Command_Form : MyForm
    {
        private readonly TextBox tbCommand = new TextBox { Multiline = true, Location = new Point(12, 12), Size = new Size(460, 70) };
        private readonly Button btnSend = new Button { Text = "发送", Location = new Point(312, 88) };
        private readonly Button btnRun = new Button { Text = "执行", Location = new Point(397, 88), Enabled = false };
        private readonly TextBox tbReply = new TextBox { Multiline = true, ReadOnly = true, ScrollBars = ScrollBars.Vertical, Location = new Point(12, 120), Size = new Size(460, 300) };
        private readonly AICmdForwardClient client = new AICmdForwardClient();
        /// <summary>
        /// Made once for each form, so every send from the same window shares one session.
        /// </summary>
        private readonly string sessionId = Guid.NewGuid().ToString();

        public AI_Command_Form()
        {
            Text = "AI命令";
            Name = "AI_Command_Form";
            ClientSize = new Size(484, 432);
            Controls.AddRange(new Control[] { tbCommand, btnSend, btnRun, tbReply });
            // Reply events go through UIInvoke before OnReply touches the text boxes.
            client.RecvReplyMsg += (evt, data) => this.UIInvoke(() => OnReply(evt, data), false);
            btnSend.Click += async (s, e) => await SendAsync();
            btnRun.Click += (s, e) => RunCode();
        }

        public string ReplyText => tbReply.Text;

        public async Task SendAsync()
        {
            string prompt = tbCommand.Text.Trim();
            if (prompt.Length == 0) return;
            string userCert = AiFuncHelper.GetUserCert();
            if (string.IsNullOrEmpty(userCert))
            {
                MessageBox.Show("未登录，此功能需登录后使用", Text);
                return;
            }
            tbReply.Text = "";
            // Run stays disabled until a result event brings a reply with a code block; send is
            // turned back on when SendMsg returns or throws.
            btnSend.Enabled = btnRun.Enabled = false;
            try
            {
                await Task.Run(() => client.SendMsg(userCert, new AICmdRequest { prompt = prompt, sessionId = sessionId }));
            }
            finally
            {
                btnSend.Enabled = true;
            }
        }

        /// <summary>
        /// Events other than result, error and interrupt change nothing.
        /// </summary>
        private void OnReply(string evt, string data)
        {
            if (evt == "result")
            {
                var reply = JsonConvert.DeserializeObject<Reply>(data);
                // Each result event replaces the whole text instead of appending to it, and run is
                // enabled from whatever code block that text now holds.
                tbReply.Text = reply?.output?.text ?? "";
                btnRun.Enabled = VbaCode() != null;
            }
            else if (evt == "error" || evt == "interrupt")
            {
                // When the error payload is not JSON or has no message, the raw data is shown
                // instead.
                var err = JsonHelperSafe(data);
                tbReply.Text = "AI服务返回错误：" + (err ?? data);
            }
        }

        private static string JsonHelperSafe(string data)
        {
            try { return JsonConvert.DeserializeObject<ErrReply>(data)?.message; } catch { return null; }
        }

        /// <summary>The reply's fenced code block (```vba ... ```), or null.</summary>
        public string VbaCode()
        {
            // Takes the first fenced block whose fence is bare or tagged vba or vb in any case; it
            // needs a newline after the opening fence and stops at the next closing fence. For
            // "```VBA\nSub A()\nEnd Sub\n```" it returns "Sub A()\nEnd Sub\n".
            var m = Regex.Match(tbReply.Text, "```(?:vba|vb)?\\s*\\n(.*?)```", RegexOptions.Singleline | RegexOptions.IgnoreCase);
            return m.Success ? m.Groups[1].Value : null;
        }

        private void RunCode()
        {
            // The code is read again from the box at click time, so it matches the reply shown at
            // that moment.
            string code = VbaCode();
            if (code == null) return;
            if (MessageBox.Show("确定要执行这段VBA代码吗？", Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) != DialogResult.Yes) return;
            string errMsg = "";
            if (!VBAExcuter.ExecVBA(code, ref errMsg))
                MessageBox.Show("执行VBA代码时出错：" + errMsg, Text);
        }
    }

    /// <summary>
    /// Sheet analysis: the active sheet's used range and the user's need go to /v3/AICommonAnalysis/AIQuery;
    /// the reply text is shown in the form.
    /// </summary>
    public class AI_SheetAnalsis_Form : MyForm
    {
        private const string SysPrompt = "你是一名数据分析师。请根据用户提供的表格数据（JSON二维数组，第一行通常为标题）和需求，用中文给出分析结论。";
        private readonly TextBox tbNeed = new TextBox { Multiline = true, Location = new Point(12, 12), Size = new Size(460, 60), Text = "请分析这张工作表的数据" };
        private readonly Button btnOk = new Button { Text = "分析", Location = new Point(397, 78) };
        private readonly TextBox tbResult = new TextBox { Multiline = true, ReadOnly = true, ScrollBars = ScrollBars.Vertical, Location = new Point(12, 110), Size = new Size(460, 310) };

        public AI_SheetAnalsis_Form()
        {
            Text = "AI工作表分析";
            Name = "AI_SheetAnalsis_Form";
            ClientSize = new Size(484, 432);
            Controls.AddRange(new Control[] { tbNeed, btnOk, tbResult });
            btnOk.Click += async (s, e) => await AnalyseAsync();
        }

        public string ResultText => tbResult.Text;

        public async Task AnalyseAsync()
        {
            string userCert = AiFuncHelper.GetUserCert();
            if (string.IsNullOrEmpty(userCert))
            {
                MessageBox.Show("未登录，此功能需登录后使用", Text);
                return;
            }
            var sheet = GLB.xlApp.ActiveSheet as WinExcel.Worksheet;
            if (sheet == null) return;
            object values = sheet.UsedRange.Value2;
            var rows = new List<List<string>>();
            // A multi-cell used range gives an object[,], which Excel makes 1-based, hence the
            // bounds calls; a single cell gives one value, which is sent as a one-cell row.
            if (values is object[,] arr)
            {
                for (int r = arr.GetLowerBound(0); r <= arr.GetUpperBound(0); r++)
                {
                    var row = new List<string>();
                    for (int c = arr.GetLowerBound(1); c <= arr.GetUpperBound(1); c++)
                        row.Add(Convert.ToString(arr[r, c]));
                    rows.Add(row);
                }
            }
            else
            {
                rows.Add(new List<string> { Convert.ToString(values) });
            }
            // The whole sheet goes inline as JSON after the user's need, e.g. the need followed by
            // "\n数据：[[\"名称\",\"数量\"],[\"A\",\"3\"]]".
            var request = new AICommonAnalysisRequest { sysPrompt = SysPrompt, prompt = tbNeed.Text.Trim() + "\n数据：" + JsonConvert.SerializeObject(rows) };
            btnOk.Enabled = false;
            tbResult.Text = "正在分析……";
            try
            {
                // The call waits up to 300 seconds; a status other than Succeed shows the
                // service's message, and an exception is logged and shown in the same way.
                string json = await new HttpClientHelper(TimeSpan.FromSeconds(300)).PostAsync(V3Api.Url("/v3/AICommonAnalysis/AIQuery"), request,
                    new Dictionary<string, string> { { "UserCert", userCert } });
                var reply = JsonConvert.DeserializeObject<ApiResponse<string>>(json);
                tbResult.Text = reply.StatusCode == ApiCodes.Succeed ? reply.Data : "分析失败：" + reply.Message;
            }
            catch (Exception ex)
            {
                Log.Err(ex.ToString());
                tbResult.Text = "分析失败：" + ex.Message;
            }
            finally
            {
                btnOk.Enabled = true;
            }
        }
    }
}
