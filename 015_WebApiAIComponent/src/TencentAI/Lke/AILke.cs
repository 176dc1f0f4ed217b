/*
 * Runs a workflow on a streaming chat service and reduces its event stream to one string. SendMsg
 * fills a Request with the caller's custom variables and ids. ProcessStreamAsync posts it, reads
 * the server-sent event lines, keeps the last reply and token_stat payloads, and then digs the
 * final workflow output out of the token_stat data. Every data payload is also raised through
 * RecvDataMsg as it arrives, and failures are raised through RecvErrorMsg before being thrown.
 */
using System;
using System.Net.Http;
using System.Text;
using System.Collections.Generic;
using System.Threading.Tasks;
using System.Security.Authentication;
using System.IO;
using Newtonsoft.Json.Linq;
using Newtonsoft.Json;
using System.Net.Http.Headers;

namespace WebApi.AIComponent.TencentAI.Lke
{
    public class AILke
    {
        private string sseUrl = "";
        private string botAppKey = "";
        public AILke(string sseUrl, string botAppKey)
        {
            this.sseUrl = sseUrl;
            this.botAppKey = botAppKey;
        }

        public delegate void ReplyDataMsg(string data);
        /// <summary>
        /// Raised once for each data: line and each reply: line, on the thread that reads the
        /// stream, before any of the final result is parsed.
        /// </summary>
        public event ReplyDataMsg RecvDataMsg;

        public delegate void ReplyErrorMsg(string msg);
        /// <summary>
        /// Raised with the exception message just before a request or stream failure is rethrown.
        /// It is not raised for problems while extracting the result.
        /// </summary>
        public event ReplyErrorMsg RecvErrorMsg;

        public async Task<string> SendMsg_Stream(string visitorId, string sessionId, JObject customVariables)
        {
            JObject reqBody = new JObject();

            try
            {
                reqBody.Add("custom_variables", customVariables);
                reqBody.Add("bot_app_key", botAppKey);
                reqBody.Add("visitor_biz_id", visitorId);
                reqBody.Add("session_id", sessionId);
                reqBody.Add("request_id", Guid.NewGuid().ToString());

                return "";
            }
            catch(Exception e)
            {
                return e.Message;
            }
        }

