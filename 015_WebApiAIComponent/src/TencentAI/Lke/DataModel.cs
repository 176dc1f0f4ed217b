/*
 * Holds plain JSON shapes for the streaming chat service. Request is what AILke serializes and
 * posts, and its property names are used unchanged as the JSON keys. The other classes describe
 * the event, reply, thought and error payloads that the service can send.
 */
using System.Collections.Generic;
using Newtonsoft.Json;

namespace WebApi.AIComponent.TencentAI.Lke
{
    public class EventData
    {
        public string type { get; set; }
        public object payload { get; set; }
        public string message_id { get; set; }
    }

    /// <summary>
    /// This Request is distinct from the one in the ByteDanceAI.APP namespace, so code that imports
    /// both namespaces must qualify the name.
    /// </summary>
    public class Request
    {
        public string request_id { get; set; }
        public string content { get; set; }
        public string session_id { get; set; }
        public string bot_app_key { get; set; }
        public string visitor_biz_id { get; set; }
        /// <summary>
        /// Every value is a string, so callers turn lists, tables and booleans into text before
        /// adding them.
        /// </summary>
        public Dictionary<string, string> custom_variables { get; set; }
        public string workflow_status { get; set; }
    }

    //对话回复
    [JsonObject(MemberSerialization.OptOut)]
    public class Payload_Reply
    {
        public string request_id { get; set; }
        public string content { get; set; }
        public object file_infos { get; set; }
        public string record_id { get; set; }
        public string related_record_id { get; set; }
        public string session_id { get; set; }
        public bool is_from_self { get; set; }
        public bool can_rating { get; set; }
        public int timestamp { get; set; }
        public bool is_final { get; set; }
        public bool is_evil { get; set; }
        public bool is_llm_generated { get; set; }
        public object reply_method { get; set; }
        public object knowledge { get; set; }
        public object option_cards { get; set; }
        public object custom_params { get; set; }
        public object task_flow { get; set; }
        public object quote_infos { get; set; }
        public WorkFlow work_flow { get; set; }

        /// <summary>
        /// OptOut serializes every public member, so this always-false IsError is also written out.
        /// It has no setter, so JSON never fills it.
        /// </summary>
        public bool IsError { get { return false; } }
    }

    public class WorkFlow
    {
        public string workflow_name { get; set; }
        public string workflow_id { get; set; }
        public string workflow_run_id { get; set; }
        public string[] option_cards { get; set; }
        public object current_node { get; set; }
        public string[] outputs { get; set; }
    }

    public class Payload_Thought
    {
        public int elapsed { get; set; }
        public bool is_workflow { get; set; }
        /// <summary>
        /// Each entry is one step of the run. AILke instead reads procedures[0].debugging.work_flow
        /// straight from the raw token_stat JSON, and _thought_debug_item declares no such field.
        /// </summary>
        public List<_thought_proc> procedures { get; set; }
        public string record_id { get; set; }
        public string request_id { get; set; }
        public string session_id { get; set; }
        public string trace_id { get; set; }
        public string workflow_name { get; set; }
        public bool IsError { get { return false; } }
    }
    public class _thought_proc
    {
        public _thought_debug_item debugging { get; set; }
        public int elapsed { get; set; }
        public string icon { get; set; }
        public int index { get; set; }
        public string name { get; set; }
        public string node_name { get; set; }
        public int plugin_type { get; set; }
        public int reply_index { get; set; }
        public string status { get; set; }
        /// <summary>
        /// The @ prefix only allows the keyword to be used as a name, and the JSON key is "switch".
        /// </summary>
        public string @switch { get; set; }
        public string title { get; set; }
        public string workflow_name { get; set; }
    }
    public class _thought_debug_item
    {
        public string content { get; set; }
    }

    /// <summary>
    /// Describes the error body: an error object with a code and a message, plus the request_id it
    /// belongs to.
    /// </summary>
    public class ErrReply
    {
        public ErrorMessage error { get; set; }
        public string request_id { get; set; }
    }

    public class ErrorMessage
    {
        public string code { get; set; }
        public string message { get; set; }
    }
}
