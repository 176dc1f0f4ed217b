/*
 * Passes a question and an answer list, which the caller has already made into a single string, to
 * a choice workflow through AILke. A new session id and visitor id are used on every call, so no
 * history carries over, and failures from the request or the stream reach the caller.
 */
using Newtonsoft.Json.Linq;
using System;
using System.Collections.Generic;
using System.Threading.Tasks;
using WebApi.AIComponent.TencentAI.Lke;

namespace WebApi.AIComponent.TencentAI.APP
{
    public class WorkFlowChoice
    {
        AILke lke = null;

        protected string sseUrl = VendorUrls.LkeSse;
        public WorkFlowChoice(string botAppKey)
        {
            lke = new AILke(sseUrl, botAppKey);
        }
        public async Task<string> SendMsg(string question, string answerList)
        {
            string sessionId = Guid.NewGuid().ToString();
            string visitorId = Guid.NewGuid().ToString();

            Dictionary<string, string> customVariables = new Dictionary<string, string>();

            try
            {
                customVariables["question"] = question;
                customVariables["answerList"] = answerList;

                return await lke.SendMsg(visitorId, sessionId, customVariables);
            }
            catch (Exception)
            {
                throw;
            }
        }
    }
}
