using System;
using System.Collections.Generic;
using System.Configuration;
using System.Net.Http;
using System.Text;
using System.Threading;
using System.Threading.Tasks;
using Newtonsoft.Json;

namespace VelnoMex.AI.Toolkit
{
    /// <summary>
    /// The v3 web service's address: appSettings AI.V3Url of the host, else the public service.
    /// </summary>
    public static class V3Api
    {
        public static string BaseUrl = ConfigurationManager.AppSettings["AI.V3Url"] ?? "https://api.aiservice.example";

        public static string Url(string path) => BaseUrl.TrimEnd('/') + path;
    }

    /// <summary>
    /// Posts a JSON body (a string as it is, any other object serialized) with the given headers and
    /// returns the reply's text, whatever its status.
    /// </summary>
    public class HttpClientHelper
    {
        private readonly TimeSpan _timeout;

        public HttpClientHelper(TimeSpan timeout)
        {
            _timeout = timeout;
        }

        public async Task<string> PostAsync(string url, object body, Dictionary<string, string> headers, CancellationToken cancellationToken = default(CancellationToken))
        {
            string json = body as string ?? JsonConvert.SerializeObject(body);
            using (var client = new HttpClient { Timeout = _timeout })
            using (var request = new HttpRequestMessage(HttpMethod.Post, url))
            {
                request.Content = new StringContent(json, Encoding.UTF8, "application/json");
                if (headers != null)
                {
                    foreach (var h in headers)
                        request.Headers.TryAddWithoutValidation(h.Key, h.Value);
                }
                using (var response = await client.SendAsync(request, cancellationToken).ConfigureAwait(false))
                {
                    return await response.Content.ReadAsStringAsync().ConfigureAwait(false);
                }
            }
        }
    }
}
