/*
 * Sends a list of texts to a batch workflow in one call, with a new session id and visitor id each
 * time. The list travels as one JSON array string, and the result text comes back from AILke.
 */
using Newtonsoft.Json.Linq;
using System;
using System.Collections.Generic;
using System.Threading.Tasks;
using WebApi.AIComponent.TencentAI.Lke;

namespace WebApi.AIComponent.TencentAI.APP
{
    public class WorkFlowAskBatch
    {
        AILke lke = null;

        protected string sseUrl = VendorUrls.LkeSse;
        public WorkFlowAskBatch(string botAppKey)
        {
            lke = new AILke(sseUrl, botAppKey);
        }
        public async Task<string> SendMsg(List<string> dataList, bool isOnlyAns)
        {
            string sessionId = Guid.NewGuid().ToString();
            string visitorId = Guid.NewGuid().ToString();

            Dictionary<string, string> customVariables = new Dictionary<string, string>();

            try
            {
                string dataListStr = JsonHelper.ToJsonArrayString(dataList);

                customVariables["dataList"] = dataListStr;
                // bool.ToString gives "True" or "False" with a capital letter, so the workflow
                // receives exactly those strings.
                customVariables["isOnlyAns"] = isOnlyAns.ToString();

                return await lke.SendMsg(visitorId, sessionId, customVariables);
            }
            catch (Exception)
            {
                throw;
            }
        }
    }
}
