/*
 * Sends a single text to a generation workflow through AILke and returns the workflow's result.
 * The only custom variable is txt, and each call uses its own new session and visitor ids, so
 * nothing from earlier calls reaches the workflow.
 */
using Newtonsoft.Json.Linq;
using System;
using System.Collections.Generic;
using System.Threading.Tasks;
using WebApi.AIComponent.TencentAI.Lke;

namespace WebApi.AIComponent.TencentAI.APP
{
    public class WorkFlowGenerate
    {
        AILke lke = null;
        protected string sseUrl = VendorUrls.LkeSse;
        public WorkFlowGenerate(string botAppKey)
        {
            lke = new AILke(sseUrl, botAppKey);
        }
        public async Task<string> SendMsg(string txt)
        {
            string sessionId = Guid.NewGuid().ToString();
            string visitorId = Guid.NewGuid().ToString();

            Dictionary<string, string> customVariables = new Dictionary<string, string>();

            // Any exception, including from the stream reader, is thrown to the caller.
            try
            {
                customVariables["txt"] = txt;

                return await lke.SendMsg(visitorId, sessionId, customVariables);
            }
            catch(Exception)
            {
                throw;
            }
        }
    }
}
