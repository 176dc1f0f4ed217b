/*
 * Talks to an OpenAI-style chat completion endpoint, either waiting for one whole reply or
 * streaming it in chunks. Each send builds its message list from the short running history plus
 * the new user message. The history changes only through AddHistroyMyText and AddHistroyAIText, so
 * the caller must record both sides of each exchange. The non-streaming path returns a
 * ResponseData with the parsed Reply or an error message. The streaming path instead raises
 * RecvDataMsg once per parsed chunk and RecvErrorMsg for failures and unexpected lines; the
 * remaining classes are the JSON shapes of requests, replies, chunks and errors.
 */
using System;
using System.Collections.Generic;
using System.Text;
using System.Threading.Tasks;
using System.Net.Http;
using Newtonsoft.Json;
using System.IO;
using WebApi.AIComponent;

namespace WebApi.AIComponent.AliAI.Model
{
    public class AIModel
    {
        string apiKey = "";
        string endpoint = "";
        /// <summary>
        /// Both send paths share this list. It holds at most four messages, trimmed by the
        /// AddHistroy methods.
        /// </summary>
        List<RequestMessage> historyList = new List<RequestMessage>();
        /// <summary>
        /// The event is invoked synchronously on the thread reading the stream, once for each data
        /// line other than [DONE]; with no subscriber, the chunk is dropped.
        /// </summary>
        public delegate void ReplyDataMsg(Reply_Stream data);
        string modelId = "";
        public event ReplyDataMsg RecvDataMsg;
        public delegate void ReplyErrorMsg(string msg);
        /// <summary>
        /// This event receives HTTP error text, non-data stream lines and exception messages, all
        /// from the streaming path only.
        /// </summary>
        public event ReplyErrorMsg RecvErrorMsg;
        public AIModel(string endpoint, string apiKey, string modelId)
        {
            this.endpoint = endpoint;
            this.apiKey = apiKey;
            this.modelId = modelId;
        }
        /// <summary>
        /// The new message is not added to historyList, so a send followed by no AddHistroy call
        /// leaves the history as it was.
        /// </summary>
        public async Task<ResponseData> SendMsg(string content)
        {
            ResponseData rd = new ResponseData();
            rd.isSucceed = false;
            try
            {
                List<RequestMessage> messages = new List<RequestMessage>();
                RequestMessage m = new RequestMessage();
                m.role = "user";
                m.content = content;
                // History goes first so the new user message is always last. For example, a
                // history of [user, assistant] plus the new text gives three messages.
                messages.AddRange(historyList);
                messages.Add(m);
                rd = await SendRequest(messages);
            }
            catch (Exception ex)
            {
                rd.isSucceed = false;
                rd.msg = ex.Message;
                return rd;
            }
            return rd;
        }
        /// <summary>
        /// Returns isSucceed true with a parsed Reply, or false with a message. It does not throw,
        /// because every exception is caught below.
        /// </summary>
        async Task<ResponseData> SendRequest(List<RequestMessage> messages)
        {
            ResponseData rd = new ResponseData();
            rd.isSucceed = false;
            rd.msg = "";
            try
            {
                Request request = new Request();
                request.model = modelId;
                request.messages = messages;
                // With stream false the whole answer comes in one JSON body, which is read in one
                // go below.
                request.stream = false;
                string jsonContent = JsonConvert.SerializeObject(request);
                // A new client is created per call and keeps the default timeout, unlike the
                // streaming path.
                using (HttpClient client = new HttpClient())
                {
                    client.DefaultRequestHeaders.Add("Authorization", "Bearer " + apiKey);
                    var content = new StringContent(jsonContent, Encoding.UTF8, "application/json");
                    var response = await client.PostAsync(endpoint, content);
                    if(!response.IsSuccessStatusCode)
                    {
                        // 2. 获取HTTP状态码
                        int statusCode = (int)response.StatusCode;

                        // 3. 读取响应内容
                        string errorContent = await response.Content.ReadAsStringAsync();
                        // msg starts as the raw error body. It is replaced by error.message only
                        // when the helper returns an ErrReply whose error is set; for example, a
                        // data_inspection_failed body gives "Input data may contain inappropriate
                        // content."
                        rd.isSucceed = false;
                        rd.msg = errorContent;
                        ErrReply errRpl  = JsonHelper.SafeDeserializeObject<ErrReply>(errorContent);
                        if(errRpl != null && errRpl.error != null)
                        {
                            rd.msg = errRpl.error.message;
                        }
                        return rd;
                    }
                    using (Stream stream = await response.Content.ReadAsStreamAsync())
                    using (StreamReader reader = new StreamReader(stream))
                    {
                        string txt = await reader.ReadToEndAsync();
                        // isSucceed is set before deserializing, so if the body is not valid JSON
                        // the catch below turns it back to false and reports the parse error as
                        // msg.
                        rd.isSucceed = true;
                        rd.msg = "";
                        rd.rpy = JsonConvert.DeserializeObject<Reply>(txt);
                    }
                }
            }
            catch (Exception ex)
            {
                rd.isSucceed = false;
                rd.msg = ex.Message;
                return rd;
            }
            return rd;
        }
        /// <summary>
        ///  非同步多次回傳
        /// </summary>
        /// <param name="content"></param>
        /// <returns></returns>
        public async Task<String> SendMsg_Stream(string content)
        {
            // The returned string is an exception message only if building the list throws. The
            // boolean from SendRequest_Stream is not looked at, so stream failures reach the
            // caller only through RecvErrorMsg while this still returns "".
            try
            { 
                List<RequestMessage> messages = new List<RequestMessage> ();
                RequestMessage m = new RequestMessage();
                m.role = "user";
                m.content = content;
                messages.AddRange(historyList);
                messages.Add(m);
                await SendRequest_Stream(messages);
            }
            catch(Exception ex)
            {
                return ex.Message;
            }
            return "";
        }
        /// <summary>
        /// Returns true once the stream is read to its end and false after any error. Each error
        /// path raises RecvErrorMsg before returning.
        /// </summary>
        async Task<Boolean> SendRequest_Stream(List<RequestMessage> messages)
        {
            try
            {
                Request_Stream request = new Request_Stream();
                request.model = modelId;
                request.messages = messages;
                request.stream = true;
                request.stream_options = new StramOptions();
                // include_usage asks the server to report token usage in the stream; it lands in
                // Reply_Stream.usage, which is typed object.
                request.stream_options.include_usage = true;
                string jsonContent = JsonConvert.SerializeObject(request);
                using (HttpClient client = new HttpClient())
                {
                    // A streamed answer can outlast the default timeout, so none is applied.
                    client.Timeout = System.Threading.Timeout.InfiniteTimeSpan;
                    client.DefaultRequestHeaders.Accept.Add(new System.Net.Http.Headers.MediaTypeWithQualityHeaderValue("application/json"));
                    client.DefaultRequestHeaders.Add("Authorization", "Bearer " + apiKey);
                    var content = new StringContent(jsonContent, Encoding.UTF8, "application/json");
                    var httpRequest = new HttpRequestMessage(HttpMethod.Post, endpoint);
                    httpRequest.Content = content;
                    // ResponseHeadersRead lets chunks be handed to RecvDataMsg as they arrive
                    // instead of after the whole body is buffered.
                    var response = await client.SendAsync(httpRequest, HttpCompletionOption.ResponseHeadersRead);
                    if (!response.IsSuccessStatusCode)
                    {
                        int statusCode = (int)response.StatusCode;
                        string errorContent = await response.Content.ReadAsStringAsync();
                        ErrReply errRpl = JsonHelper.SafeDeserializeObject<ErrReply>(errorContent);
                        if (errRpl != null && errRpl.error != null)
                        {
                            errorContent = errRpl.error.message;
                        }
                        if (RecvErrorMsg != null) RecvErrorMsg(errorContent);
                        return false;
                    }

                    using (Stream stream = await response.Content.ReadAsStreamAsync())
                    using (StreamReader reader = new StreamReader(stream))
                    {
                        while (!reader.EndOfStream)
                        {

                            string line = await reader.ReadLineAsync();
                            // Blank lines only separate server-sent events and carry no data.
                            if (string.IsNullOrWhiteSpace(line))
                            {
                                continue;
                            }
                            if (line.StartsWith("data:"))
                            {
                                // This strips the five-character prefix; the rest may start with a
                                // space, which the JSON parser accepts. For example, "data:
                                // [DONE]" leaves " [DONE]", which Trim turns into the end marker
                                // that is skipped.
                                string tmp = line.Remove(0, "data:".Length);
                                if (tmp.Trim() == "[DONE]")
                                {
                                    continue;
                                }
                                // A chunk that is not valid JSON throws, which ends the whole read
                                // through the catch below.
                                Reply_Stream rpt = JsonConvert.DeserializeObject<Reply_Stream>(tmp);
                                if (RecvDataMsg != null) RecvDataMsg(rpt);
                            }
                            else
                            {
                                // Any other line, such as an error body sent mid-stream, is passed
                                // on as text rather than parsed.
                                if (RecvErrorMsg != null) RecvErrorMsg(line);
                            }

                        }
                    }
                }
            }
            catch (Exception ex)
            {
                if (RecvErrorMsg != null) RecvErrorMsg(ex.Message);
                return false;
            }
            return true;
        }
        /// <summary>
        /// The caller records its own turn here. With four entries, adding a fifth makes the count
        /// five, so the oldest is removed and four remain.
        /// </summary>
        public void AddHistroyMyText(string txt)
        {            
            RequestMessage m = new RequestMessage();
            m.role = "user";
            m.content = txt;
            historyList.Add(m);
            if (historyList.Count >= 5)
            {
                historyList.RemoveAt(0);
            }
        }
        /// <summary>
        /// This shares the cap with AddHistroyMyText, so user and assistant messages share the four
        /// places and the oldest of either role is dropped first.
        /// </summary>
        public void AddHistroyAIText(string txt)
        {
            RequestMessage m = new RequestMessage();
            m.role = "assistant";
            m.content = txt;
            historyList.Add(m);
            if (historyList.Count >= 5)
            {
                historyList.RemoveAt(0);
            }
        }
    }
    /// <summary>
    /// Property names are lowercase to match the JSON field names, since they are serialized as
    /// written.
    /// </summary>
    public class Request
    {
        public string model { get; set; }
        public List<RequestMessage> messages { get; set; }
        public bool stream { get; set; }
    }
    /// <summary>
    /// This shape is used only for streaming and adds stream_options to the non-streaming shape.
    /// </summary>
    public class Request_Stream
    {
        public string model { get; set; }
        public List<RequestMessage> messages { get; set; }
        public bool stream { get; set; }
        public StramOptions stream_options { get; set; }
    }
    public class RequestMessage
    {
        public string role { get; set; }
        public string content { get; set; }
    }
    public class StramOptions
    {
        public bool include_usage { get; set; }
    }
    //OpenAISchemaReply
    /*
    {
      "choices": [
        {
          "message": {
            "role": "assistant",
            "content": "我是阿里云开发的一款超大规模语言模型，我叫通义千问。"
          },
          "finish_reason": "stop",
          "index": 0,
          "logprobs": null
        }
      ],
      "object": "chat.completion",
      "usage": {
        "prompt_tokens": 3019,
        "completion_tokens": 104,
        "total_tokens": 3123,
        "prompt_tokens_details": {
          "cached_tokens": 2048
        }
      },
      "created": 1735120033,
      "system_fingerprint": null,
      "model": "qwen-plus",
      "id": "chatcmpl-6ada9ed2-7f33-9de2-8bb0-78bd4035025a"
    }
    */
    public class Reply
    {
        public List<Choice> choices { get; set; }
        public string @object { get; set; }
        public object usage { get; set; }
        public object created { get; set; }
        public object system_fingerprint { get; set; }
        public string model { get; set; }
        public string id { get; set; }
    }
    public class Choice
    {
        public Message message { get; set; }
        public string finish_reason { get; set; }
        public string index { get; set; }
        public string logprobs { get; set; }
    }
    public class Message
    {
        public string content { get; set; }
        public string reasoningContent { get; set; }
        public string role { get; set; }
    }

