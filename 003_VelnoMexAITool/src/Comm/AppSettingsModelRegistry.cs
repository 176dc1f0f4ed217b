/*
 * Keeps the set of built-in AI models the user has chosen, persisting one true/false application
 * setting per model under a configurable category. The constructor builds the fixed model list and
 * immediately loads the saved choices. SetSelectedModelIds filters the ids, saves them and then
 * raises ModelsChanged, while the queries read the in-memory id set. When loading finds nothing
 * selected or fails, it selects the default-enabled models, and ids outside the built-in list are
 * never kept.
 */
using VelnoMex.Component;
using WebApi.v3.Model;
using VelnoMex.Utils;
using System;
using System.Collections.Generic;
using System.Linq;

namespace VelnoMex.AITool.Comm
{
    public class AppSettingsModelRegistry : IModelRegistry
    {
        private readonly List<ModelMeta> _builtInModels;
        private readonly string _settingCategory;
        /// <summary>
        /// SetSelectedModelIds replaces this set rather than only changing it. GetSelectedModelIds
        /// returns a sorted copy, so callers cannot change it.
        /// </summary>
        private HashSet<int> _selectedIds;

        public event EventHandler ModelsChanged;

        public AppSettingsModelRegistry(string settingCategory)
        {
            // A null category falls back to a fixed default, so settings are always read and
            // written under some category.
            _settingCategory = settingCategory ?? "AICommon";
            _builtInModels = InitializeBuiltInModels();
            // Must exist before ReloadSettings, which starts by clearing it.
            _selectedIds = new HashSet<int>();
            ReloadSettings();
        }

        /// <summary>
        /// 初始化内置模型列表
        /// </summary>
        private List<ModelMeta> InitializeBuiltInModels()
        {
            return new List<ModelMeta>
            {
                ModelMeta.Create(id:0, displayName: "DeepSeek-V3", backendEnum: WebAIModelEnum.DeepSeek_V3, provider: "DeepSeek", isDefaultEnabled: true, order: 0, description: "DeepSeek-V3 模型"),
                ModelMeta.Create(id:1, displayName: "DeepSeek-R1(较慢)", backendEnum: WebAIModelEnum.DeepSeek_R1, provider: "DeepSeek", isDefaultEnabled: false, order: 1, description: "DeepSeek-R1 推理模型"),
                ModelMeta.Create(id:2, displayName: "通义千问-MAX", backendEnum: WebAIModelEnum.TongYi_MAX, provider: "阿里云", isDefaultEnabled: false, order: 2, description: "通义千问-MAX 模型"),
                ModelMeta.Create(id:3, displayName: "通义千问-Plus", backendEnum: WebAIModelEnum.TongYi_Plus, provider: "阿里云", isDefaultEnabled: false, order: 3, description: "通义千问-Plus 模型"),
                ModelMeta.Create(id:4, displayName: "豆包", backendEnum: WebAIModelEnum.DouBao, provider: "腾讯云", isDefaultEnabled: false, order: 4, description: "豆包 模型"),
                ModelMeta.Create(id:5, displayName: "混元", backendEnum: WebAIModelEnum.HunYuan, provider: "字节跳动", isDefaultEnabled: false, order: 5, description: "混元 模型"),
            };
        }

        // 实现 IModelRegistry 接口的所有方法
        public IEnumerable<ModelMeta> GetAvailableModels()
        {
            // 更新用户选择状态
            foreach (var model in _builtInModels)
            {
                // Writes the selection onto the shared ModelMeta instances, so objects returned
                // earlier also see the current state.
                model.IsUserSelected = _selectedIds.Contains(model.Id);
            }
            return _builtInModels.OrderBy(m => m.Order).ToList();
        }

        public IList<int> GetSelectedModelIds()
        {
            return _selectedIds.OrderBy(id => id).ToList();
        }

