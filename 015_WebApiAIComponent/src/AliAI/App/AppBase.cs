/*
 * Calls one hosted agent application over HTTP. The constructor fixes the app-specific completion
 * URL and the key. Each call overwrites request.parameters with the stored model id, serializes
 * the Request without null members and posts it with a bearer header. SendMsg waits for the whole
 * body and returns a ResponseData; HTTP errors and exceptions become isSucceed false with a
 * message. SendMsg_Stream asks for server-sent events, reads the body line by line and reports
 * through RecvDataMsg and RecvErrorMsg, returning only a bool.
 */
using System;
using System.Collections.Generic;
using System.Net.Http;
using System.IO;
using System.Text;
using System.Threading.Tasks;
using Newtonsoft.Json;
using WebApi.v3.Model;
using WebApi.AIComponent.AliAI.App;


namespace WebApi.AIComponent.AliAI.App
{
    

    public class AppBase
    {
        protected string appId = "";
        protected string apiKey = "";
        /// <summary>
        /// Holds a placeholder segment until the constructor substitutes appId; e.g. appId "abc"
        /// yields the base URL followed by /api/v1/apps/abc/completion.
        /// </summary>
        protected string endpoint = VendorUrls.DashScope + "/api/v1/apps/YOUR_APP_ID/completion";
        protected string modelId = "";
        public AppBase(string appId, string apiKey, string modelId)
        {
            this.appId = appId;
            this.apiKey = apiKey;
            this.modelId = modelId;
            // Must run after appId is assigned, because the replacement reads this.appId; neither
            // send method changes endpoint afterwards.
            endpoint = endpoint.Replace("YOUR_APP_ID", this.appId);
        }

        /// <summary>  
        /// 获取流的委托  
        /// </summary>  
        public delegate void ReplyDataMsg(Reply data);
        /// <summary>
        /// Raised only by SendMsg_Stream, once per data line that deserializes into a Reply;
        /// SendMsg never raises it.
        /// </summary>
        public event ReplyDataMsg RecvDataMsg;

        /// <summary>  
        /// 获取错误信息的委托  
        /// </summary>  
        public delegate void ReplyErrorMsg(string msg);
        /// <summary>
        /// Raised by SendMsg_Stream for a non-success status, an unparsable data line or any
        /// exception; SendMsg reports errors only through its returned ResponseData.
        /// </summary>
        public event ReplyErrorMsg RecvErrorMsg;

