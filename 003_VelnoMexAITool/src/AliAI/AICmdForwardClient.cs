/*
 * Sends an AICmdRequest as JSON to the /v3/AICmd/Completion endpoint and relays the streamed reply
 * to RecvReplyMsg handlers one data line at a time. It follows the same flow as
 * AIAssistantForwardClient: SendMsg awaits ProcessStreamAsync, which opens a new HttpClient, posts
 * the request, reads headers first and then parses event and data lines until the stream ends.
 * This variant also logs the status code, reason and body when the HTTP status is not a success.
 */
using Newtonsoft.Json;
using System;
using System.IO;
using System.Net.Http;
using System.Security.Authentication;
using System.Threading.Tasks;
using WebApi.v3.Model;
using static System.Net.WebRequestMethods;
using VelnoMex.Utils;
using static VelnoMex.Utils.DLL32;
using System.Text;
using Markdig;

namespace AliAI
{
    public class AICmdForwardClient
    {
        public delegate void ReplyMsg(string evt, string data);
        /// <summary>
        /// Resolved once for the type by V3Api.Url from the command-completion path.
        /// </summary>
        private static readonly string sseUrl = VelnoMex.AI.Toolkit.V3Api.Url("/v3/AICmd/Completion");

        public event ReplyMsg RecvReplyMsg;

        /// <summary>
        /// Returns an empty string unless ProcessStreamAsync throws. Because that method catches
        /// its own exceptions and its bool result is discarded here, callers learn about failures
        /// only from an "error" event.
        /// </summary>
        public async Task<string> SendMsg(string userCertString, AICmdRequest req)
        {
            try
            {
                await ProcessStreamAsync(userCertString, req);
            }
            catch (Exception ex)
            {
                CommHelper.PR("发送失败：" + ex.ToString());
                return ex.Message;
            }
            return "";
        }


        private async Task<bool> ProcessStreamAsync(string userCertString, AICmdRequest req)
        {
            try
            {
                HttpClientHandler handler = new HttpClientHandler();
                // 使用更安全的协议集合
                handler.SslProtocols = SslProtocols.Tls12 | SslProtocols.Tls13;

                using (var client = new HttpClient(handler))
                {
                    // If the request exceeds 300 seconds, the exception is caught below and raised
                    // as an "error" event.
                    client.Timeout = TimeSpan.FromSeconds(300);
                    // 添加默认请求头
                    client.DefaultRequestHeaders.Accept.Add(new System.Net.Http.Headers.MediaTypeWithQualityHeaderValue("application/json"));

                    string jsonString = JsonConvert.SerializeObject(req);
                    var content = new StringContent(jsonString, Encoding.UTF8, "application/json");
                    // UserCert is attached to the content headers, so it is sent together with the
                    // serialized request body.
                    content.Headers.Add("UserCert", userCertString);

                    HttpRequestMessage request = new HttpRequestMessage(HttpMethod.Post, sseUrl);
                    request.Content = content;

                    // 使用 HttpCompletionOption.ResponseHeadersRead 允许流式处理
                    HttpResponseMessage response = await client.SendAsync(request, HttpCompletionOption.ResponseHeadersRead);
                    // Error responses are logged with status and reason, and only the body text is
                    // forwarded to handlers.
                    if (!response.IsSuccessStatusCode)
                    {
                        int statusCode = (int)response.StatusCode;
                        string reasonPhrase = response.ReasonPhrase;
                        string errorContent = await response.Content.ReadAsStringAsync();
                        CommHelper.PR($"HTTP请求失败({statusCode})：{reasonPhrase}。响应内容：{errorContent}");
                        RecvReplyMsg?.Invoke("error", errorContent);
                        return false;
                    }

                    // 获取响应流
                    string evt = "message";
                    // Holds the payload of the latest data line only; each line replaces it.
                    string data = "";
                    using (Stream stream = await response.Content.ReadAsStreamAsync())
                    using (StreamReader reader = new StreamReader(stream))
                    {
                        // 逐行读取响应流
                        while (!reader.EndOfStream)
                        {
                            string line = await reader.ReadLineAsync();
                            // Blank lines and lines starting with a colon (stream comments) carry
                            // no reply and are dropped before any parsing.
                            if (string.IsNullOrWhiteSpace(line) || line.StartsWith(":")) continue;

                            if (line.StartsWith("event:"))
                            {
                                // 提取事件名称并处理可能的注释
                                string fullEventName = line.Substring("event:".Length).Trim();
                                // A colon inside the name cuts it, so "event: error:detail"
                                // becomes "error".
                                int colonIndex = fullEventName.IndexOf(':');
                                if (colonIndex > -1)
                                {
                                    evt = fullEventName.Substring(0, colonIndex);
                                }
                                else
                                {
                                    evt = fullEventName;
                                }
                            }
                            else if (line.StartsWith("data:"))
                            {
                                // 提取数据并触发回调
                                data = line.Substring("data:".Length).Trim();
                                // A data line with nothing after the prefix raises nothing. Each
                                // non-empty line raises its own callback with the event read just
                                // before it, or "message" if none was read.
                                if (RecvReplyMsg != null && !string.IsNullOrEmpty(data))
                                {
                                    RecvReplyMsg.Invoke(evt, data);
                                }

                                // 重置事件类型以确保后续消息被视为标准消息
                                evt = "message";
                            }
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                // Reached on send, TLS, timeout or mid-stream read failures, and handlers receive
                // the exception message under "error".
                CommHelper.PR("出错：" + ex.ToString());
                RecvReplyMsg?.Invoke("error", ex.Message);
                return false;
            }
            // Reached only after the reader hits end of stream.
            return true;
        }

    }
}
