// Stand-in for the suite's v3 web service: the routes that 003 and 004 call, each handing its request on
// to the matching 015 workflow or agent (AliAI.App family, which carries the model id) and wrapping the
// reply in 016's ApiResponse, as the real service would. A request without a UserCert header is refused.
// The app ids and key are whatever the host's appSettings give (AI.AppId.<name>, AI.ApiKey); the vendors
// are reached through 015's own settings (VendorUrls). Serves 127.0.0.1 only.
using System;
using System.Collections.Generic;
using System.Configuration;
using System.IO;
using System.Linq;
using System.Net;
using System.Text;
using System.Threading;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;
using WebApi.AIComponent.AliAI.App;
using WebApi.AIComponent.TencentAI.Lke;
using WebApi.v3.Model;

namespace WebApiV3
{
    public class V3Server : IDisposable
    {
        readonly HttpListener listener = new HttpListener();
        public string BaseUrl { get; }

        public V3Server(int port)
        {
            BaseUrl = "http://127.0.0.1:" + port;
            listener.Prefixes.Add(BaseUrl + "/");
            listener.Start();
            new Thread(Loop) { IsBackground = true }.Start();
        }

        static void Main(string[] args)
        {
            var port = args.Length > 0 ? int.Parse(args[0]) : 5080;
            using (var s = new V3Server(port)) { Console.WriteLine("v3 service stand-in on " + s.BaseUrl); Thread.Sleep(Timeout.Infinite); }
        }

        public void Dispose() { try { listener.Stop(); } catch { } }

        void Loop()
        {
            while (listener.IsListening)
            {
                HttpListenerContext ctx;
                try { ctx = listener.GetContext(); } catch { return; }
                ThreadPool.QueueUserWorkItem(_ => { try { Handle(ctx); } catch (Exception e) { try { Send(ctx.Response, QuickResponse.Failed(e.Message)); } catch { } } finally { try { ctx.Response.Close(); } catch { } } });
            }
        }

        static string App(string name) => ConfigurationManager.AppSettings["AI.AppId." + name] ?? name;
        static string Key => ConfigurationManager.AppSettings["AI.ApiKey"] ?? "local";

