/*
 * Sends one text and an extraction rule to an extraction workflow through AILke and returns its
 * result text. Each call builds new session and visitor ids, so successive calls on the same
 * instance share no history, and the rule string is passed on exactly as given.
 */
using Newtonsoft.Json.Linq;
using System;
using System.Collections.Generic;
using System.Threading.Tasks;
using WebApi.AIComponent.TencentAI.Lke;

namespace WebApi.AIComponent.TencentAI.APP
{
    public class WorkFlowExtract
    {
        AILke lke = null;
        protected string sseUrl = VendorUrls.LkeSse;
        public WorkFlowExtract(string botAppKey)
        {
            lke = new AILke(sseUrl, botAppKey);
        }
        public async Task<string> SendMsg(string txt, string extractRule)
        {
            string sessionId = Guid.NewGuid().ToString();
            string visitorId = Guid.NewGuid().ToString();

            Dictionary<string, string> customVariables = new Dictionary<string, string>();

            // Errors are thrown to the caller, so the result is never an exception message.
            try
            {
                customVariables["txt"] = txt;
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
