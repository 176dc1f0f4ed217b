/*
 * Sends one text and a caller-supplied extractRule to a workflow agent app through a private
 * AppBase with an empty model id. txt, extractRule and the model enum go in biz_params, and the
 * outcome returns as AppBase's ResponseData.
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
    public class WorkFlowExtract
    {
        private AppBase app = null;

        public WorkFlowExtract(string appId, string apiKey)
        {
            app = new AppBase(appId, apiKey, "");
        }


        /// <summary>  
        /// 发送文本消息  
        /// </summary>  
        public async Task<ResponseData> SendMsg(string txt, string extractRule, WebAIModelEnum modelId)
        {
            ResponseData rd = new ResponseData();
            try
            {
                // 创建请求对象  
                Dictionary<string, object> dic = new Dictionary<string, object>();
                dic.Add("txt", txt);
                dic.Add("extractRule", extractRule);
                dic.Add("modelId", modelId);

                Request request = new Request();
                request.input = new RequestMessage();
                // The prompt is a single space and the inputs are only in biz_params, e.g.
                // {"txt":...,"extractRule":...,"modelId":...}.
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
