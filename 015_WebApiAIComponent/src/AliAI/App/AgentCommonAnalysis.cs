/*
 * Sends one prompt plus a system prompt to an Ali AI app and returns the app's reply, turning any
 * exception into a failed ResponseData that carries the exception message.
 */
using System;
using System.Collections.Generic;
using System.Threading.Tasks;
using Newtonsoft.Json;
using WebApi.AIComponent;
using WebApi.v3.Model;

namespace WebApi.AIComponent.AliAI.App
{
    /// <summary>
    /// 智能助手->专业应用
    /// 通用推理应用
    /// </summary>
    public class AgentCommonAnalysis
    {
        AppBase app = null;
        public AgentCommonAnalysis(string appId, string apiKey)
        {
            app = new AppBase(appId, apiKey, "");
        }
        public async Task<ResponseData> SendMsg(AICommonAnalysisRequest req)
        {
            ResponseData rd = new ResponseData();
            try
            {
                Request request = new Request();
                request.input = new RequestMessage();
                 request.input.prompt = req.prompt;


                // The system prompt travels as the entry named sysPrompt under
                // biz_params.user_prompt_params, not as part of the prompt text.
                Dictionary<string,string>  dic = new Dictionary<string,string>();
                dic.Add("sysPrompt", req.sysPrompt);
                Biz_Params biz = new Biz_Params();
                biz.user_prompt_params = dic;
                request.input.biz_params = biz;
                rd = await app.SendMsg(request);
                return rd;
            }
            catch (Exception ex)
            {
                // On failure the reply is cleared and isSucceed is set false, so callers can check
                // one flag.
                rd.rpy = null;
                rd.isSucceed = false;
                rd.msg = ex.Message;
                return rd;
            }

        }
    }
}
