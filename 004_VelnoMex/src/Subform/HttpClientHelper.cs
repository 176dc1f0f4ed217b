using System;
using System.Collections.Generic;
using System.Configuration;
using System.Net.Http;
using System.Text;
using System.Threading.Tasks;

namespace VelnoMex.UDF.Subform
{
    /// <summary>
    /// Posts JSON to the v3 web service. BaseUrl (appSettings "AI.V3Url"), when set, replaces the scheme and host of
    /// the URL (e.g. http://127.0.0.1:5080 for the local service).
    /// </summary>
    public class HttpClientHelper
    {
        public static string BaseUrl = ConfigurationManager.AppSettings["AI.V3Url"];
        private static readonly HttpClient client = new HttpClient { Timeout = TimeSpan.FromSeconds(240) };

        public async Task<string> PostAsync(string url, string json, Dictionary<string, string> headers)
        {
            var request = new HttpRequestMessage(HttpMethod.Post, MapUrl(url))
            {
                Content = new StringContent(json, Encoding.UTF8, "application/json")
            };
            if (headers != null)
                foreach (var h in headers) request.Headers.TryAddWithoutValidation(h.Key, h.Value);
            HttpResponseMessage response = await client.SendAsync(request).ConfigureAwait(false);
            return await response.Content.ReadAsStringAsync().ConfigureAwait(false);
        }

        private static string MapUrl(string url)
        {
            if (string.IsNullOrEmpty(BaseUrl)) return url;
            return BaseUrl.TrimEnd('/') + new Uri(url).PathAndQuery;
        }
    }
}
