/*
 * Defines the JSON shapes exchanged with the agent application. Request and its parts are
 * serialized by AppBase into the request body; Reply, OutputItem and ThoughtItem receive parsed
 * success payloads; ErrReply receives error bodies. Member names are used as the JSON keys exactly
 * as written, for public fields and properties alike. ResponseData is the result wrapper returned
 * by the non-streaming call.
 */
using Newtonsoft.Json;
using System.Collections.Generic;

namespace WebApi.AIComponent.AliAI.App
{
    /// <summary>
    /// Serializes as {"input":...,"parameters":...,"debug":...}; AppBase always overwrites
    /// parameters, and debug is dropped while it is null.
    /// </summary>
    public class Request
    {
        public RequestMessage input { get; set; }

        public RequestParameters parameters { get; set; }

        public object debug { get; set; }
    }
    public class RequestMessage
    {
        public string prompt { get; set; }
        /// <summary>
        /// Omitted from the request while null, as are memory_id and image_list.
        /// </summary>
        public string session_id = null;

        /// <summary>  
        ///biz_params 参数仅在智能体开启工作流模式时使用, prompt 参数和 biz_params 参数二者必须传入一个  
        ///输入biz_params这个字段为该工作流输入参数，它是一个对象类型(dict)。例如：  
        ///工作流输入参数的key为：“myNum1”,“myNum2”,数据类型为json，则传入：  
        ///{"input":{"prompt": "", "biz_params": {"myNum1": "10", "myNum2": "20"} } , "parameters": {}, "debug": {}}  
        ///调用智能体应用时，输入所有参数。如果使用默认的输入值，那么可以不填prompt与biz_params字段。  
        ///如果自定义输入的参数值，那么需要输入prompt或biz_params字段。  
        /// </summary>  
        public object biz_params { get; set; }

        /// <summary>  
        /// memory_id 用于开启记忆库功能，用户首次使用记忆库功能时，无需输入memory_id，模型将自动创建并在返回中携带生成的memory_id，  
        /// 用户后续的请求中使用返回的memory_id。  
        /// </summary>  
        public string memory_id = null;

        /// <summary>  
        /// （提示：目前输入的image_list参数占位符仅支持手机和节点对话调试测试时使用.）  
        /// </summary>  
        public object image_list = null;
    }

    /// <summary>
    /// The bool and int fields are value types, so they are always serialized, as false or 0 unless
    /// set; only flow_stream_mode and model_id can be left out as null.
    /// </summary>
    public class RequestParameters
    {
        /// <summary>  
        /// 默认为“false”表示自次回调返回内容，设置为“true“时表示增量式回调。  
        /// 当调用出现结果不完整的情况时，可尝试修改 incremental_output参数为false，重新调用。  
        /// 增量式回调开启捏（incremental_output设置为“true”）我们推荐您使用"X-DashScope-SSE": "enable"开启HTTP SSE流式输出。  
        /// </summary>  
        public bool incremental_output;

        /// <summary>
        ///应用模式。支持以下三种模式：
        ///1. agent：在该模式下，应用调用支持无插件，有插件，有知识库三种场景，跳过请求参数simple_sse_mode，实际应用类型，以应用创建时选择为准。等同于原来的agent_mode为null；
        ///2. agent模式(思考推理增强模式)：该模式支持基础对话，知识库检索RAG，插件调用等能力，可获取大模型推理思考过程。
        ///3. workflow模式：该模式工作流编排调用，支持效果如下：1. 支持event 4种推送事件: 开始、结束、中断、出错2. 返回节点粒度的推送结果，包括是否为结束节点、推送的内容、流程状态信息等3. 支持深度思考的开启与关闭4. 支持单轮会话(暂不支持memory_id记忆库)
        ///等同于simple_sse_mode为TRUE
        /// </summary>
        public object flow_stream_mode;
                
        public bool has_thoughts;
        public string model_id;
        public bool enable_system_time;
        public bool enable_web_search;
        public bool enable_thinking;
        public int dialog_round;
    }

    /// <summary>  
    /// 请求生成内容时指定的业务具体的参数  
    /// </summary>  
    public class Biz_Params
    {
        public object user_defined_params;

        public object user_defined_tokens;

        public object user_prompt_params { get; set; }
    }

    /// <summary>  
    /// 智能体应用 API 的返回类型。在流式输出中，应用 API 会返回 HTTP 应答，相应数据以应答中的 Data 部分返回。  
    /// </summary>  
    public class Reply
    {
        /// <summary>
        /// Filled from a success body in SendMsg and from each data: line in SendMsg_Stream; keys
        /// missing from the JSON leave members null.
        /// </summary>
        public OutputItem output { get; set; }
        public object usage { get; set; }
        public string request_id { get; set; }
    }

    public class OutputItem
    {
        public string finish_reason { get; set; }
        public string session_id { get; set; }
        public string text { get; set; }
        public List<ThoughtItem> thoughts { get; set; }
    }

    public class ThoughtItem
    {
        public string thought { get; set; }
        public string reasoningContent { get; set; }
    }

    /// <summary>
    /// 错误应答
    /// </summary>
    public class ErrReply
    {
        public string request_id { get; set; }

        public string code { get; set; }

        public string message { get; set; }
    }


    /// <summary>
    /// isSucceed is true only when AppBase.SendMsg got a success status and parsed the body;
    /// otherwise msg carries the error text and rpy is null.
    /// </summary>
    public class ResponseData
    {
        public bool isSucceed = false;
        public string msg = "";
        public Reply rpy = null;
    }
}
