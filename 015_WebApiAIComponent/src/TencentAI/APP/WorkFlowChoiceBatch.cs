/*
 * Sends a whole table of questions and candidate answers to a batch choice workflow in one AILke
 * call, with fresh session and visitor ids each time.
 */
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;
using System;
using System.Collections.Generic;
using System.Threading.Tasks;
using WebApi.AIComponent.TencentAI.Lke;

namespace WebApi.AIComponent.TencentAI.APP
{
    public class WorkFlowChoiceBatch
    {
        AILke lke = null;

        protected string sseUrl = VendorUrls.LkeSse;
        public WorkFlowChoiceBatch(string botAppKey)
        {
            lke = new AILke(sseUrl, botAppKey);
        }
        public async Task<string> SendMsg(List<List<string>> queAnswerTable)
        {
            string sessionId = Guid.NewGuid().ToString();
            string visitorId = Guid.NewGuid().ToString();

            Dictionary<string, string> customVariables = new Dictionary<string, string>();

            try
            {
                // Each inner list becomes a nested array, so [["Q1","A","B"]] gives
                // "[[\"Q1\",\"A\",\"B\"]]". A null table gives "null", not the "[]" that
                // JsonHelper would return.
                string queAnswerTableStr = JsonConvert.SerializeObject(queAnswerTable);

                customVariables["queAnswerTable"] = queAnswerTableStr;

                return await lke.SendMsg(visitorId, sessionId, customVariables);
            }
            catch (Exception)
            {
                throw;
            }
        }
    }
}
