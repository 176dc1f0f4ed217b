/*
 * Sends a list of texts, one split rule and the model enum as biz_params to a workflow agent app
 * in a single request. It goes through a private AppBase with an empty model id, and AppBase's
 * ResponseData is returned.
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
    public class WorkFlowSplitBatch
    {
        private AppBase app = null;

        public WorkFlowSplitBatch(string appId, string apiKey)
        {
            app = new AppBase(appId, apiKey, "");
        }

        /// <summary>  
        /// 发送文本消息  
        /// </summary>  
        public async Task<ResponseData> SendMsg(List<string> txtList, string splitRule, WebAIModelEnum modelId)
        {
            ResponseData rd = new ResponseData();
            try
            {
                // 创建请求对象  
                Dictionary<string, object> dic = new Dictionary<string, object>();
                // The list serializes as a JSON array, e.g.
                // {"txtList":["a","b"],"splitRule":...,"modelId":...}.
                dic.Add("txtList", txtList);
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
                // Exceptions thrown while building the request end as a failed ResponseData
                // carrying the exception message.
                rd.rpy = null;
                rd.isSucceed = false;
                rd.msg = ex.Message;
                return rd;
            }
        }
    }
}
