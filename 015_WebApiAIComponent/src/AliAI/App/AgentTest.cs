/*
 * Sends a bare prompt, with no session or extra parameters, to an Ali AI app through AppBase and
 * returns its ResponseData.
 */
using System;
using System.Threading.Tasks;
using Newtonsoft.Json;
using WebApi.AIComponent;

namespace WebApi.AIComponent.AliAI.App
{    
    /// <summary>
    /// 智能助手->专业应用
    /// 常识性推理应用
    /// </summary>
    public class AgentTest
    {
        AppBase app = null;
        public AgentTest(string appId, string apiKey)
        {
            app = new AppBase(appId, apiKey, "");
        }
        public async Task<ResponseData> SendMsg(string prompt)
        {
            ResponseData rd = new ResponseData();
            try
            {                
                Request request = new Request();
                request.input = new RequestMessage();
                request.input.prompt = prompt;                
                rd = await app.SendMsg(request);
                return rd;
            }
            catch (Exception ex)
            {
                // Exceptions, including any from AppBase.SendMsg, come back as a failed
                // ResponseData holding the exception message instead of propagating.
                rd.rpy = null;
                rd.isSucceed = false;
                rd.msg = ex.Message;
                return rd;
            }            
        }        
    }
}
