/*
 * Sends a list of items to a workflow agent app in one request through a private AppBase built
 * with an empty model id. The list, an isOnlyAns flag and the model enum go in biz_params, and
 * AppBase returns the outcome as ResponseData.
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
    public class WorkFlowAskBatch
    {
        private AppBase app = null;

        public WorkFlowAskBatch(string appId, string apiKey)
        {
            app = new AppBase(appId, apiKey, "");
        }


        /// <summary>  
        /// 发送文本消息  
        /// </summary>  
        public async Task<ResponseData> SendMsg(List<string> dataList, bool isOnlyAns, WebAIModelEnum modelId)
        {
            ResponseData rd = new ResponseData();
            try
            {
                // 创建请求对象  
                Dictionary<string, object> dic = new Dictionary<string, object>();
                dic.Add("isOnlyAns", isOnlyAns);
                // The list serializes as a JSON array and the flag as true or false, e.g.
                // {"isOnlyAns":true,"dataList":["a","b"],"modelId":...}.
                dic.Add("dataList", dataList);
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
                rd.rpy = null;
                rd.isSucceed = false;
                rd.msg = ex.Message;
                return rd;
            }
        }
    }
}