        void Handle(HttpListenerContext ctx)
        {
            var body = new StreamReader(ctx.Request.InputStream, Encoding.UTF8).ReadToEnd();
            T In<T>() => JsonConvert.DeserializeObject<T>(body);
            var res = ctx.Response;
            // The address 002's LKE chat posts to (its AI.LkeProxyUrl), with no login: the request gets the LKE bot key
            // and goes on to the vendor's SSE address (015's VendorUrls.LkeSse); the vendor's reply streams back unchanged.
            if (ctx.Request.Url.AbsolutePath == "/v1/qbot/chat/sse")
            {
                var b = JObject.Parse(body); b["bot_app_key"] = App("LkeBotKey");
                using (var c = new System.Net.Http.HttpClient { Timeout = Timeout.InfiniteTimeSpan })
                using (var r = c.SendAsync(new System.Net.Http.HttpRequestMessage(System.Net.Http.HttpMethod.Post, WebApi.AIComponent.VendorUrls.LkeSse) { Content = new System.Net.Http.StringContent(b.ToString(Formatting.None), Encoding.UTF8, "application/json") }, System.Net.Http.HttpCompletionOption.ResponseHeadersRead).Result)
                {
                    res.StatusCode = (int)r.StatusCode; res.ContentType = r.Content.Headers.ContentType?.ToString(); res.SendChunked = true;
                    r.Content.ReadAsStreamAsync().Result.CopyTo(res.OutputStream);
                }
                return;
            }
            if (string.IsNullOrEmpty(ctx.Request.Headers["UserCert"])) { Send(res, new ApiResponseBase { StatusCode = ApiCodes.LoginFailed, Code = ApiCodes.QueLoginFailed, Message = "请先登录", Extra = "" }); return; }
            switch (ctx.Request.Url.AbsolutePath)
            {
                case "/v3/AIAgent/AIAskBatch": { var r = In<AIAskBatchRequest>(); Reply(res, new WorkFlowAskBatch(App("AskBatch"), Key).SendMsg(r.DataList, r.IsOnlyAns, r.modelId).Result, t => new AIAskBatchResponse { DataList = List(t) }); break; }
                case "/v3/AIAgent/AIChoiceBatch": { var r = In<AIChoiceBatchRequest>(); Reply(res, new WorkFlowChoiceBatch(App("ChoiceBatch"), Key).SendMsg(r.queAnswerTable, r.modelId).Result, t => new AIChoiceBatchResponse { TxtList = List(t) }); break; }
                case "/v3/AIAgent/AISimilarText": Reply(res, new WorkFlowSimilarText(App("SimilarText"), Key).SendMsg(In<AISimilarTextRequest>()).Result, t => new AISimilarTextResponse { TxtList = List(t) }); break;
                case "/v3/AIAgent/AISplitBatch": { var r = In<AISplitBatchRequest>(); Reply(res, new WorkFlowSplitBatch(App("SplitBatch"), Key).SendMsg(r.txtList, r.splitRule, r.modelId).Result, t => new AISplitBatchResponse { TxtTable = JsonConvert.DeserializeObject<List<List<string>>>(t) }); break; }
                case "/v3/AIAgent/AITranslateBatch": { var r = In<AITranslateBatchRequest>(); Reply(res, new WorkFlowTranslateBatch(App("TranslateBatch"), Key).SendMsg(r.TxtList, r.Lan, r.modelId).Result, t => new AITranslateBatchResponse { TxtList = List(t) }); break; }
                case "/v3/AIAgent/AIExtractBatch": { var r = In<AIExtractBatchRequest>(); Reply(res, new WorkFlowExtractBatch(App("ExtractBatch"), Key).SendMsg(r.DataList, r.ExtractRule, r.modelId).Result, t => new AIExtractBatchResponse { DataList = List(t) }); break; }
                case "/v3/AIAgent/AITranslate": { var r = In<AITranslateRequest>(); Reply(res, new WorkFlowTranslate(App("Translate"), Key).SendMsg(r.txt, r.lan, r.modelId).Result, t => t); break; }
                case "/v3/AIAgent/AIExtract": { var r = In<AIExtractRequest>(); Reply(res, new WorkFlowExtract(App("Extract"), Key).SendMsg(r.txt, r.extractRule, r.modelId).Result, t => t); break; }
                case "/v3/AIAgent/AIAsk": { var r = In<AIAskRequest>(); Reply(res, new WorkFlowAsk(App("Ask"), Key).SendMsg(string.IsNullOrEmpty(r.question) ? r.txt : r.question, r.data, r.modelId).Result, t => t); break; }
                case "/v3/AIAgent/AIGenerate": { var r = In<AIGenerateRequest>(); Reply(res, new WorkFlowGenerate(App("Generate"), Key).SendMsg(r.txt, r.modelId).Result, t => new AIGenerateResponse { TxtList = List(t) }); break; }
                case "/v3/AIAgent/AISplit": { var r = In<AISplitRequest>(); Reply(res, new WorkFlowSplit(App("Split"), Key).SendMsg(r.txt, r.splitRule, r.modelId).Result, t => new AISplitResponse { TxtList = List(t) }); break; }
                case "/v3/AIAgent/AIChoice": Reply(res, new WorkFlowChoice(App("Choice"), Key).SendMsg(In<AIChoiceRequest>()).Result, t => t); break;
                case "/v3/AICommonAnalysis/AIQuery": Reply(res, new AgentCommonAnalysis(App("CommonAnalysis"), Key).SendMsg(In<AICommonAnalysisRequest>()).Result, t => t); break;
                case "/v3/AIFormula/Completion": { var r = In<AIFormulaRequest>(); Forward(res, new AgentFormulaForward(App("Formula"), Key, "").SendMsg_Stream_Forward(r.prompt, r.sessionId, CancellationToken.None)); break; }
                case "/v3/AICmd/Completion": { var r = In<AICmdRequest>(); Forward(res, new AgentCmdForward(App("Cmd"), Key, "").SendMsg_Stream_Forward(r.prompt, r.sessionId, CancellationToken.None)); break; }
                case "/v3/AILke/Completion": { var r = In<AILkeRequest>(); Forward(res, new AILkeForward(WebApi.AIComponent.VendorUrls.LkeSse, App("LkeBotKey")).SendMsg_Stream(r.visitorId ?? Guid.NewGuid().ToString(), r.sessionId ?? Guid.NewGuid().ToString(), r.prompt, CancellationToken.None)); break; }
                default: res.StatusCode = 404; Send(res, QuickResponse.Failed("no route")); break;
            }
        }

        /// <summary>A workflow's output text is a JSON array for list answers; a plain text is a list of one.</summary>
        static List<string> List(string t)
        {
            try { return JArray.Parse(t).Select(x => x.Type == JTokenType.String ? (string)x : x.ToString(Formatting.None)).ToList(); } catch { return new List<string> { t }; }
        }

        static void Reply<T>(HttpListenerResponse res, ResponseData rd, Func<string, T> map)
        {
            if (!rd.isSucceed || rd.rpy?.output == null) { Send(res, QuickResponse.Failed(rd.msg)); return; }
            Send(res, QuickResponse.Succeed(map(rd.rpy.output.text)));
        }

        static void Forward(HttpListenerResponse res, IEnumerable<System.Threading.Tasks.Task<string>> lines)
        {
            res.StatusCode = 200; res.ContentType = "text/event-stream; charset=utf-8"; res.SendChunked = true;
            foreach (var l in lines) { var b = Encoding.UTF8.GetBytes(l.Result); res.OutputStream.Write(b, 0, b.Length); res.OutputStream.Flush(); }
        }

        static void Send(HttpListenerResponse res, object o)
        {
            var b = Encoding.UTF8.GetBytes(JsonConvert.SerializeObject(o));
            res.ContentType = "application/json; charset=utf-8"; res.ContentLength64 = b.Length; res.OutputStream.Write(b, 0, b.Length);
        }
    }
}
