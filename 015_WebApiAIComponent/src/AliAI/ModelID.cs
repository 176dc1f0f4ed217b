/*
 * Model name strings for modelId arguments, such as AIModel's request model field.
 */
namespace WebApi.AIComponent.AliAI
{
    public class ModelID
    {
        public const string DeepSeekR1 = "deepseek-r1";
        public const string DeepSeekV3 = "deepseek-v3";
        public const string QwenMax = "qwen-max";
        public const string QwqPlus = "qwq-plus";
    }
}