        public async Task<string> SendMsg(string visitorId, string sessionId, Dictionary<string,string> customVariables)
        {
            Request reqBody = new Request();

            try
            {
                reqBody.custom_variables = customVariables;
                reqBody.bot_app_key = botAppKey;
                reqBody.visitor_biz_id = visitorId;
                reqBody.session_id = sessionId;
                reqBody.request_id = Guid.NewGuid().ToString();
                // Every request carries workflow_status "enable" and a fixed start text as
                // content, and the caller has no control over either field.
                reqBody.workflow_status = "enable";
                reqBody.content = "开始";

                string result = await ProcessStreamAsync(reqBody);

                return result;
            }
            catch (Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// Works in two phases. First the whole event stream is read, then the stored token_stat
        /// payload is parsed for the result, so nothing is returned until the server closes the
        /// stream.
        /// </summary>
        private async Task<string> ProcessStreamAsync(Request req)
        {
            string replyData = "";
            string tokenStatData = "";

            try
            {
                // The TLS handshake is limited to TLS 1.2.
                var handler = new HttpClientHandler
                {
                    SslProtocols = SslProtocols.Tls12
                };

                using (var client = new HttpClient(handler))
                {
                    // With no timeout, the read loop below waits for as long as the server keeps
                    // the stream open.
                    client.Timeout = System.Threading.Timeout.InfiniteTimeSpan;
                    client.DefaultRequestHeaders.Accept.Add(new MediaTypeWithQualityHeaderValue("application/json"));

                    var jsonString = JsonConvert.SerializeObject(req);
                    var content = new StringContent(jsonString, Encoding.UTF8, "application/json");

                    var request = new HttpRequestMessage(HttpMethod.Post, sseUrl)
                    {
                        Content = content
                    };

                    // ResponseHeadersRead returns as soon as the headers arrive, so the body can
                    // be read as it streams instead of being buffered whole.
                    HttpResponseMessage response = await client.SendAsync(request, HttpCompletionOption.ResponseHeadersRead);

                    // A non-success status is thrown with its error body, which the catch below
                    // raises through RecvErrorMsg.
                    if (!response.IsSuccessStatusCode)
                    {
                        int statusCode = (int)response.StatusCode;
                        string errorContent = await response.Content.ReadAsStringAsync();

                        throw new HttpRequestException(errorContent);
                    }

                    // The latest event: name applies to every following data: line until the next
                    // event: line arrives.
                    string currentEvent = "";

                    using (var stream = await response.Content.ReadAsStreamAsync())
                    using (var reader = new System.IO.StreamReader(stream))
                    {
                        while (!reader.EndOfStream)
                        {
                            string line = await reader.ReadLineAsync();

                            if (string.IsNullOrWhiteSpace(line)) continue;

                            if (line.StartsWith("event:"))
                            {
                                // For example, "event: reply" sets currentEvent to "reply".
                                currentEvent = line.Substring("event:".Length).Trim();
                            }
                            else if (line.StartsWith("data:"))
                            {
                                string data = line.Substring("data:".Length).Trim();

                                // 匹配两种事件类型
                                if (currentEvent == "reply")
                                {
                                    // Each reply or token_stat data line overwrites the one before
                                    // it, so only the last of each kind is kept. Other event types
                                    // are only forwarded to subscribers.
                                    replyData = data;
                                }
                                else if (currentEvent == "token_stat")
                                {
                                    tokenStatData = data;
                                }

                                // This is raised before the error check, so subscribers also see
                                // the error payload.
                                RecvDataMsg?.Invoke(data);

                                // The service refused the request (a wrong key, for one).
                                if (currentEvent == "error")
                                {
                                    throw new HttpRequestException(data);
                                }
                            }
                            else if (line.StartsWith("reply:"))
                            {
                                // Unlike data: lines, the text after reply: is not trimmed and
                                // does not change replyData.
                                string reply = line.Substring("reply:".Length);
                                RecvDataMsg?.Invoke(reply);
                            }
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                // Network, status and stream failures are thrown on to the caller, after raising
                // RecvErrorMsg.
                RecvErrorMsg?.Invoke(ex.Message);
                throw;
            }

            // The path followed is payload.procedures[0].debugging.work_flow.run_nodes, then the
            // last node, then its output string, which is itself JSON, then that JSON's rlt field.
            // For example, output "{\"rlt\":\"OK\"}" gives "OK".
            string extractedContent = "";

            try
            {
                if (!string.IsNullOrEmpty(tokenStatData))
                {
                    var tokenJson = JObject.Parse(tokenStatData);
                    var procedures = tokenJson.SelectToken("payload.procedures") as JArray;

                    if (procedures != null && procedures.Count > 0)
                    {
                        var firstProc = procedures[0] as JObject;
                        if (firstProc != null)
                        {
                            var workFlow = firstProc.SelectToken("debugging.work_flow") as JObject;
                            // If work_flow is absent, workFlow is null and this call throws. The
                            // empty outer catch takes the exception, and the fallback text is
                            // returned.
                            var runNodes = workFlow.SelectToken("run_nodes") as JArray;

                            if (runNodes != null && runNodes.Count > 0)
                            {
                                // 取最后一个节点
                                var lastNode = runNodes[runNodes.Count - 1] as JObject;
                                if (lastNode != null)
                                {
                                    // 关键：取外层 output 字段（type 为 string）
                                    var outputToken = lastNode.SelectToken("output");
                                    // Only a string output is used, so an output given as an
                                    // object leaves extractedContent empty.
                                    if (outputToken != null && outputToken.Type == JTokenType.String)
                                    {
                                        string outputStr = outputToken.ToString();

                                        // 跳过空字符串或空JSON对象（如 "{}"）
                                        if (!string.IsNullOrEmpty(outputStr) && outputStr != "{}")
                                        {
                                            try
                                            {
                                                var outputJson = JObject.Parse(outputStr);
                                                var rltToken = outputJson.SelectToken("rlt");
                                                if (rltToken != null)
                                                {
                                                    // A string rlt gives its raw text, while an object
                                                    // or array rlt gives its JSON text.
                                                    extractedContent = rltToken.ToString();
                                                }
                                            }
                                            catch
                                            {
                                                // Output that is non-empty but does not parse as a
                                                // JSON object ends the method with a fixed failure
                                                // text instead of the fallback.
                                                return "最终rlt解析失败";
                                            }
                                        }
                                    }
                                }
                            }
                        }
                    }
                }
            }
            catch
            {

            }

            // When no rlt was found, the caller gets both raw payloads with labels, such as
            // "[reply]\n{...}\n\n[token_stat]\n", and the second part is empty if no token_stat
            // event came.
            string result = string.IsNullOrEmpty(extractedContent) ?
                            "[reply]\n" + replyData + "\n\n[token_stat]\n" + tokenStatData :
                            extractedContent;
            return result;
        }

    }
}
