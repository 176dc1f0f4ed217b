/*
 * Sends a text and a splitting rule to a split workflow through AILke and returns its result.
 * Fresh session and visitor ids on each call keep calls from sharing state, and the rule string is
 * passed through exactly as given.
 */
using Newtonsoft.Json.Linq;
using System;
using System.Collections.Generic;
using System.Threading.Tasks;
using WebApi.AIComponent.TencentAI.Lke;

namespace WebApi.AIComponent.TencentAI.APP
{
    public class WorkFlowSplit
    {
        AILke lke = null;
        protected string sseUrl = VendorUrls.LkeSse;
        public WorkFlowSplit(string botAppKey)
        {
            lke = new AILke(sseUrl, botAppKey);
        }
        public async Task<string> SendMsg(string txt, string splitRule)
        {
            string sessionId = Guid.NewGuid().ToString();
            string visitorId = Guid.NewGuid().ToString();

            Dictionary<string, string> customVariables = new Dictionary<string, string>();

            // Failures are thrown to the caller, not returned as text.
            try
            {
                customVariables["txt"] = txt;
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
