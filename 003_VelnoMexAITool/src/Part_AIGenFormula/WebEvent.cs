/*
 * String constants for the formula assistant: event types for the thought, error and reply stages,
 * and the action names that code compares received strings against.
 */
namespace VelnoMex.AITool.Part_AIGenFormula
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
        /// The value is not the member name, so any string comparison must use sendFormulaToPane.
        /// </summary>
        public const string copyFormula = "sendFormulaToPane";
    }
}
