/*
 * Wraps one question-answering workflow. Each call makes a fresh session id and visitor id, so
 * calls share no conversation state, and it passes question and data to AILke as custom variables,
 * returning the result text AILke produces.
 */
using Newtonsoft.Json.Linq;
using System;
using System.Collections.Generic;
using System.Threading.Tasks;
using WebApi.AIComponent.TencentAI.Lke;

namespace WebApi.AIComponent.TencentAI.APP
{
    public class WorkFlowAsk
    {
        AILke lke = null;

        protected string sseUrl = VendorUrls.LkeSse;
        public WorkFlowAsk(string botAppKey)
        {
            lke = new AILke(sseUrl, botAppKey);
        }
        public async Task<string> SendMsg(string question, string data = "")
        {
            string sessionId = Guid.NewGuid().ToString();
            string visitorId = Guid.NewGuid().ToString();

            Dictionary<string, string> customVariables = new Dictionary<string, string>();

            // Failures are thrown to the caller, so an error text never comes back as the answer.
            try
            {
                customVariables["question"] = question;
                // An omitted data argument is sent as an empty string rather than left out.
                customVariables["data"] = data;

                return await lke.SendMsg(visitorId, sessionId, customVariables);
            }
            catch(Exception)
            {
                throw;
            }
        }
    }
}
