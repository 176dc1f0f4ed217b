/*
 * Translates a list of texts in one request. The list goes as a single JSON array string, with a
 * null or empty list sent as "[]", together with one target language for all of them, and AILke
 * returns the workflow's result text.
 */
using Newtonsoft.Json.Linq;
using System;
using System.Collections.Generic;
using System.Threading.Tasks;
using WebApi.AIComponent.TencentAI.Lke;

namespace WebApi.AIComponent.TencentAI.APP
{
    public class WorkFlowTranslateBatch
    {
        AILke lke = null;
        protected string sseUrl = VendorUrls.LkeSse;
        public WorkFlowTranslateBatch(string botAppKey)
        {
            lke = new AILke(sseUrl, botAppKey);
        }
        public async Task<string> SendMsg(List<string> txtList, string lan)
        {
            string sessionId = Guid.NewGuid().ToString();
            string visitorId = Guid.NewGuid().ToString();

            Dictionary<string, string> customVariables = new Dictionary<string, string>();

            try
            {
                customVariables["txtList"] = JsonHelper.ToJsonArrayString(txtList);
                customVariables["lan"] = lan;

                return await lke.SendMsg(visitorId, sessionId, customVariables);
            }
            catch (Exception)
            {
                throw;
            }
        }
    }
}
