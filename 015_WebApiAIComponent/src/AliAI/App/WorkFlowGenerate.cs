/*
 * Sends one text and the model enum as biz_params to a workflow agent app through a private
 * AppBase created with an empty model id. It returns AppBase's ResponseData unchanged, on success
 * or failure.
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
    public class WorkFlowGenerate
    {
        private AppBase app = null;

        public WorkFlowGenerate(string appId, string apiKey)
        {
            app = new AppBase(appId, apiKey, "");
        }


        /// <summary>  
        /// 发送文本消息  
        /// </summary>  
        public async Task<ResponseData> SendMsg(string txt, WebAIModelEnum modelId)
        {
            ResponseData rd = new ResponseData();
            try
            {
                Dictionary<string, object> dic = new Dictionary<string, object>();
                // Only two workflow inputs are sent, e.g. {"txt":"hello","modelId":...}, beside a
                // prompt of a single space.
                dic.Add("txt", txt);
                dic.Add("modelId", modelId);

                // 创建请求对象  
                Request request = new Request();
                request.input = new RequestMessage();
                request.input.prompt = " ";
                request.input.biz_params = dic;

                rd = await app.SendMsg(request);
                return rd;
            }
            catch (Exception ex)
            {
                // Exceptions raised while building the request become a failed result with the
                // exception message.
                rd.rpy = null;
                rd.isSucceed = false;
                rd.msg = ex.Message;
                return rd;
            }
        }
    }
}
