/*
 * Sends a table of string rows to a workflow agent app in one request through a private AppBase
 * with an empty model id. The table and the model enum go in biz_params, and AppBase's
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
    public class WorkFlowChoiceBatch
    {
        private AppBase app = null;

        public WorkFlowChoiceBatch(string appId, string apiKey)
        {
            app = new AppBase(appId, apiKey, "");
        }


        /// <summary>  
        /// 发送文本消息  
        /// </summary>  
        public async Task<ResponseData> SendMsg(List<List<string>> queAnswerTable, WebAIModelEnum modelId)
        {
            ResponseData rd = new ResponseData();
            try
            {
                // 创建请求对象  
                Dictionary<string, object> dic = new Dictionary<string, object>();
                // The nested list serializes as an array of string arrays, e.g.
                // [["q1","a","b"],["q2","c"]].
                dic.Add("queAnswerTable", queAnswerTable);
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
                // Exceptions raised while building the request are returned as a failed result
                // instead of being thrown.
                rd.rpy = null;
                rd.isSucceed = false;
                rd.msg = ex.Message;
                return rd;
            }
        }
    }
}
