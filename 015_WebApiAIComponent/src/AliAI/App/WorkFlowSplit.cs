/*
 * Sends one text with a split rule and the model enum as biz_params to a workflow agent app
 * through a private AppBase with an empty model id. It returns AppBase's ResponseData.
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
    public class WorkFlowSplit
    {
        private AppBase app = null;

        public WorkFlowSplit(string appId, string apiKey)
        {
            app = new AppBase(appId, apiKey, "");
        }


        /// <summary>  
        /// 发送文本消息  
        /// </summary>  
        public async Task<ResponseData> SendMsg(string txt, string splitRule, WebAIModelEnum modelId)
        {
            ResponseData rd = new ResponseData();
            try
            {
                // 创建请求对象  
                Dictionary<string, object> dic = new Dictionary<string, object>();
                dic.Add("txt", txt);
                // Sent beside txt and modelId, e.g. {"txt":...,"splitRule":...,"modelId":...},
                // with a prompt of a single space.
                dic.Add("splitRule", splitRule);
                dic.Add("modelId", modelId);

                Request request = new Request();
                request.input = new RequestMessage();
                request.input.prompt = " ";
                request.input.biz_params = dic;

                rd = await app.SendMsg(request);
                return rd;
            }
            catch (Exception ex)
            {
                // Any exception raised while building the request is returned as a failed result.
                rd.rpy = null;
                rd.isSucceed = false;
                rd.msg = ex.Message;
                return rd;
            }
        }
    }
}
