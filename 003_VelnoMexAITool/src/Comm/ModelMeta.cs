/*
 * Holds the descriptive data for one selectable AI model. The registry builds instances through
 * Create and later sets IsUserSelected from its saved selection.
 */
using WebApi.v3.Model;

namespace VelnoMex.AITool.Comm
{
    public class ModelMeta
    {
        public int Id { get; set; }
        public string DisplayName { get; set; }
        public WebAIModelEnum BackendEnum { get; set; }
        public string Provider { get; set; }
        public bool IsEnabledByDefault { get; set; }
        /// <summary>
        /// Create does not set this, so it stays false until the registry copies its selection
        /// state in.
        /// </summary>
        public bool IsUserSelected { get; set; }
        public int Order { get; set; }
        public string Description { get; set; }

        public ModelMeta()
        {
            // These defaults keep Description non-null when an object initializer omits it.
            IsEnabledByDefault = false;
            IsUserSelected = false;
            Order = 0;
            Description = string.Empty;
        }

        // 创建模型元数据的方法
        public static ModelMeta Create(int id, string displayName, WebAIModelEnum backendEnum,
                                    string provider, bool isDefaultEnabled, int order,
                                    string description = "")
        {
            return new ModelMeta
            {
                Id = id,
                DisplayName = displayName,
                BackendEnum = backendEnum,
                Provider = provider,
                IsEnabledByDefault = isDefaultEnabled,
                Order = order,
                Description = description
            };
        }
    }
}
