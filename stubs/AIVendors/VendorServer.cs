// Stand-in for the AI vendors that 015_WebApiAIComponent calls: the DashScope app completion API
// (/api/v1/apps/{appId}/completion, plain or SSE), the Tencent LKE chat SSE (/v1/qbot/chat/sse), the Coze
// workflow API (/v1/workflow/run) and an OpenAI-style chat endpoint (.../chat/completions).
// An AI model can't be rebuilt: each answer is made from the request's own input by the plain rules in
// Answer, and returned in the vendor's reply shape, streaming where the caller streams. 127.0.0.1 only.
using System;
using System.IO;
using System.Linq;
using System.Net;
using System.Text;
using System.Text.RegularExpressions;
using System.Threading;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;

namespace AIVendors
{
    public class VendorServer : IDisposable
    {
        readonly HttpListener listener = new HttpListener();
        public string BaseUrl { get; }

        public VendorServer(int port)
        {
            BaseUrl = "http://127.0.0.1:" + port;
            listener.Prefixes.Add(BaseUrl + "/");
            listener.Start();
            new Thread(Loop) { IsBackground = true }.Start();
        }

        static void Main(string[] args)
        {
            var port = args.Length > 0 ? int.Parse(args[0]) : 5081;
            using (var s = new VendorServer(port)) { Console.WriteLine("AI vendor stand-in on " + s.BaseUrl); Thread.Sleep(Timeout.Infinite); }
        }

        public void Dispose() { try { listener.Stop(); } catch { } }

        void Loop()
        {
            while (listener.IsListening)
            {
                HttpListenerContext ctx;
                try { ctx = listener.GetContext(); } catch { return; }
                ThreadPool.QueueUserWorkItem(_ => { try { Handle(ctx); } catch { } finally { try { ctx.Response.Close(); } catch { } } });
            }
        }

        void Handle(HttpListenerContext ctx)
        {
            var req = ctx.Request; var res = ctx.Response;
            var body = JObject.Parse(new StreamReader(req.InputStream, Encoding.UTF8).ReadToEnd());
            var path = req.Url.AbsolutePath;
            // Any Authorization value that starts with "Bearer " and has at least one character
            // after it is accepted, so the DashScope, Coze and OpenAI-style routes never reject a
            // wrong key; the real services check the key itself and refuse unknown ones.
            var bearer = (req.Headers["Authorization"] ?? "").StartsWith("Bearer ") && req.Headers["Authorization"].Length > 7;
            if (path.StartsWith("/api/v1/apps/"))
            {
                if (!bearer) { Send(res, 401, new { request_id = Guid.NewGuid().ToString(), code = "InvalidApiKey", message = "Invalid API-key provided." }); return; }
                var input = (JObject)body["input"];
                var text = Answer(input["biz_params"] as JObject, (string)input["prompt"]);
                var sid = (string)input["session_id"] ?? Guid.NewGuid().ToString("N");
                var rid = Guid.NewGuid().ToString();
                Func<string, string, object> reply = (t, fin) => new { output = new { text = t, finish_reason = fin, session_id = sid }, usage = new { }, request_id = rid };
                if (req.Headers["X-DashScope-SSE"] != "enable") { Send(res, 200, reply(text, "stop")); return; }
                var half = text.Substring(0, text.Length / 2);
                Stream(res, "id:1\nevent:result\n:HTTP_STATUS/200\ndata:" + Json(reply(half, "null")) + "\n\n",
                            "id:2\nevent:result\n:HTTP_STATUS/200\ndata:" + Json(reply(text, "stop")) + "\n\n");
            }
            else if (path == "/v1/qbot/chat/sse")
            {
                // Only an empty or absent bot_app_key is refused; any other value is served,
                // whereas the real LKE service answers only for a key it knows.
                if (string.IsNullOrEmpty((string)body["bot_app_key"])) { Stream(res, "event:error\ndata:" + Json(new { type = "error", error = new { code = 460001, message = "bot_app_key is empty" } }) + "\n\n"); return; }
                var vars = body["custom_variables"] as JObject;
                var text = Answer(vars, (string)body["content"]);
                var rid = (string)body["request_id"];
                object Rep(string t, bool fin, bool self = false) => new { type = "reply", payload = new { request_id = rid, content = t, session_id = (string)body["session_id"], is_from_self = self, is_final = fin } };
                var runOut = JsonConvert.SerializeObject(new { rlt = text });
                var stat = new { type = "token_stat", payload = new { request_id = rid, procedures = new[] { new { debugging = new { content = text, work_flow = new { run_nodes = new[] { new { output = runOut } } } } } } } };
                Stream(res, "event:reply\ndata:" + Json(Rep((string)body["content"], true, true)) + "\n\n",
                            "event:reply\ndata:" + Json(Rep(text.Substring(0, text.Length / 2), false)) + "\n\n",
                            "event:reply\ndata:" + Json(Rep(text, true)) + "\n\n",
                            "event:token_stat\ndata:" + Json(stat) + "\n\n");
            }
            else if (path == "/v1/workflow/run")
            {
                if (!bearer) { Send(res, 401, new { code = 4100, msg = "authentication is invalid" }); return; }
                var text = Answer(body["parameters"] as JObject, (string)body["parameters"]?["prompt"]);
                var nested = new { content_type = 1, data = text, original_result = (object)null, type_for_model = 2 };
                Send(res, 200, new { code = 0, msg = "Success", data = Json(nested), execute_id = Guid.NewGuid().ToString(), usage = new { } });
            }
            else if (path.EndsWith("/chat/completions"))
            {
                if (!bearer) { Send(res, 401, new { error = new { code = "invalid_api_key", message = "Incorrect API key provided." } }); return; }
                var text = Answer(null, (string)body["messages"].Last["content"]);
                var model = (string)body["model"]; var id = "chatcmpl-" + Guid.NewGuid().ToString("N");
                // The choice index is sent as the string "0", where OpenAI sends the number 0.
                if (body.Value<bool>("stream") != true) { Send(res, 200, new { id, @object = "chat.completion", model, choices = new[] { new { index = "0", finish_reason = "stop", message = new { role = "assistant", content = text } } } }); return; }
                // The chunks carry only content deltas, cut after each whitespace run. The OpenAI
                // stream also opens with a delta that holds the role and sends a chunk with
                // finish_reason set before [DONE]; neither is sent here.
                var parts = Regex.Split(text, @"(?<=\s)").Where(p => p.Length > 0).Select(p => "data: " + Json(new { id, @object = "chat.completion.chunk", model, choices = new[] { new { index = "0", delta = new { content = p } } } }) + "\n\n");
                Stream(res, parts.Concat(new[] { "data: [DONE]\n\n" }).ToArray());
            }
            else Send(res, 404, new { message = "no route " + path });
        }

