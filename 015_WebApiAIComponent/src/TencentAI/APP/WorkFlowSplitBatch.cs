/*
 * Batch form of the split workflow. The texts become one JSON array string through JsonHelper and
 * are sent with a single rule in one AILke call, under new session and visitor ids, so every text
 * in the list is split by the same rule.
 */
using Newtonsoft.Json.Linq;
using System;
using System.Collections.Generic;
using System.Threading.Tasks;
using WebApi.AIComponent.TencentAI.Lke;

namespace WebApi.AIComponent.TencentAI.APP
{
    public class WorkFlowSplitBatch
    {
        AILke lke = null;
        protected string sseUrl = VendorUrls.LkeSse;
        public WorkFlowSplitBatch(string botAppKey)
        {
            lke = new AILke(sseUrl, botAppKey);
        }
        public async Task<string> SendMsg(List<string> txtList, string splitRule)
        {
            string sessionId = Guid.NewGuid().ToString();
            string visitorId = Guid.NewGuid().ToString();

            Dictionary<string, string> customVariables = new Dictionary<string, string>();

            try
            {
                customVariables["txtList"] = JsonHelper.ToJsonArrayString(txtList);
                customVariables["splitRule"] = splitRule;

                return await lke.SendMsg(visitorId, sessionId, customVariables);
            }
            catch (Exception)
            {
                throw;
            }
        }
    }
}
