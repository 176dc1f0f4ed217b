/*
 * Forwards a chat prompt to the streaming service and hands the response back line by line.
 * SendMsg_Stream is an iterator, so nothing is sent until the caller starts enumerating. The
 * request, client and stream then stay open across the yields and are disposed when enumeration
 * ends or the enumerator is disposed. Each yielded task is already completed, because lines are
 * read with blocking calls.
 */
using System;
using System.Collections.Generic;
using System.Net.Http;
using System.Net.Http.Headers;
using System.Text;
using System.Threading;
using System.Threading.Tasks;
using System.IO;
using Newtonsoft.Json.Linq;
using Newtonsoft.Json;

namespace WebApi.AIComponent.TencentAI.Lke
{
    public class AILkeForward
    {
        private string sseUrl = "";
        private string botAppKey = "";
        public AILkeForward(string sseUrl, string botAppKey)
        {
            this.sseUrl = sseUrl;
            this.botAppKey = botAppKey;
        }

        /// <summary>
        /// Unlike AILke, the prompt goes in content, and no custom variables or workflow status are
        /// sent.
        /// </summary>
        public IEnumerable<Task<string>> SendMsg_Stream(string visitorId, string sessionId, string prompt, CancellationToken cancellationToken)
        {
            JObject reqBody = new JObject();
            reqBody.Add("content", prompt);
            reqBody.Add("bot_app_key", botAppKey);
            reqBody.Add("visitor_biz_id", visitorId);
            reqBody.Add("session_id", sessionId);
            reqBody.Add("request_id", Guid.NewGuid().ToString());

            string jsonString = JsonConvert.SerializeObject(reqBody);

            var handler = new HttpClientHandler();

            using (var client = new HttpClient(handler))
            {
                client.Timeout = System.Threading.Timeout.InfiniteTimeSpan;
                client.DefaultRequestHeaders.Accept.Add(new MediaTypeWithQualityHeaderValue("application/json"));

                var request = new HttpRequestMessage(HttpMethod.Post, sseUrl);
                
                var content = new StringContent(jsonString, Encoding.UTF8, "application/json");
                request.Content = content;

                // .Result blocks the enumerating thread, and a failure or cancellation during the
                // send surfaces wrapped in an AggregateException.
                HttpResponseMessage response = client.SendAsync(request, HttpCompletionOption.ResponseHeadersRead, cancellationToken).Result;

                if (!response.IsSuccessStatusCode)
                {
                    string errorContent = response.Content.ReadAsStringAsync().Result;
                    // This is thrown on the first MoveNext and carries both the status and the
                    // body.
                    throw new HttpRequestException($"AI model request failed {response.StatusCode}: {errorContent}");
                }

                using (Stream stream = response.Content.ReadAsStreamAsync().Result)
                using (StreamReader reader = new StreamReader(stream))
                {
                    while (!reader.EndOfStream)
                    {
                        // Cancellation is checked before each line, so it ends the sequence
                        // quietly instead of throwing. A read that is already waiting is not
                        // interrupted.
                        if (cancellationToken.IsCancellationRequested)
                        {
                            break;
                        }

                        string line = reader.ReadLine();
                        if (string.IsNullOrEmpty(line))
                        {
                            // Blank lines are yielded as "\n" so the stream's event separators are
                            // kept, and a line such as "data: x" is yielded as "data: x\n".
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
