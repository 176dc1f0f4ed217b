/*
 * Sends one question and its candidate answers to a workflow agent app through a private AppBase
 * with an empty model id. It passes question, answerList and the request's modelId as biz_params
 * and returns AppBase's ResponseData.
 */
using System;
using System.Collections.Generic;
using System.Threading.Tasks;
using System.Net.Http;
using Newtonsoft.Json;
using WebApi.v3.Model;
using WebApi.AIComponent.AliAI.App;

namespace WebApi.AIComponent.AliAI.App
{
    public class WorkFlowChoice
    {
        private AppBase app = null;

        public WorkFlowChoice(string appId, string apiKey)
        {
            app = new AppBase(appId, apiKey, "");
        }

        /// <summary>  
        /// 发送文本消息  
        /// </summary>  
        public async Task<ResponseData> SendMsg(AIChoiceRequest req)
        {
            ResponseData rd = new ResponseData();
            try
            {
                Dictionary<string, object> dic = new Dictionary<string, object>();
                // A null req throws here, and the catch turns it into a failed ResponseData
                // carrying the exception message.
                dic.Add("question", req.question);
                dic.Add("answerList", req.answerList);
                dic.Add("modelId", req.modelId);

                // 创建请求对象  
                Request request = new Request();
                request.input = new RequestMessage();
                // The prompt is a single space; the workflow inputs are all in biz_params.
                request.input.prompt = " ";
                request.input.biz_params = dic;

                rd = await app.SendMsg(request);
                return rd;
            }
            catch (Exception ex)
            {
                rd.rpy = null;
                rd.isSucceed = false;
                rd.msg = ex.Message;
                return rd;
            }
        }
    }
}
