/*
 * Selectable AI models with fixed numeric values from zero to five.
 */
namespace WebApi.v3.Model
{
    public enum WebAIModelEnum
    {
        DeepSeek_V3 = 0,
        DeepSeek_R1 = 1,
        TongYi_MAX = 2,
        TongYi_Plus = 3,
        DouBao = 4,
        HunYuan = 5
    }
}