    // Stream Return
    /*
    {
      "id":"chatcmpl-6ada9ed2-7f33-9de2-8bb0-78bd4035025a",
      "choices":[
        {
          "delta":{
            "content":"我是",
            "function_call":null,
            "refusal":null,
            "role":"assistant",
            "tool_calls":null
          },
          "finish_reason":null,
          "index":0,
          "logprobs":null
        }
      ],
      "created":1735113344,
      "model":"deepseek-v3",
      "service_tier":null,
      "system_fingerprint":null,
      "usage":null,
      "object":"chat.completion.chunk"
    }
    {
      "id":"chatcmpl-0a5090b8-7fd9-924b-9743-5aa65c676a0a",
      "choices":[
        {
          "delta":{
            "content":"嗯",
            "function_call":null,
            "refusal":null,
            "role":"assistant",
            "tool_calls":null
          },
          "finish_reason":null,
          "index":0,
          "logprobs":null
        }
      ],
      "created":1735126401,
      "model":"deepseek-r1",
      "object":"chat.completion.chunk",
      "system_fingerprint":null
    }
    */

    public class Reply_Stream
    {
        public List<Choice_Stream> choices { get; set; }
        public string @object { get; set; }
        public object usage { get; set; }
        public object created { get; set; }
        public object system_fingerprint { get; set; }
        public string model { get; set; }
        public string id { get; set; }
    }
    public class Choice_Stream
    {
        /// <summary>
        /// Each stream chunk carries a partial message in delta rather than a full message, so
        /// content holds only the newly added piece of text.
        /// </summary>
        public Message_Stream delta { get; set; }
        public string finish_reason { get; set; }
        public string index { get; set; }
        public string logprobs { get; set; }
    }
    public class Message_Stream
    {
        public string content { get; set; }
        public string reasoning_content { get; set; }
        public string role { get; set; }
    }

    //Error Reply
    /*{
      "error": {
        "code": "data_inspection_failed",
        "param": null,
        "message": "Input data may contain inappropriate content.",
        "type": "data_inspection_failed"
      },
      "request_id": "chatcmpl-f40485ca-09e5-90fa-87b2-ce112b1c930f"
    }
    */
    public class ErrReply
    {

        /// <summary>
        /// Matches the error body sketched above; this code reads only error.message.
        /// </summary>
        public ErrorMessage error { get; set; }
        public string request_id { get; set; }
    }
    public class ErrorMessage
    {
        public string code { get; set; }
        public string param { get; set; }
        public string message { get; set; }
        public string type { get; set; }
    }
        /// <summary>
        /// The defaults describe a failed, empty result, and every path in SendRequest sets
        /// isSucceed and msg explicitly.
        /// </summary>
        public class ResponseData
    {
        public Boolean isSucceed = false;
        public string msg = "";
        public Reply rpy = null;
    }

}
