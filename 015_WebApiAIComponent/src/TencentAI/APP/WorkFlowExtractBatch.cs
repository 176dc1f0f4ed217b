/*
 * Runs extraction over many texts in one request. The list is turned into a single JSON array
 * string and sent with the rule to AILke under new session and visitor ids.
 */
using Newtonsoft.Json.Linq;
using System;
using System.Collections.Generic;
using System.Threading.Tasks;
using WebApi.AIComponent.TencentAI.Lke;

namespace WebApi.AIComponent.TencentAI.APP
{
    public class WorkFlowExtractBatch
    {
        AILke lke = null;
        protected string sseUrl = VendorUrls.LkeSse;
        public WorkFlowExtractBatch(string botAppKey)
        {
            lke = new AILke(sseUrl, botAppKey);
        }
        public async Task<string> SendMsg(List<string> txtJson, string extractRule)
        {
            string sessionId = Guid.NewGuid().ToString();
            string visitorId = Guid.NewGuid().ToString();

            Dictionary<string, string> customVariables = new Dictionary<string, string>();

            try
            {
                // A null or empty list becomes "[]", so the workflow always receives a valid array
                // value for txtJson.
                string txtJsonStr = JsonHelper.ToJsonArrayString(txtJson);

                customVariables["txtJson"] = txtJsonStr;
                customVariables["extractRule"] = extractRule;

                return await lke.SendMsg(visitorId, sessionId, customVariables);
            }
            catch (Exception)
            {
                throw;
            }

        }
    }
}
