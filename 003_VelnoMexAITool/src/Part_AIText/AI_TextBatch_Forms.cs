/*
 * The base form lays out its inputs top to bottom. On preview it checks the network and the login,
 * lets the subclass build its request on the UI thread, and runs the returned sender on a worker
 * thread with the user certificate. The cells that come back are kept in Result and shown in the
 * grid, and export is enabled only when at least one row came back. Export asks for a target cell
 * in Excel, records the old values and writes Result there as one rectangular block.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Net.NetworkInformation;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using Newtonsoft.Json;
using VelnoMex.AI.Toolkit;
using VelnoMex.Component;
using VelnoMex.Constant;
using VelnoMex.Utils;
using WebApi.v3.Model;
using Task = System.Threading.Tasks.Task;
using WinExcel = Microsoft.Office.Interop.Excel;

namespace VelnoMex.AITool.Part_AIText
{
    /// <summary>
    /// The text forms that ask the v3 service once and show the answer in a preview grid before it is
    /// exported: "预览" sends the request, "导出" writes the previewed cells at a chosen place (with Backup).
    /// Subclasses say what is asked and how the reply becomes cells.
    /// </summary>
    public abstract class AI_TextBatch_Form : MyForm
    {
        protected readonly Textbox_rng tbRng = new Textbox_rng();
        protected readonly TextBox tbRule = new TextBox();
        protected readonly ComboBox cbModel = new ComboBox { DropDownStyle = ComboBoxStyle.DropDownList };
        protected readonly DataGridView dgv = new DataGridView { AllowUserToAddRows = false, ReadOnly = true, RowHeadersVisible = false };
        protected readonly Button btnPreview = new Button { Text = "预览" };
        protected readonly Button btnExport = new Button { Text = "导出", Enabled = false };
        /// <summary>The previewed answer, row by row, as it will be written.</summary>
        protected List<List<string>> Result;

        protected AI_TextBatch_Form(string title, string ruleLabel, bool needsRange)
        {
            Text = title;
            Name = GetType().Name;
            ClientSize = new Size(520, 460);
            int y = 14;
            // Each call puts a label and its control on the current row and moves y down 36 px, so
            // the grid starts wherever the last row ended.
            void Row(string label, Control c)
            {
                Controls.Add(new Label { Text = label, Location = new Point(14, y + 4), AutoSize = true });
                c.Location = new Point(110, y);
                c.Width = 390;
                Controls.Add(c);
                y += 36;
            }
            if (needsRange) Row("文本区域：", tbRng);
            Row(ruleLabel, tbRule);
            // The order of this list matters, because Model casts the selected index straight to
            // WebAIModelEnum.
            cbModel.Items.AddRange(new object[] { "DeepSeek-V3", "DeepSeek-R1", "通义千问-Max", "通义千问-Plus", "豆包", "混元" });
            cbModel.SelectedIndex = 0;
            Row("AI模型：", cbModel);
            dgv.Location = new Point(14, y);
            // The grid fills the space from the last row down to 400 px, so it is taller when the
            // range row is absent.
            dgv.Size = new Size(490, 400 - y);
            btnPreview.Location = new Point(320, 420);
            btnExport.Location = new Point(420, 420);
            Controls.AddRange(new Control[] { dgv, btnPreview, btnExport });
            AiFuncHelper.EnableColumnWidthPersistence(dgv);
            btnPreview.Click += async (s, e) => await PreviewAsync();
            btnExport.Click += (s, e) => Export();
            if (needsRange) Load += (s, e) => tbRng.Init(GLB.xlApp.Selection as WinExcel.Range);
        }

        /// <summary>
        /// Math.Max keeps the cast at 0 when nothing is selected and the index is -1.
        /// </summary>
        protected WebAIModelEnum Model => (WebAIModelEnum)Math.Max(0, cbModel.SelectedIndex);

        /// <summary>Builds the request from the form (on the UI thread) and returns a function that sends it and gives the cells.</summary>
        protected abstract Func<string, List<List<string>>> PrepareRequest();

        public async Task PreviewAsync()
        {
            if (!NetworkInterface.GetIsNetworkAvailable())
            {
                MessageBox.Show("网络未连接，此功能需联网后使用", Text);
                return;
            }
            string userCert = AiFuncHelper.GetUserCert();
            if (string.IsNullOrEmpty(userCert))
            {
                MessageBox.Show("未登录，此功能需登录后使用", Text);
                return;
            }
            // PrepareRequest reads the form's controls here, before the worker thread starts; a
            // null means it has already told the user what is missing.
            Func<string, List<List<string>>> send = PrepareRequest();
            if (send == null) return;
            btnPreview.Enabled = btnExport.Enabled = false;
            AiFuncHelper.ShowTipInDataGridView(dgv, "正在处理中");
            try
            {
                // The sender blocks on the HTTP call, so it runs on a worker thread; Result is
                // assigned only when the sender returns without throwing.
                Result = await Task.Run(() => send(userCert));
                AiFuncHelper.Write2DListToDataGridView(dgv, Result);
                btnExport.Enabled = Result.Count > 0;
            }
            catch (Exception ex)
            {
                Log.Err(ex.ToString());
                AiFuncHelper.ShowTipInDataGridView(dgv, "出错了：" + ex.Message);
            }
            finally
            {
                // Only preview is turned back on here; after a failure export stays disabled
                // because it was switched off before the request.
                btnPreview.Enabled = true;
            }
        }

        /// <summary>Posts body to the v3 route and returns Data of a successful reply; a failed one throws with its message.</summary>
        protected static T Post<T>(string path, object body, string userCert)
        {
            var headers = new Dictionary<string, string> { { "UserCert", userCert } };
            // Post waits on .Result; it is called from the senders, which PreviewAsync runs
            // through Task.Run. Requests time out after 180 seconds.
            string json = new HttpClientHelper(TimeSpan.FromSeconds(180)).PostAsync(V3Api.Url(path), body, headers).Result;
            var reply = JsonConvert.DeserializeObject<ApiResponse<T>>(json);
            // Any status other than Succeed throws, and PreviewAsync catches the exception and
            // shows its message in the grid.
            if (reply.StatusCode != ApiCodes.Succeed) throw new InvalidOperationException(reply.Message);
            return reply.Data;
        }

        private void Export()
        {
            if (Result == null || Result.Count == 0) return;
            if (!UserTask.Prepare(Text, this, "", "")) return;
            try
            {
                // With Type 8, Excel's InputBox returns a Range, or False on cancel, which the
                // as-cast turns into null.
                object picked = GLB.xlApp.InputBox("请选择存放区域", "在Excel中选取", Type: 8);
                WinExcel.Range tar = picked as WinExcel.Range;
                if (tar == null) return;
                // Only the top-left cell of the pick is used; the size of the written block comes
                // from Result.
                tar = (WinExcel.Range)tar.Cells[1, 1];
                // Rows can differ in length, so the block is as wide as the longest row and
                // shorter rows leave their trailing entries null; rows of 1 and 3 items give a 2 ×
                // 3 block.
                int cols = Result.Max(r => r.Count);
                var data = new object[Result.Count, cols];
                for (int i = 0; i < Result.Count; i++)
                    for (int j = 0; j < Result[i].Count; j++)
                        data[i, j] = Result[i][j];
                WinExcel.Range write = tar.Resize[Result.Count, cols];
                UserTask.Start(AppFastType.Normal, false, false);
                // The old values are recorded before Value2 overwrites them, and Backup_DoOK
                // follows only after the write.
                Backup.Backup_RngValue(write);
                write.Value2 = data;
                Backup.Backup_DoOK();
            }
            catch (Exception ex)
            {
                UserTask.AddError(ex.Message);
                Log.Err(ex.ToString());
            }
            finally
            {
                UserTask.ShowReport();
            }
        }
    }

    /// <summary>Extracts, by the rule, from each distinct text of the range (/v3/AIAgent/AIExtractBatch); one answer per cell, in the range's shape.</summary>
    public class AI_TextExtract_Form : AI_TextBatch_Form
    {
        public AI_TextExtract_Form() : base("AI批量提取文本", "提取规则：", true) { }

        protected override Func<string, List<List<string>>> PrepareRequest()
        {
            var tar = RangeHelper.GetRangeValid(tbRng.GetRange());
            if (tar == null || string.IsNullOrWhiteSpace(tbRule.Text))
            {
                MessageBox.Show("请选择有效区域并填写提取规则", Text);
                return null;
            }
            var mdr = new MultiAreaDatar();
            mdr.Read(tar, false, true);
            // The map is keyed by cell text and holds the 1-based locations of that text, so a
            // text repeated in several cells is sent once and its answer is copied to each of
            // those cells.
            var map = AiFuncHelper.BuildValueLocationMap(mdr);
            var request = new AIExtractBatchRequest { DataList = map.Keys.ToList(), ExtractRule = tbRule.Text.Trim(), modelId = Model };
            return userCert =>
            {
                var answers = Post<AIExtractBatchResponse>("/v3/AIAgent/AIExtractBatch", request, userCert).DataList;
                // The reply grid has the range's shape, and every cell starts as an empty string.
                var rows = Enumerable.Range(0, mdr.rows).Select(_ => Enumerable.Repeat("", mdr.cols).ToList()).ToList();
                // Answers pair with DataList by position; the loop stops at the shorter list, so a
                // text without an answer leaves its cells empty.
                for (int i = 0; i < request.DataList.Count && i < answers.Count; i++)
                    foreach (var loc in map[request.DataList[i]])
                        rows[loc.row - 1][loc.col - 1] = answers[i];
                return rows;
            };
        }
    }

    /// <summary>Generates text by the rule (/v3/AIAgent/AIGenerate); one generated item per row.</summary>
    public class AI_TextGen_Form : AI_TextBatch_Form
    {
        public AI_TextGen_Form() : base("AI文本生成", "生成规则：", false) { }

        protected override Func<string, List<List<string>>> PrepareRequest()
        {
            if (string.IsNullOrWhiteSpace(tbRule.Text))
            {
                MessageBox.Show("请填写生成规则", Text);
                return null;
            }
            var request = new AIGenerateRequest { txt = tbRule.Text.Trim(), modelId = Model };
            // Each generated text becomes a one-column row, so export writes the texts down a
            // single column.
            return userCert => Post<AIGenerateResponse>("/v3/AIAgent/AIGenerate", request, userCert).TxtList.Select(t => new List<string> { t }).ToList();
        }
    }
}
