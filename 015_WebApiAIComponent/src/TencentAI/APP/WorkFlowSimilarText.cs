/*
 * Compares a set of texts against a wider set through a similarity workflow. TxtList and
 * AllTxtList from the request are each passed through JsonHelper.ToJsonArrayString and sent to
 * AILke as two separate custom variables, and the workflow's result text is returned. Every call
 * uses new session and visitor ids, so calls on one instance share no history.
 */
using Newtonsoft.Json.Linq;
using System;
using System.Collections.Generic;
using System.Threading.Tasks;
using WebApi.AIComponent.TencentAI.Lke;
using WebApi.v3.Model;

namespace WebApi.AIComponent.TencentAI.APP
{
    public class WorkFlowSimilarText
    {
        AILke lke = null;
        protected string sseUrl = VendorUrls.LkeSse;
        public WorkFlowSimilarText(string botAppKey)
        {
            lke = new AILke(sseUrl, botAppKey);
        }
        public async Task<string> SendMsg(AISimilarTextRequest req)
        {
            string sessionId = Guid.NewGuid().ToString();
            string visitorId = Guid.NewGuid().ToString();

            Dictionary<string, string> customVariables = new Dictionary<string, string>();

            try
            {
                // Both lists go over as JSON array strings; a null list becomes "[]". A null req
                // fails here and is thrown to the caller.
                string txtListStr = JsonHelper.ToJsonArrayString(req.TxtList);
                string allTxtListStr = JsonHelper.ToJsonArrayString(req.AllTxtList);

                customVariables["txtList"] = txtListStr;
                customVariables["allTxtList"] = allTxtListStr;

                return await lke.SendMsg(visitorId, sessionId, customVariables);
            }
            catch (Exception)
            {
                throw;
            }
        }
    }
}
