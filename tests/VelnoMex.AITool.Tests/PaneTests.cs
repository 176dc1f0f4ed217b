/*
 * Tests the task panes. The web panes are driven through the WebView2 stub: PostFromPage plays the
 * page, and Posted reads back what the pane sent to it. The formula-editor panes are driven by
 * selecting a cell, clicking the toolbar buttons found by name and checking the cell's formula and
 * the editor's text.
 */
using System;
using System.Linq;
using System.Windows.Forms;
using AliAI;
using Microsoft.Web.WebView2.WinForms;
using Newtonsoft.Json.Linq;
using TencentAI;
using VelnoMex.AI.Toolkit;
using VelnoMex.AITool.AIChat;
using VelnoMex.AITool.AIGenFormula;
using VelnoMex.AITool.Par_AICustomerSupport;
using WebApi.v3.Model;
using Xunit;
using Excel = Microsoft.Office.Interop.Excel;

namespace VelnoMex.AITool.Tests
{
    public class PaneTests
    {
        /// <summary>
        /// Every message the pane posts must be a JSON object; JObject.Parse throws on anything
        /// else and fails the test.
        /// </summary>
        static JObject[] Posted(WebView2 w) => w.CoreWebView2.PostedMessages.Select(JObject.Parse).ToArray();

        [Fact]
        public void FormulaAssistant_RefusesNonMembers_AndStreamsTheReplyIntoThePage()
        {
            Env.NewSheet();
            var pane = new AIFormulaAssistant_Pane();
            pane.Init();
            var web = Env.Get<WebView2>(pane, "webView");
            // Init has already navigated the WebView to the pane's local page.
            Assert.EndsWith("Assistant.html", web.CoreWebView2.Source);

            // The page's sendMsg action; the signed-in tester is not a member, so the pane must
            // answer with an error message rather than a reply.
            web.CoreWebView2.PostFromPage("{\"action\":\"sendMsg\",\"text\":\"求和\"}");
            Assert.Contains(Posted(web), m => (string)m["type"] == "error" && ((string)m["text"]).Contains("仅限会员"));

            // Past the membership gate: the pane's own client, the v3 service, 015's agent and the vendor.
            var client = Env.Get<AIAssistantForwardClient>(pane, "assis");
            // Run off the test thread: the pane installed WinForms' context here, which the client's awaits would wait for.
            Assert.Equal("", System.Threading.Tasks.Task.Run(() => client.SendMsg(UserCertHelper.GetLocalUserCert(), new AIFormulaRequest { prompt = "对A列求和", sessionId = "s1" })).Result);
            var msgs = Posted(web);
            Assert.Contains(msgs, m => (string)m["type"] == "reply" && ((string)m["text"]).Contains("对A列求和"));
            // The stream ends with a message whose text is done, after the reply chunks.
            Assert.Equal("done", (string)msgs.Last()["text"]);
        }

        [Fact]
        public void LkeChat_StreamsTheReplyIntoThePage()
        {
            Env.NewSheet();
            var pane = new AILKE_Pane();
            pane.Init();
            var web = Env.Get<WebView2>(pane, "webView");
            Assert.EndsWith("lke.html", web.CoreWebView2.Source);
            var client = Env.Get<AILkeForwardClient>(pane, "lk");
            // Like the formula assistant, the LKE client awaits, so it is run on the pool to avoid
            // deadlocking on the pane's context.
            System.Threading.Tasks.Task.Run(() => client.SendMsg(UserCertHelper.GetLocalUserCert(), new AILkeRequest { prompt = "你好小助手", visitorId = "v1", sessionId = "s1" })).Wait();
            var msgs = Posted(web);
            Assert.Contains(msgs, m => (string)m["type"] == "reply" && ((string)m["text"]).Contains("你好小助手"));
            // For this client the last message is a status message rather than a reply.
            Assert.Equal("status", (string)msgs.Last()["type"]);
        }

