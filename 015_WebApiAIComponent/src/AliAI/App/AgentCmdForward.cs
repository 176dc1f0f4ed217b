/*
 * Forwards a streamed AI app reply to the caller line by line. SendMsg_Stream_Forward posts the
 * prompt, the optional session id and the model id to the endpoint, authenticating with the API
 * key; the endpoint, model id and key all come from the base class. It then yields each response
 * line with its line break put back, and keeps blank lines as "\n", so a front end can find event
 * boundaries itself.
 */
using System.Collections.Generic;
using System.IO;
using System.Net.Http;
using System.Net.Http.Headers;
using System.Text;
using System.Threading;
using System.Threading.Tasks;
using Newtonsoft.Json;

namespace WebApi.AIComponent.AliAI.App
{
    public class AgentCmdForward : AppBase
    {
        public AgentCmdForward(string appId, string apiKey, string modelId) : base(appId, apiKey, modelId)
        {
        }

        /// <summary>
        /// 处理回复的时候，如果是换行或空的，加\n分割，前端分离处理时方便发现换行
        /// </summary>
        /// <param name="prompt"></param>
        /// <param name="sessionId"></param>
        /// <param name="cancellationToken"></param>
        /// <returns></returns>
        public IEnumerable<Task<string>> SendMsg_Stream_Forward(string prompt, string sessionId, CancellationToken cancellationToken)
        {
            // This is an iterator method, so nothing here runs until enumeration starts. A failed
            // request therefore throws on the first MoveNext, not at the call. Every yielded task
            // is already complete.
            Request req = new Request();
            req.input = new RequestMessage();
            req.input.prompt = prompt;
            if (!string.IsNullOrEmpty(sessionId))
                req.input.session_id = sessionId;
            req.parameters = new RequestParameters();
            req.parameters.model_id = modelId;
            // Ignoring nulls leaves session_id out of the JSON when no session id was given.
            JsonSerializerSettings settings = new JsonSerializerSettings
            {
                NullValueHandling = NullValueHandling.Ignore
            };
            string jsonString = JsonConvert.SerializeObject(req, settings);
            var handler = new HttpClientHandler();
            using (HttpClient client = new HttpClient(handler))
            {
                // Without this, HttpClient's default 100-second timeout would cut off a long
                // streamed reply.
                client.Timeout = System.Threading.Timeout.InfiniteTimeSpan;
                client.DefaultRequestHeaders.Accept.Add(new MediaTypeWithQualityHeaderValue("application/json"));
                client.DefaultRequestHeaders.Add("Authorization", "Bearer " + apiKey);
                client.DefaultRequestHeaders.Add("X-DashScope-SSE", "enable");
                var request = new HttpRequestMessage(HttpMethod.Post, endpoint);
                var content = new StringContent(jsonString, Encoding.UTF8, "application/json");
                request.Content = content;
                // ResponseHeadersRead lets the body be read as it arrives instead of after full
                // buffering. The .Result calls block the enumerating thread.
                var response = client.SendAsync(request, HttpCompletionOption.ResponseHeadersRead, cancellationToken).Result;
                if (!response.IsSuccessStatusCode)
                {
                    // 读取错误内容
                    var errorContent = response.Content.ReadAsStringAsync().Result;
                    throw new HttpRequestException($"AI model request failed {response.StatusCode}: {errorContent}");
                }

                using (Stream stream = response.Content.ReadAsStreamAsync().Result)
                using (StreamReader reader = new StreamReader(stream))
                {
                    while (!reader.EndOfStream)
                    {
                        // Cancellation is checked only between lines; breaking ends the sequence
                        // without an exception, and leaving the using blocks disposes the reader
                        // and client.
                        if (cancellationToken.IsCancellationRequested)
                        {
                            break;
                        }
                        string line = reader.ReadLine();
                        // ReadLine strips the line terminator, so it is added back. For example,
                        // "data: {...}" is yielded as "data: {...}\n" and an empty line as "\n".
                        if (string.IsNullOrEmpty(line))
                        {
                            yield return Task.FromResult("\n");
                        }
                        else
                        {
                            yield return Task.FromResult(line + "\n");
                        }
                    }
                }
            }
        }
    }
}
