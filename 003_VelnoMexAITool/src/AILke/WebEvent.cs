/*
 * Two classes hold string constants: event types for the thought, error and reply stages, and
 * action names for sending messages, running VBA, the function dialog and formula copying.
 */
namespace VelnoMex.AITool.AILke
{
    public class WebEventType
    {
        public const string thought = "thought";    // 思考开始
        public const string error = "error";      // 错误
        public const string reply = "reply";     // 思考结束，输出结果
       
    }

    public class WebActionName
    {
        public const string sendMsg = "sendMsg";    // 发送消息
        public const string executeVba = "executeVba";   // 执行vba代码
        public const string ShowFunDlg = "ShowFunDlg";
        /// <summary>
        /// Here the value is the same string as the constant's name.
        /// </summary>
        public const string copyFormula = "copyFormula";
    }
}
