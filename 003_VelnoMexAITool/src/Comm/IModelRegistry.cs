using System;
using System.Collections.Generic;

namespace VelnoMex.AITool.Comm
{
    public interface IModelRegistry
    {
        /// <summary>
        /// 获取所有可用模型元数据（适配器 + 链路）
        /// 顺序与 ModelId 相关
        /// </summary>
        IEnumerable<ModelMeta> GetAvailableModels();

        /// <summary>
        /// 获取当前选中的模型 Id 列表（1-based）
        /// </summary>
        IList<int> GetSelectedModelIds();

        /// <summary>
        /// 设置选中的模型 Id 列表，如果传入 null / 空，则表示清空选中（不用模型）
        /// </summary>
        void SetSelectedModelIds(IEnumerable<int> ids);

        /// <summary>
        /// 通过 Id 获取单个模型元数据
        /// </summary>
        ModelMeta GetModelById(int id);

        string GetModelDisplayName(int id);

        WebApi.v3.Model.WebAIModelEnum GetModelBackendEnum(int id);
        /// <summary>
        /// 触发一次从配置中重新加载（如果配置有变化）
        /// </summary>
        void ReloadSettings();

        /// <summary>
        /// 保存配置中的可用模型/选中模型等
        /// </summary>
        void SaveSettings();

        /// <summary>
        /// 当可用模型/选中模型发生变化时触发
        /// </summary>
        event EventHandler ModelsChanged;
    }
}