        [Fact]
        public void FormulaEditor_FormatsTheActiveCellsFormula_AndWritesItBack()
        {
            var ws = Env.NewSheet();
            var cell = ws.Range["A1"];
            cell.Formula = "=IF(B1>0,SUM(B1:B3),0)";
            cell.Select();
            var pane = new FormulaEditor_Pane();
            // The pane is never shown, so its Load handler is invoked directly; it reads the
            // active cell's formula into the editor.
            Env.Call(pane, "FormulaEditor_Pane_Load", pane, EventArgs.Empty);
            var editor = Env.Get<ScintillaNET.Scintilla>(pane, "Scintilla1");
            Assert.Equal("=IF(B1>0,SUM(B1:B3),0)", editor.Text);

            Env.Get<ToolStripButton>(pane, "Format").PerformClick();
            // Formatting spreads the formula over several lines, and Finsh still writes it back as
            // one line with the edit kept.
            Assert.Contains("\n", editor.Text);
            editor.Text = editor.Text.Replace("SUM", "MAX");
            Env.Get<ToolStripButton>(pane, "Finsh").PerformClick();
            Assert.Equal("=IF(B1>0,MAX(B1:B3),0)", (string)cell.Formula);
        }

        [Fact]
        public void FormulaEditor_WritesBackLinesBrokenWithEnter()
        {
            var ws = Env.NewSheet();
            var cell = ws.Range["A1"];
            cell.Select();
            var pane = new FormulaEditor_Pane();
            var editor = Env.Get<ScintillaNET.Scintilla>(pane, "Scintilla1");
            // Without the Load handler the editor starts empty, so the text is set directly; the
            // CR LF pairs and tabs are dropped on write-back.
            editor.Text = "=SUM(\r\n\tB1:B3\r\n)";
            Env.Get<ToolStripButton>(pane, "Finsh").PerformClick();
            Assert.Equal("=SUM(B1:B3)", (string)cell.Formula);
        }

        [Fact]
        public void FormulaEditor_TellsTheUserWhenTheFormulaIsRejected_AndKeepsTheLayout()
        {
            var ws = Env.NewSheet();
            var cell = ws.Range["A1"];
            cell.Formula = "=SUM(B1:B3)";
            cell.Select();
            var pane = new FormulaEditor_Pane();
            var editor = Env.Get<ScintillaNET.Scintilla>(pane, "Scintilla1");
            // The closing parenthesis is missing, so the formula is rejected: exactly one message
            // box appears, the editor keeps its multi-line text and the cell keeps its old
            // formula.
            editor.Text = "=SUM(\n\tB1:B3";
            var shown = Env.Dismissing(() => Env.Get<ToolStripButton>(pane, "Finsh").PerformClick());
            Assert.Single(shown);
            Assert.Equal("=SUM(\n\tB1:B3", editor.Text);
            Assert.Equal("=SUM(B1:B3)", (string)cell.Formula);
        }

        [Fact]
        public void ChatPane_OpensTheChosenSite()
        {
            Env.NewSheet();
            var pane = new AIChat_Pane();
            pane.Init();
            pane.ShowModel(AIChatModelType.Kimi);
            // ShowModel navigates the pane's WebView to the address kept in AIChatModelUrl for the
            // chosen model.
            Assert.Equal(AIChatModelUrl.Kimi, Env.Get<WebView2>(pane, "webView").CoreWebView2.Source);
        }

        [Fact]
        public void CustomerSupport_PageGetsTheBridge()
        {
            Env.NewSheet();
            var pane = new AICustomerSupport_Pane();
            // This pane is set up through CreateControl rather than Init, which is enough to load
            // support.html and register the VstoBridge as the page's host object named vsto.
            pane.CreateControl();
            var web = Env.Get<WebView2>(pane, "webView");
            Assert.EndsWith("support.html", web.CoreWebView2.Source);
            Assert.IsType<VstoBridge>(web.CoreWebView2.HostObjects["vsto"]);
        }
    }
}