        /// <summary>
        /// The answer made from the input alone: a question/options table takes each row's first option,
        /// a similar-text request the candidate sharing most characters with each target, a split request
        /// each text cut at punctuation and spaces, any other list its items in turn, else the single text.
        /// Lists come back as JSON text, as a workflow's output node returns them.
        /// </summary>
        public static string Answer(JObject p, string prompt)
        {
            JToken Arr(string k) { var t = p?[k]; if (t == null) return null; if (t.Type == JTokenType.String) { try { return JToken.Parse((string)t); } catch { return null; } } return t; }
            string Txt(params string[] ks) => ks.Select(k => p?[k]?.Type == JTokenType.String ? (string)p[k] : null).FirstOrDefault(s => !string.IsNullOrEmpty(s));
            var table = Arr("queAnswerTable") as JArray;
            if (table != null) return Json(table.Select(r => ((string)r[1] ?? "").Split(';', '；', ',', '，')[0].Trim()));
            var list = (Arr("txtList") ?? Arr("dataList") ?? Arr("txtJson")) as JArray;
            var all = Arr("allTxtList") as JArray;
            if (list != null && all != null)
                return Json(list.Select(t => all.Select(a => (string)a).OrderByDescending(a => a.Intersect((string)t).Count()).FirstOrDefault() ?? ""));
            if (list != null && p["splitRule"] != null) return Json(list.Select(t => Split((string)t)));
            if (list != null) return Json(list.Select(t => (string)t));
            var one = Txt("txt", "input", "content", "question", "data");
            if (one != null && p["splitRule"] != null) return Json(Split(one));
            if (one != null && p["answerList"] != null) return ((string)p["answerList"]).Split(';', '；', ',', '，')[0].Trim();
            return one ?? prompt ?? "";
        }

        static string[] Split(string t) => Regex.Split(t ?? "", @"[\s,，;；、/|]+").Where(s => s.Length > 0).ToArray();
        static string Json(object o) => JsonConvert.SerializeObject(o, Formatting.None);

        static void Send(HttpListenerResponse res, int status, object o)
        {
            var b = Encoding.UTF8.GetBytes(Json(o));
            res.StatusCode = status; res.ContentType = "application/json; charset=utf-8";
            res.ContentLength64 = b.Length; res.OutputStream.Write(b, 0, b.Length);
        }

        static void Stream(HttpListenerResponse res, params string[] events)
        {
            res.StatusCode = 200; res.ContentType = "text/event-stream; charset=utf-8"; res.SendChunked = true;
            foreach (var e in events) { var b = Encoding.UTF8.GetBytes(e); res.OutputStream.Write(b, 0, b.Length); res.OutputStream.Flush(); }
        }
    }
}
