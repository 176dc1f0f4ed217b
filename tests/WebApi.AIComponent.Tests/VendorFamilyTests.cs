/*
 * Sends requests from each vendor client class to one local VendorServer that the class fixture
 * shares. The fixture writes the server's address into the static VendorUrls settings before any
 * test runs. Tests check unwrapped workflow output, streamed event lines, and failures on an empty
 * key or a closed port. One test points LkeSse at a closed port and restores it in finally, so the
 * later tests still reach the server.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Threading;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;
using WebApi.AIComponent;
using WebApi.v3.Model;
using Xunit;
using Ali = WebApi.AIComponent.AliAI;
using Tencent = WebApi.AIComponent.TencentAI;
using Coze = WebApi.AIComponent.ByteDanceAI.APP;

namespace WebApi.AIComponent.Tests
{
    /// <summary>Each 015 family sends its request to the vendor stand-in, whose address the settings name.</summary>
    public class VendorFamilyTests : IClassFixture<VendorFamilyTests.Vendor>
    {
        /// <summary>
        /// xUnit builds this fixture once for all tests in the class and disposes it after the last
        /// one.
        /// </summary>
        public class Vendor : IDisposable
        {
            public AIVendors.VendorServer Server;
            public Vendor()
            {
                var l = new TcpListener(IPAddress.Loopback, 0); l.Start(); var port = ((IPEndPoint)l.LocalEndpoint).Port; l.Stop();
                Server = new AIVendors.VendorServer(port);
                VendorUrls.DashScope = Server.BaseUrl;
                // LkeSse holds the full event-stream path, while the other two settings take the
                // bare base URL.
                VendorUrls.LkeSse = Server.BaseUrl + "/v1/qbot/chat/sse";
                VendorUrls.Coze = Server.BaseUrl;
            }
            public void Dispose() => Server.Dispose();
        }
        readonly Vendor v;
        public VendorFamilyTests(Vendor v) { this.v = v; }

        [Fact]
        public void AliAppWorkflow_ReturnsWorkflowText_AndReportsRefusedKey()
        {
            var table = new List<List<string>> { new List<string> { "1+1?", "2;3" }, new List<string> { "sky?", "blue;red" } };
            // Each row is a question followed by its ";"-separated choices; the output text is a
            // JSON array with one chosen answer per row.
            var rd = new Ali.App.WorkFlowChoiceBatch("app1", "key").SendMsg(table, WebAIModelEnum.DouBao).Result;
            Assert.True(rd.isSucceed, rd.msg);
            Assert.Equal(new[] { "2", "blue" }, JsonConvert.DeserializeObject<string[]>(rd.rpy.output.text));

            // An empty key is refused, and the reply carries the vendor's error text in msg
            // instead of throwing.
            var bad = new Ali.App.AgentCommonAnalysis("app1", "").SendMsg(new AICommonAnalysisRequest { prompt = "x", sysPrompt = "y" }).Result;
            Assert.False(bad.isSucceed);
            Assert.Equal("Invalid API-key provided.", bad.msg);
        }

        [Fact]
        public void AliAgentForward_PassesTheEventStreamThrough()
        {
            // Each streamed item is a task, and .Result blocks on each line in turn; the lines
            // include both "event:" and "data:" lines.
            var lines = new Ali.App.AgentFormulaForward("app2", "key", "").SendMsg_Stream_Forward("求和公式", "s1", CancellationToken.None).Select(t => t.Result).ToList();
            Assert.Contains("event:result\n", lines);
            // Substring(5) drops the "data:" prefix so that the last data line parses as JSON.
            var last = JObject.Parse(lines.Last(l => l.StartsWith("data:")).Substring(5));
            Assert.Equal("stop", (string)last["output"]["finish_reason"]);
            Assert.Equal("s1", (string)last["output"]["session_id"]);
            Assert.Equal("求和公式", (string)last["output"]["text"]);
        }

        [Fact]
        public void OpenAiStyleModel_AnswersPlainAndStreamed()
        {
            var m = new Ali.Model.AIModel(v.Server.BaseUrl + "/compatible-mode/v1/chat/completions", "key", "qwen-max");
            var rd = m.SendMsg("hello there").Result;
            Assert.True(rd.isSucceed, rd.msg);
            Assert.Equal("hello there", rd.rpy.choices[0].message.content);
            var got = "";
            // The handler must be attached before streaming, because the text arrives only through
            // RecvDataMsg deltas while SendMsg_Stream itself returns an empty string.
            m.RecvDataMsg += r => got += r.choices[0].delta.content;
            Assert.Equal("", m.SendMsg_Stream("a b c").Result);
            Assert.Equal("a b c", got);
        }

        [Fact]
        public void TencentWorkflow_ReturnsTheLastNodesRlt()
        {
            var req = new AISimilarTextRequest { TxtList = new List<string> { "apple pie" }, AllTxtList = new List<string> { "car", "apple tart", "sky" } };
            var r = new Tencent.APP.WorkFlowSimilarText("bot").SendMsg(req).Result;
            // One target gives one result: the candidate closest to "apple pie".
            Assert.Equal(new[] { "apple tart" }, JsonConvert.DeserializeObject<string[]>(r));
        }

        [Fact]
        public void TencentWorkflow_FailsOnARefusedKeyOrAnUnreachableService_InsteadOfAnswering()
        {
            // The refusal surfaces as an exception; .Result wraps it in an AggregateException, so
            // GetBaseException reaches the original message.
            var refused = Assert.ThrowsAny<Exception>(() => new Tencent.APP.WorkFlowAsk("").SendMsg("1+1?").Result);
            Assert.Contains("bot_app_key is empty", refused.GetBaseException().Message);

            // The listener is stopped at once, so nothing listens on that port and the request
            // fails to connect.
            var l = new TcpListener(IPAddress.Loopback, 0); l.Start(); var closed = ((IPEndPoint)l.LocalEndpoint).Port; l.Stop();
            var url = VendorUrls.LkeSse;
            VendorUrls.LkeSse = "http://127.0.0.1:" + closed + "/v1/qbot/chat/sse";
            try { Assert.ThrowsAny<Exception>(() => new Tencent.APP.WorkFlowAsk("bot").SendMsg("1+1?").Result); }
            finally { VendorUrls.LkeSse = url; }
        }

        [Fact]
        public void TencentLkeForward_StreamsRepliesEndingFinal()
        {
            var lines = new Tencent.Lke.AILkeForward(VendorUrls.LkeSse, "bot").SendMsg_Stream("v1", "s1", "你好", CancellationToken.None).Select(t => t.Result).ToList();
            // Only "reply" events are kept, and the last of these must be the final one, not from
            // self, echoing the question.
            var replies = lines.Where(l => l.StartsWith("data:")).Select(l => JObject.Parse(l.Substring(5))).Where(j => (string)j["type"] == "reply").ToList();
            var final = replies.Last()["payload"].ToObject<Tencent.Lke.Payload_Reply>();
            Assert.True(final.is_final);
            Assert.False(final.is_from_self);
            Assert.Equal("你好", final.content);
        }

        [Fact]
        public void CozeWorkflow_UnwrapsTheNestedData()
        {
            var n = new Coze.WorkFlowSplitBatch("token", "wf1").SendMsg(new List<string> { "a, b", "c d" }, "by comma").Result;
            // data is a JSON string holding one array of parts per input row.
            Assert.Equal(new[] { new[] { "a", "b" }, new[] { "c", "d" } }, JsonConvert.DeserializeObject<string[][]>(n.data));
        }
    }
}
