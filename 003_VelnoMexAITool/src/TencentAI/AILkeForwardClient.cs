/*
 * Forwards an AILkeRequest as JSON to the /v3/AILke/Completion endpoint and streams the server's
 * reply back through RecvReplyMsg. SendMsg awaits ProcessStreamAsync, which sends a POST with the
 * UserCert header, waits only for the headers and then reads the body line by line. Unlike the two
 * AliAI clients, this parser does not trim event names or payloads. It also keeps the last event
 * name for every following data line and reports unrecognised lines as errors.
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


namespace TencentAI
{
    public class AILkeForwardClient
    {
        public delegate void ReplyMsg(string evt, string data);
        /// <summary>
        /// Built once per type from the AILke completion path by V3Api.Url.
        /// </summary>
        private static readonly string sseUrl = VelnoMex.AI.Toolkit.V3Api.Url("/v3/AILke/Completion");

        public event ReplyMsg RecvReplyMsg;

        /// <summary>
        /// Gives back an empty string unless ProcessStreamAsync throws. Errors caught inside it
        /// reach callers only as an "error" event, because its bool result is not used.
        /// </summary>
        public async Task<string> SendMsg(string userCertString, AILkeRequest req)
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


        /// <summary>
        /// 服务端主动推送消息
        /// </summary>
        /// <returns></returns>
        private async Task<bool> ProcessStreamAsync(string userCertString, AILkeRequest req)
        {
            try
            {
                HttpClientHandler handler = new HttpClientHandler();
                // Limits the handshake to TLS 1.2 and 1.3. A failed handshake throws and is
                // reported by the catch below.
                handler.SslProtocols = SslProtocols.Tls12 | SslProtocols.Tls13;
                using (var client = new HttpClient(handler))
                {
                    client.Timeout = TimeSpan.FromSeconds(300);
                    client.DefaultRequestHeaders.Accept.Add(new System.Net.Http.Headers.MediaTypeWithQualityHeaderValue("application/json"));

                    string jsonString = JsonConvert.SerializeObject(req);
                    var content = new StringContent(jsonString, Encoding.UTF8, "application/json");
                    // The certificate header rides on the content, so it is sent with the JSON
                    // body.
                    content.Headers.Add("UserCert", userCertString);

                    HttpRequestMessage request = new HttpRequestMessage(HttpMethod.Post, sseUrl);
                    request.Content = content;

                    // 使用 HttpCompletionOption.ResponseHeadersRead 允许流式处理
                    HttpResponseMessage response = await client.SendAsync(request, HttpCompletionOption.ResponseHeadersRead);
                    // A non-success status is logged and its body text is forwarded as the error
                    // payload, without reading the stream.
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
                    string evt = "";
                    string data = "";
                    using (Stream stream = await response.Content.ReadAsStreamAsync())
                    using (StreamReader reader = new StreamReader(stream))
                    {
                        // 逐行读取响应流
                        while (!reader.EndOfStream)
                        {
                            string line = await reader.ReadLineAsync();
                            // Only blank lines are skipped here. Lines starting with a colon
                            // continue to the branch below that ignores them.
                            if (string.IsNullOrWhiteSpace(line)) continue;
                            if (line.StartsWith("event:"))
                            {
                                // Only the prefix is removed and nothing is trimmed, so "event:
                                // reply" gives " reply" with its leading space. The name stays for
                                // every later data line until another event line arrives.
                                evt = line.Remove(0, "event:".Length);
                            }
                            else if (line.StartsWith("data:"))
                            {
                                // The payload is not trimmed and is raised even when empty, so
                                // "data:" raises (evt, "").
                                data = line.Remove(0, "data:".Length);
                                // Before any event line, evt is still empty, so early data is
                                // raised with an empty event name.
                                RecvReplyMsg?.Invoke(evt, data);
                            }
                            else if (line.StartsWith(":") || line.StartsWith("id:") || line.StartsWith("retry:"))
                            {
                                // Comment, id and retry lines carry no reply and are skipped.
                            }
                            else
                            {
                                // Any other non-blank line raises "error" carrying the line itself.
                                RecvReplyMsg?.Invoke("error", line);
                            }
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                // Send, timeout and mid-stream read failures are logged, then passed on as an
                // "error" event carrying the exception message.
                CommHelper.PR("出错：" + ex.ToString());
                RecvReplyMsg?.Invoke("error", ex.Message);
                return false;
            }
            // True only when the reader reached end of stream without an exception.
            return true;
        }

    }
}