        /// <summary>  
        /// 发送文本消息  
        /// </summary>  
        public async Task<ResponseData> SendMsg(Request request)
        {
            ResponseData rd = new ResponseData();
            rd.isSucceed = false;

            try
            {
                // 创建请求对象  
                request.parameters = new RequestParameters();
                // parameters is replaced, not merged, so anything the caller put there is lost.
                // The bool and int fields stay false or 0 and are still sent, because value types
                // are never null.
                request.parameters.model_id = modelId;

                // 序列化请求对象  
                JsonSerializerSettings settings = new JsonSerializerSettings
                {
                    NullValueHandling = NullValueHandling.Ignore
                };
                // Null members are left out, so a null session_id, memory_id, image_list or debug
                // never appears in the JSON, while a prompt of a single space is kept.
                string jsonContent = JsonConvert.SerializeObject(request, settings);


                // 创建HttpClient实例  
                using (var client = new HttpClient())
                {
                    // 设置HttpClient的请求超时时间  
                    client.Timeout = TimeSpan.FromSeconds(480);
                    // 设置HttpClient的请求头  
                    client.DefaultRequestHeaders.Add("Authorization", $"Bearer {apiKey}");

                    // 创建HTTP请求内容  
                    HttpContent content = new StringContent(jsonContent, Encoding.UTF8, "application/json");

                    // 发送POST请求并获取响应流  
                    System.Diagnostics.Debug.WriteLine($"[SendMsg] 发送HTTP请求: {DateTime.Now:HH:mm:ss.fff}");
                    
                    // Each call builds and disposes its own client with a 480-second timeout; a
                    // timeout surfaces as an exception caught below and returned as a failed
                    // result.
                    HttpResponseMessage response = await client.PostAsync(endpoint, content).ConfigureAwait(false);
                                        
                    System.Diagnostics.Debug.WriteLine($"[SendMsg] 收到HTTP响应: {DateTime.Now:HH:mm:ss.fff}, Status: {response.StatusCode}");

                    // 检查响应状态码  
                    if (!response.IsSuccessStatusCode)
                    {
                        int nStatusCode = (int)(response.StatusCode);
                        string errorContent = await response.Content.ReadAsStringAsync();
                        //读取错误内容
                        rd.rpy = null;
                        rd.isSucceed = false;
                        // The raw error body is the fallback message; it is replaced by the
                        // message field only when the body deserializes into an ErrReply.
                        rd.msg = errorContent;
                        ErrReply errRpl = JsonHelper.SafeDeserializeObject<ErrReply>(errorContent);
                        if (errRpl != null)
                        {
                            rd.msg = errRpl.message;
                        }
                        return rd;
                    }

                    // 直接获取响应内容（一次性获取全部）
                    System.Diagnostics.Debug.WriteLine($"[SendMsg] 开始读取响应内容: {DateTime.Now:HH:mm:ss.fff}");
                    string responseContent = await response.Content.ReadAsStringAsync().ConfigureAwait(false);
                    System.Diagnostics.Debug.WriteLine($"[SendMsg] 响应内容读取完成: {DateTime.Now:HH:mm:ss.fff}");
                    System.Diagnostics.Debug.WriteLine($"[SendMsg] 响应内容: {responseContent}");

                    // 解析响应JSON
                    using (Stream stream = await response.Content.ReadAsStreamAsync())
                    {
                        using (StreamReader reader = new StreamReader(stream))
                        {
                            string tmp = await reader.ReadToEndAsync();
                            rd.isSucceed = true;
                            rd.msg = "";
                            // A malformed success body throws into the catch below, so the caller
                            // gets isSucceed false with the parser's message instead of a partial
                            // reply.
                            rd.rpy = JsonConvert.DeserializeObject<Reply>(tmp);
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                // Any exception, including a null request or a network failure, becomes a failed
                // ResponseData rather than propagating to the caller.
                rd.rpy = null;
                rd.isSucceed = false;
                rd.msg = ex.Message;
                return rd;
            }
            return rd;
        }


        // 定义一个异步方法来发送HTTP请求并处理响应  
        public async Task<bool> SendMsg_Stream(Request request)
        {
            try
            {
                // 创建请求对象  
                request.parameters = new RequestParameters();
                request.parameters.model_id = modelId;

                // 序列化请求对象  
                JsonSerializerSettings settings = new JsonSerializerSettings
                {
                    NullValueHandling = NullValueHandling.Ignore
                };
                string jsonContent = JsonConvert.SerializeObject(request, settings);

                // 创建HttpClient实例  
                using (var client = new HttpClient())
                {
                    // 设置HttpClient的请求超时时间  
                    client.Timeout = System.Threading.Timeout.InfiniteTimeSpan;
                    // 设置HttpClient的请求头  
                    client.DefaultRequestHeaders.Accept.Add(new System.Net.Http.Headers.MediaTypeWithQualityHeaderValue("application/json"));
                    client.DefaultRequestHeaders.Add("Authorization", $"Bearer {apiKey}");
                    // Requests server-sent events. The client timeout is infinite, so HttpClient's
                    // timer does not cut off a long-running stream.
                    client.DefaultRequestHeaders.Add("X-DashScope-SSE", "enable");

                    // 创建HTTP请求内容  
                    HttpContent content = new StringContent(jsonContent, Encoding.UTF8, "application/json");
                    // 创建HTTP请求内容  
                    HttpRequestMessage req = new HttpRequestMessage(HttpMethod.Post, endpoint);
                    // The request is sent with ResponseHeadersRead, so SendAsync returns once the
                    // headers arrive and the body below is read as it streams instead of being
                    // buffered first.
                    req.Content = content;

                    // 发送POST请求并获取响应流  
                    HttpResponseMessage response = await client.SendAsync(req, HttpCompletionOption.ResponseHeadersRead);

                    // 检查响应状态码  
                    if (!response.IsSuccessStatusCode)
                    {
                        int nStatusCode = (int)(response.StatusCode);
                        string errorContent = await response.Content.ReadAsStringAsync();
                        string msg = "";
                        if (errorContent != null)
                        {
                            // Each error-body line starting with data: is parsed as an ErrReply
                            // and the last one wins; e.g. "id:1" then "data:{"message":"bad key"}"
                            // gives msg "bad key".
                            string[] arr = errorContent.Split('\n');
                            if (arr.Length > 0)
                            {
                                foreach (string item in arr)
                                {
                                    if (item.StartsWith("data:") == true)
                                    {
                                        string tmp = item.Remove(0, "data:".Length);
                                        ErrReply rp = JsonConvert.DeserializeObject<ErrReply>(tmp);
                                        msg = rp.message;
                                    }
                                }
                            }
                        }
                        // Falls back to the raw body when no data line supplied a non-empty
                        // message.
                        if (string.IsNullOrEmpty(msg) == true) msg = errorContent;
                        //读取错误内容
                        RecvErrorMsg?.Invoke(msg);
                        return false;
                    }

                    // 逐行读取响应流中的数据  
                    using (Stream stream = await response.Content.ReadAsStreamAsync())
                    {
                        using (StreamReader reader = new StreamReader(stream))
                        {
                            // Lines are handled as they arrive; when the server closes the stream
                            // the loop ends and the method returns true.
                            while (!reader.EndOfStream)
                            {
                                string line = await reader.ReadLineAsync();
                                System.Diagnostics.Debug.WriteLine(line);

                                // Blank separator lines and lines with other prefixes, such as id:
                                // or event:, are ignored; only data: lines carry a Reply.
                                if (string.IsNullOrWhiteSpace(line))
                                {
                                }
                                else if (line.StartsWith("data:") == true)
                                {
                                    try
                                    {
                                        // Strips exactly the five-character prefix, so
                                        // data:{"request_id":"r1"} becomes the JSON object handed
                                        // to the deserializer.
                                        string tmp = line.Remove(0, "data:".Length);
                                        Reply rp = JsonConvert.DeserializeObject<Reply>(tmp);
                                        RecvDataMsg?.Invoke(rp);
                                    }
                                    catch (Exception ex)
                                    {
                                        // A bad line is reported with the line appended, and
                                        // reading continues with the next line instead of aborting
                                        // the stream.
                                        RecvErrorMsg?.Invoke(ex.Message + " : " + line);
                                    }
                                }
                            }
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                // Failures outside the per-line handler, such as connection errors, go out through
                // RecvErrorMsg and end the call with false.
                RecvErrorMsg?.Invoke(ex.Message);
                return false;
            }
            return true;
        }

    }
}
