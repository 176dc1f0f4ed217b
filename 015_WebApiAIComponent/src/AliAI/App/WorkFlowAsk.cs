/*
 * Sends one text plus extra data to a workflow agent app through a private AppBase created with an
 * empty model id. The caller's model choice, the text and the data travel as workflow inputs in
 * biz_params, and the result comes back as AppBase's ResponseData.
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
    public class WorkFlowAsk
    {
        private AppBase app = null;

        public WorkFlowAsk(string appId, string apiKey)
        {
            app = new AppBase(appId, apiKey, "");
        }

        /// <summary>  
        /// 发送文本消息  
        /// </summary>  
        public async Task<ResponseData> SendMsg(string txt, string data, WebAIModelEnum modelId)
        {
            ResponseData rd = new ResponseData();
            try
            {
                Dictionary<string, object> dic = new Dictionary<string, object>();
                dic.Add("content", txt);
                dic.Add("modelId", modelId);
                dic.Add("data", data);

                // 创建请求对象  
                Request request = new Request();
                request.input = new RequestMessage();
                // A dot is sent as the prompt beside the inputs, e.g.
                // {"prompt":".","biz_params":{"content":...,"modelId":...,"data":...}}.
                request.input.prompt = ".";
                request.input.biz_params = dic;

                rd=await app.SendMsg(request);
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
