/*
 * Declares the chat model types as an enum whose values count up from zero in declaration order.
 */
using VelnoMex.AI.Toolkit;

namespace VelnoMex.AITool.AIChat
{
    /// <summary>
    /// 大语言模型类型
    /// </summary>
    public enum AIChatModelType
    {
        DeepSeek = 0,
        TongYiQianWen,
        DouBao,
        YuanBao,
        Kimi,
        MiTa,
        WenXinYiYan,
        LingXi,
    }
}
