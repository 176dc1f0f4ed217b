/*
 * Posts a list of texts with one extractRule and the model enum as biz_params to a workflow agent
 * app. It does this through a private AppBase with an empty model id and returns AppBase's
 * ResponseData.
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
    public class WorkFlowExtractBatch
    {
        private AppBase app = null;

        public WorkFlowExtractBatch(string appId, string apiKey)
        {
            app = new AppBase(appId, apiKey, "");
        }


        /// <summary>  
        /// 发送文本消息  
        /// </summary>  
        public async Task<ResponseData> SendMsg(List<string> dataList, string extractRule, WebAIModelEnum modelId)
        {
            ResponseData rd = new ResponseData();
            try
            {
                // 创建请求对象  
                Dictionary<string, object> dic = new Dictionary<string, object>();
                // The list goes out under the key txtJson, not dataList, as a JSON array such as
                // ["t1","t2"].
                dic.Add("txtJson", dataList);
                dic.Add("extractRule", extractRule);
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
                // Build-time exceptions come back as a failed result rather than being thrown.
                rd.rpy = null;
                rd.isSucceed = false;
                rd.msg = ex.Message;
                return rd;
            }
        }
    }
}
