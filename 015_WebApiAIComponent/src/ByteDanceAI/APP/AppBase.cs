/*
 * Runs a remote workflow over HTTP. AppBase puts the workflow id into a Request, posts it as JSON
 * with a bearer token, and unwraps the reply in two steps, because the reply's data field is
 * itself a JSON string that is parsed again into NestedData. Every parameter class below derives
 * from Parameters, so any of them can be set as Request.parameters, and its extra fields are
 * serialized alongside prompt. This Request is a different type from the one in the TencentAI.Lke
 * namespace.
 */
using System;
using System.Text;
using System.Threading.Tasks;
using Newtonsoft.Json;
using System.Net.Http;

namespace WebApi.AIComponent.ByteDanceAI.APP
{
    public class AppBase
    {
        protected string workFlow_appId = "";
        /// <summary>
        /// The endpoint is set once per instance, and derived classes can reassign this protected
        /// field before SendMsg is called.
        /// </summary>
        protected string url = VendorUrls.Coze + "/v1/workflow/run";
        protected string token = "";

        public AppBase(string token, string workFlow_appId)
        {
            this.token = token;
            this.workFlow_appId = workFlow_appId;
        }

        public async Task<NestedData> SendMsg(Request request)
        {
            // This overwrites any workflow_id the caller set, so the id given to the constructor
            // always wins, and it changes the caller's request object in place.
            request.workflow_id = workFlow_appId;

            string jsonPayload = JsonConvert.SerializeObject(request);

            using (HttpClient httpClient = new HttpClient())
            {
                // A new client is built for each call, so the token header is added fresh every
                // time and goes away when the client is disposed.
                httpClient.DefaultRequestHeaders.Add("Authorization", "Bearer " + token);

                var content = new StringContent(jsonPayload, Encoding.UTF8, "application/json");

                HttpResponseMessage response = await httpClient.PostAsync(url, content);
                // The body is read whatever the HTTP status is, so an error response is parsed as
                // a Reply like any other.
                string result = await response.Content.ReadAsStringAsync();

                Reply rd = JsonConvert.DeserializeObject<Reply>(result);

                // For example, a reply whose data is "{\"content_type\":1,\"data\":\"hi\"}" gives
                // a NestedData with data "hi". A reply without data, such as one carrying only
                // code and msg, gives null.
                if (rd.data != null)
                {
                    return JsonConvert.DeserializeObject<NestedData>(rd.data);
                }

                return null;
            }
        }
    }
    public class Request
    {
        public string workflow_id { get; set; }
        public Parameters parameters { get; set; }
    }

    public class Message
    {
        public string role { get; set; }
        public string content { get; set; } = string.Empty;
    }

    public class Parameters
    {
        public string prompt { get; set; } = string.Empty;
    }

    public class Reply
    {
        public string execute_id { get; set; }
        public Detail detail { get; set; }
        public int code { get; set; }
        public string msg { get; set; }
        public string debug_url { get; set; }
        public string data { get; set; }
        public Usage usage { get; set; }
    }

    public class Detail
    {
        public string logid { get; set; }
    }

    public class Usage
    {
        public int input_count { get; set; }
        public int output_count { get; set; }
        public int token_count { get; set; }
    }

    public class NestedData
    {
        public int content_type { get; set; }
        public string data { get; set; }
        public object original_result { get; set; }
        public int type_for_model { get; set; }
    }

    //翻译
    public class TranslateWorkFlowModel : Parameters
    {
        public string input { get; set; }
        public string lan { get; set; }
    }

    //批量翻译
    public class TranslateBatchWorkFlowModel : Parameters
    {
        public string txtList { get; set; }
        public string lan { get; set; }
    }

    //摘要生成，核对摘要
    public class AskWorkFlowModel : Parameters
    {
        public string data { get; set; }
        public string question { get; set; } = "";
    }

    public class AskBatchWorkFlowModel : Parameters
    {
        public string dataList { get; set; }

        public bool isOnlyAns { get; set; } = false;
    }

    //核对提取
    public class SplitWorkFlowModel : Parameters
    {
        public string txt { get; set; }
        public string splitRule { get; set; }
    }

    //批量核对
    public class SplitBatchWorkFlowModel : Parameters
    {
        public string txtList { get; set; }
        public string splitRule { get; set; }
    }

    //相似文本检索
    public class SimilarTextWorkFlowModel : Parameters
    {
        public object txtList { get; set; }
        public object allTxtList { get; set; } = null;
    }

    //知识生成
    public class GeneratWorkFlowModel : Parameters
    {
        public string txt { get; set; }
    }
}
