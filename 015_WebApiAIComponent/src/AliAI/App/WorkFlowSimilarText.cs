/*
 * Sends two text lists from an AISimilarTextRequest, TxtList and AllTxtList, plus its modelId as
 * biz_params to a workflow agent app. It uses a private AppBase with an empty model id and returns
 * AppBase's ResponseData.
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
    public class WorkFlowSimilarText
    {
        private AppBase app = null;

        public WorkFlowSimilarText(string appId, string apiKey)
        {
            app = new AppBase(appId, apiKey, "");
        }

        /// <summary>  
        /// 发送文本消息  
        /// </summary>  
        public async Task<ResponseData> SendMsg(AISimilarTextRequest req)
        {
            ResponseData rd = new ResponseData();
            try
            {
                Dictionary<string, object> dic = new Dictionary<string, object>();
                // A null req throws on this line and the catch turns it into a failed
                // ResponseData; the properties are sent under the camel-case keys txtList and
                // allTxtList.
                dic.Add("txtList", req.TxtList);
                dic.Add("allTxtList", req.AllTxtList);
                dic.Add("modelId", req.modelId);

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
                rd.rpy = null;
                rd.isSucceed = false;
                rd.msg = ex.Message;
                return rd;
            }
        }

    }
}
