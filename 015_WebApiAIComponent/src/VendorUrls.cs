using System.Configuration;

namespace WebApi.AIComponent
{
    /// <summary>
    /// The vendors' base addresses, read from the host's appSettings (AI.DashScopeUrl, AI.LkeSseUrl,
    /// AI.CozeUrl) so that a run can point them at a local stand-in; the public addresses are the defaults.
    /// </summary>
    public static class VendorUrls
    {
        public static string DashScope = ConfigurationManager.AppSettings["AI.DashScopeUrl"] ?? "https://dashscope.aliyuncs.com";
        public static string LkeSse = ConfigurationManager.AppSettings["AI.LkeSseUrl"] ?? "https://wss.lke.cloud.tencent.com/v1/qbot/chat/sse";
        public static string Coze = ConfigurationManager.AppSettings["AI.CozeUrl"] ?? "https://api.coze.cn";
    }
}
