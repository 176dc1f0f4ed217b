/*
 * Posts a prompt to the AI app endpoint with streaming enabled and passes the reply through as raw
 * text lines. SendMsg_Stream_Forward uses the API key, endpoint and model id held by the base
 * class, and adds the session id only when one is given. It yields every line with "\n" appended,
 * so the caller sees line and event breaks unchanged.
 */
using System.Collections.Generic;
using System.IO;
using System.Net.Http;
using System.Net.Http.Headers;
using System.Text;
using System.Threading;
using System.Threading.Tasks;
using Newtonsoft.Json;
using WebApi.AIComponent;

namespace WebApi.AIComponent.AliAI.App
{
    public class AgentFormulaForward : AppBase
    {
        public AgentFormulaForward(string appId, string apiKey, string modelId) : base(appId, apiKey, modelId)
        {
        }
        /// <summary>
        /// Execution is deferred: the request is sent on the first MoveNext, and the HttpClient
        /// lives until enumeration ends or the enumerator is disposed. A non-success status throws
        /// HttpRequestException carrying the status and the response body.
        /// </summary>
        public IEnumerable<Task<string>> SendMsg_Stream_Forward(string prompt, string sessionId, CancellationToken cancellationToken)
        {
            Request req = new Request();
            req.input = new RequestMessage();
            req.input.prompt = prompt;
            if (!string.IsNullOrEmpty(sessionId))
                req.input.session_id = sessionId;
            req.parameters = new RequestParameters();
            req.parameters.model_id = modelId;
            JsonSerializerSettings settings = new JsonSerializerSettings
            {
                NullValueHandling = NullValueHandling.Ignore
            };
            string jsonString = JsonConvert.SerializeObject(req, settings);
            var handler = new HttpClientHandler();
            using (HttpClient client = new HttpClient(handler))
            {
                // The stream may last far longer than the default client timeout, so no timeout is
                // set.
                client.Timeout = System.Threading.Timeout.InfiniteTimeSpan;
                client.DefaultRequestHeaders.Accept.Add(new MediaTypeWithQualityHeaderValue("application/json"));
                client.DefaultRequestHeaders.Add("Authorization", "Bearer " + apiKey);
                client.DefaultRequestHeaders.Add("X-DashScope-SSE", "enable");
                var request = new HttpRequestMessage(HttpMethod.Post, endpoint);
                var content = new StringContent(jsonString, Encoding.UTF8, "application/json");
                request.Content = content;
                // This returns once headers arrive, so lines can be yielded while the server is
                // still sending.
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
                        // The token is checked before each read; a cancelled token ends the
                        // sequence quietly rather than throwing.
                        if (cancellationToken.IsCancellationRequested)
                        {
                            break;
                        }
                        string line = reader.ReadLine();
                        // Empty lines separate stream events, and yielding them as "\n" keeps
                        // those boundaries visible to the caller.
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