        public void SetSelectedModelIds(IEnumerable<int> ids)
        {
            if (ids == null)
            {
                _selectedIds.Clear();
            }
            else
            {
                // Unknown ids are dropped: passing {1, 9} keeps only {1}. Duplicates collapse in
                // the set.
                _selectedIds = new HashSet<int>(
                    ids.Where(id => _builtInModels.Any(m => m.Id == id))
                );
            }

            // Saving runs even for a null or empty selection and stores false for every model. The
            // next ReloadSettings then reselects the default-enabled models.
            SaveSettings();
            // Raised even if SaveSettings failed, because save errors are only logged.
            OnModelsChanged();
        }

        public ModelMeta GetModelById(int id)
        {
            return _builtInModels.FirstOrDefault(m => m.Id == id);
        }

        public string GetModelDisplayName(int id)
        {
            var model = GetModelById(id);
            return model?.DisplayName ?? "未知模型";
        }

        public WebAIModelEnum GetModelBackendEnum(int id)
        {
            var model = GetModelById(id);
            // An unknown id yields the same backend as model 0 rather than an error.
            return model?.BackendEnum ?? WebAIModelEnum.DeepSeek_V3;
        }

        public void ReloadSettings()
        {
            _selectedIds.Clear();

            try
            {
                foreach (var model in _builtInModels)
                {
                    string settingKey = GetModelSettingKey(model.Id);
                    // The built-in default is passed as the fallback value: true for id 0 and
                    // false for the others.
                    string defaultValue = model.IsEnabledByDefault.ToString();

                    // bool.Parse throws on any text other than true or false (case-insensitive).
                    // The catch below then resets the whole selection to the defaults.
                    bool isEnabled = bool.Parse(
                        AppSettingHelper.GetValue("VelnoMex", _settingCategory, settingKey, defaultValue)
                    );

                    if (isEnabled)
                    {
                        _selectedIds.Add(model.Id);
                    }
                }

                // 如果没有任何模型被选中，默认选中默认启用的模型
                if (_selectedIds.Count == 0)
                {
                    foreach (var model in _builtInModels.Where(m => m.IsEnabledByDefault))
                    {
                        _selectedIds.Add(model.Id);
                    }
                }
            }
            catch (Exception ex)
            {
                Log.Err("ModelRegistry加载设置失败: " + ex.ToString());
                // 失败时默认选中默认启用的模型
                _selectedIds.Clear();
                foreach (var model in _builtInModels.Where(m => m.IsEnabledByDefault))
                {
                    _selectedIds.Add(model.Id);
                }
            }
        }

        public void SaveSettings()
        {
            try
            {
                foreach (var model in _builtInModels)
                {
                    string settingKey = GetModelSettingKey(model.Id);
                    bool isChecked = _selectedIds.Contains(model.Id);

                    AppSettingHelper.SetValue(
                        "VelnoMex",
                        _settingCategory,
                        settingKey,
                        isChecked.ToString()
                    );
                }
            }
            catch (Exception ex)
            {
                // Errors are logged and swallowed, and settings written before the failure stay
                // written.
                Log.Err("ModelRegistry保存设置失败: " + ex.ToString());
            }
        }

        /// <summary>
        /// 获取模型对应的配置键名
        /// </summary>
        private string GetModelSettingKey(int modelId)
        {
            // These keys name the stored values. Changing one leaves earlier saved choices
            // unreadable, so that model falls back to its default. Ids outside 0–5 get a generated
            // key, such as Model7 for id 7.
            switch (modelId)
            {
                case 0: return "DeepSeekV3";
                case 1: return "DeepSeekR1";
                case 2: return "TongyiMax";
                case 3: return "TongyiPlus";
                case 4: return "DouBao";
                case 5: return "HunYuan";
                default: return "Model" + modelId.ToString();
            }
        }

        protected virtual void OnModelsChanged()
        {
            ModelsChanged?.Invoke(this, EventArgs.Empty);
        }
    }
}
