/*
 * Finds, for each cell of a target range, the most similar text among the cells of a search range
 * by sending both to a web API once for each selected AI model. In preview mode the split button
 * checks the ranges and the model choice, and each model's request runs on a worker thread. Each
 * successful result goes into the preview manager and is shown in the grid, with cells marked
 * where the models disagree. A successful preview switches the form to export mode, where the same
 * button writes the merged result into a range the user picks, with a backup around the write. In
 * export mode the split menu also offers a rerun of the preview. The task manager is the shared
 * state: both entry points call StartTask first and CompleteTask last, and its IsProcessing flag
 * is how the model loop and the worker notice cancellation.
 */
using VelnoMex.AI.Toolkit;
using Newtonsoft.Json;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Linq;
using System.Text;
using System.Threading.Tasks;
using System.Windows.Forms;
using WebApi.v3.Model;

using Datar = VelnoMex.Component.MultiAreaDatar;
using HttpClient = VelnoMex.AI.Toolkit.HttpClientHelper;
using Log = VelnoMex.Utils.Log;

namespace VelnoMex.AITool.Part_AIText
{
    public partial class AI_TextSimilar_Form : VelnoMex.Component.MyForm
    {
        #region 常量定义

        /// <summary>
        /// Full endpoint address for the similarity call, built once from the v3 path and shared by
        /// every request this form sends.
        /// </summary>
        private static readonly string URL = VelnoMex.AI.Toolkit.V3Api.Url("/v3/AIAgent/AISimilarText");

        #endregion

        #region 私有字段

        // AI模型管理
        private VelnoMex.AITool.Comm.IModelRegistry _modelRegistry;

        // 预览管理器
        private VelnoMex.AITool.Comm.AIServices.PreviewManager _previewManager;

        // 数据网格视图渲染器
        private VelnoMex.AITool.Comm.AIServices.DgvRenderer _dgvRenderer;

        // 任务管理器
        private VelnoMex.AITool.Comm.TaskManager _taskManager;

        // 相似文本结果
        private Datar _mdrRlt = null;

        // 是否处于预览模式
        private bool _isPreviewMode = true;

        /// <summary>
        /// Single switch between the two button behaviours; only the setter should change it, so
        /// that the button text, grid display and split menu stay in step with the flag.
        /// </summary>
        private bool IsPreviewMode
        {
            get { return _isPreviewMode; }
            set
            {
                // Assigning the current value does nothing. For example, the Load handler sets
                // true while the field already starts as true, so no UI refresh runs on load and
                // the designer's "预览" text and hidden menu stay as they are.
                if (_isPreviewMode == value) return;
                _isPreviewMode = value;
                OnPreviewModeChanged();
            }
        }

        #endregion

        #region 构造函数和窗体事件

        /// <summary>
        /// Lays out the controls, then builds the helpers that the rest of the form depends on;
        /// InitCheckComboAIModel comes last because it needs the model registry created above.
        /// </summary>
        public AI_TextSimilar_Form()
        {
            InitializeComponent();

            // When the form is opened in the designer, runtime setup is skipped: no task manager,
            // registry or renderer is created, so the designer can render the form without them.
            if (LicenseManager.UsageMode == LicenseUsageMode.Designtime) return;

            // 初始化任务管理器
            _taskManager = new VelnoMex.AITool.Comm.TaskManager(this, "AI相似文本");

            // 初始化AI模型管理器
            _modelRegistry = new VelnoMex.AITool.Comm.AppSettingsModelRegistry("AITextSimilar");

            // 创建预览管理器
            _previewManager = VelnoMex.AITool.Comm.AIServices.PreviewManagerFactory
                .CreateForMultiAreaDatar(() => Component.RangeHelper.GetRangeValid(tbRngTar.GetRange()));

            // 创建DGV渲染器
            _dgvRenderer = new VelnoMex.AITool.Comm.AIServices.DgvRenderer(dgv, pictureBox1, gbPreview, this);

            // 初始化DGV
            _dgvRenderer.Initialize();

            // 订阅 DGV 渲染器的差异单元格点击事件
            _dgvRenderer.DifferenceCellClicked += OnDifferenceCellClicked;

            // 使用强类型资源引用
            pictureBox1.Image = Samples.AI_TextSimilar;

            // The preview manager above gets a delegate rather than a range, so it reads the
            // target selection at the time it needs it, not as it was at construction.
            InitCheckComboAIModel();
        }

        #endregion

        #region 执行模式管理方法

        /// <summary>
        /// 预览模式变化统一处理
        /// </summary>
        private void OnPreviewModeChanged()
        {
            // Skips the refresh when the window has no handle yet or is being torn down, since the
            // UI work below needs live controls.
            if (!IsHandleCreated || IsDisposed || Disposing) return;

            // The refresh runs through UIInvoke because the mode can be changed from code that
            // follows an await in the preview flow.
            this.UIInvoke(() =>
            {
                try
                {
                    // 更新按钮文本
                    splitButton1.Text = _isPreviewMode ? "预览" : "导出";

                    // 切换DGV和PictureBox的显示状态
                    _dgvRenderer.ToggleDisplay(_isPreviewMode);

                    // 根据模式更新菜单
                    if (_isPreviewMode)
                    {
                        // In preview mode the split menu is removed, so the button only starts a
                        // preview.
                        HideSplitButtonMenu();
                    }
                    else
                    {
                        // In export mode the menu adds a rerun entry, because a click on the main
                        // button now exports instead of previewing.
                        ShowSplitButtonMenu();
                    }
                }
                catch (Exception ex)
                {
                    Log.Err($"OnPreviewModeChanged error: {ex.ToString()}");
                }
            });
        }

        /// <summary>
        /// 隐藏菜单按钮
        /// </summary>
        private void HideSplitButtonMenu()
        {
            // Clearing the strip and hiding the split arrow lets ShowSplitButtonMenu build a fresh
            // menu the next time export mode begins.
            try
            {
                splitButton1.SplitMenuStrip = null;
                splitButton1.ShowSplitButton = false;
            }
            catch (Exception ex)
            {
                // A failure here is only logged, so a menu problem never breaks the mode switch.
                Log.Err($"HideSplitButtonMenu error: {ex.ToString()}");
            }
        }

        /// <summary>
        /// 显示菜单按钮
        /// </summary>
        private void ShowSplitButtonMenu()
        {
            // The null check makes repeated entries into export mode reuse the menu that already
            // exists.
            try
            {
                // 避免重复创建菜单
                if (splitButton1.SplitMenuStrip != null) return;

                // 创建右键菜单
                var contextMenu = new ContextMenuStrip();

                // 添加"重新预览"菜单项
                var reprocessItem = new ToolStripMenuItem("重新预览");
                // This handler repeats the button click's task bookkeeping: it refuses to start
                // while a task runs and it always completes the task it started.
                reprocessItem.Click += async (s, e) =>
                {
                    if (IsHandleCreated && !IsDisposed)
                    {
                        // Only one task may run at a time; a second request only gets an
                        // informational message box.
                        if (_taskManager.IsProcessing)
                        {
                            MessageBox.Show($"任务正在运行中，请稍候", $"提示",
                                MessageBoxButtons.OK, MessageBoxIcon.Information);
                        }
                        else
                        {
                            // StartTask can refuse, in which case nothing else happens; its text
                            // callback redirects progress text to the button through the UI
                            // thread.
                            bool started = _taskManager.StartTask(TaskType.Preview, text =>
                                this.UIInvoke(() => splitButton1.Text = text));
                            if (started)
                            {
                                try
                                {
                                    // The mode goes back to preview before the run, so the button
                                    // and grid show the preview state while the rerun is in
                                    // progress.
                                    IsPreviewMode = true; // 切换到预览模式
                                    // Network and login checks take place inside
                                    // ExecutePreviewAsync, so this path needs none of its own.
                                    await ExecutePreviewAsync();
                                }
                                catch (Exception ex)
                                {
                                    // Errors are recorded only while the form is alive, because
                                    // the task manager may already be disposed by FormClosing.
                                    if (!IsDisposed && !Disposing)
                                    {
                                        _taskManager.AddError(ex.Message);
                                        Log.Err(ex.ToString());
                                    }
                                }
                                finally
                                {
                                    if (!IsDisposed && !Disposing)
                                    {
                                        // CompleteTask runs even after a failure and is marshalled
                                        // to the UI thread because it shows the collected results.
                                        this.UIInvoke(() => _taskManager.CompleteTask(showResults: true));
                                    }
                                }
                            }
                        }
                    }
                };

                // A single menu entry is added for now; the menu is attached only after it is
                // built, so a half-built menu is never shown.
                contextMenu.Items.Add(reprocessItem);
                splitButton1.SplitMenuStrip = contextMenu;
                splitButton1.ShowSplitButton = true;
            }
            catch (Exception ex)
            {
                Log.Err($"ShowSplitButtonMenu error: {ex.ToString()}");
            }
        }

        #endregion

        #region 多选模型控件管理
        /// <summary>
        /// 初始化AI模型多选控件
        /// </summary>
        private void InitCheckComboAIModel()
        {
            // 清空控件
            checkComboBox1.Items.Clear();

            // 获取可选模型
            var models = _modelRegistry.GetAvailableModels().ToList();
            // Items are added in the registry's order; the index of each item is later used as an
            // index into GetAvailableModels, so the two orders must match.
            foreach (var model in models)
            {
                checkComboBox1.Items.Add(model.DisplayName);
            }

            // 恢复选中状态
            var selectedIds = _modelRegistry.GetSelectedModelIds();
            for (int i = 0; i < models.Count; i++)
            {
                // Check states are restored by model id rather than by position, so a saved
                // selection still applies when the list's order changes.
                checkComboBox1.SetItemsChecks(i, selectedIds.Contains(models[i].Id));
            }

            // 绑定选中状态变化事件
            checkComboBox1.AnyCheckedChanged += CheckComboBox1_AnyCheckedChanged;

            // 绑定鼠标点击事件，确保点击区域展开下拉列表
            checkComboBox1.MouseDown += CheckComboBox1_MouseDown;
        }

        /// <summary>
        /// CheckComboBox鼠标点击事件，确保点击区域展开下拉列表
        /// </summary>
        private void CheckComboBox1_MouseDown(object sender, MouseEventArgs e)
        {
            // A left click anywhere on the control opens the list, not only a click on the arrow;
            // a failure to drop it down is logged and ignored.
            if (e.Button == MouseButtons.Left)
            {
                try
                {
                    // 展开下拉列表
                    checkComboBox1.DroppedDown = true;
                }
                catch (Exception ex)
                {
                    Log.Err($"打开 CheckComboBox 下拉失败: {ex.ToString()}");
                }
            }
        }

        /// <summary>
        /// 选中状态变化事件，自动保存模型选择
        /// </summary>
        private void CheckComboBox1_AnyCheckedChanged(object sender, VelnoMex.Component.CheckComboBoxEvenArgs e)
        {
            // 获取选中的模型列表
            var selectedIds = new List<int>();
            // Item position i is mapped to availableModels[i]; this relies on the registry
            // returning models in the same order as in InitCheckComboAIModel. With models A, B, C
            // and items 0 and 2 checked, the ids of A and C are saved.
            var availableModels = _modelRegistry.GetAvailableModels().ToList();
            // The ids are rebuilt from scratch on each change, so the saved set always matches the
            // current check marks, including an empty set when all are cleared.
            for (int i = 0; i < checkComboBox1.Items.Count; i++)
            {
                if (checkComboBox1.GetItemsChecks(i))
                {
                    selectedIds.Add(availableModels[i].Id);
                }
            }

            // 保存模型选择
            _modelRegistry.SetSelectedModelIds(selectedIds);

            // 更新CheckComboBox的文本显示
            UpdateCheckComboBoxText();
        }

        /// <summary>
        /// 更新CheckComboBox的显示文本
        /// </summary>
        private void UpdateCheckComboBoxText()
        {
            // The text comes from the registry's IsUserSelected flags rather than from the check
            // marks, joined with commas; for example "A,C" for two selected models.
            var availableModels = _modelRegistry.GetAvailableModels();
            var selectedModels = availableModels.Where(m => m.IsUserSelected);

            // 直接设置CheckComboBox的文本
            var selectedNames = new StringBuilder();
            foreach (var model in selectedModels)
            {
                if (selectedNames.Length > 0) selectedNames.Append(",");
                selectedNames.Append(model.DisplayName);
            }

            // An empty selection gives an empty text.
            checkComboBox1.Text = selectedNames.ToString();
        }

        /// <summary>
        /// 获取当前选中的AI模型Id列表
        /// </summary>
        private List<int> GetSelectedAIModels()
        {
            // Read fresh from the registry on each call, so the value reflects the latest saved
            // checks; the preview loop and the first-model test in FindSimilarityProcess both
            // depend on this.
            return _modelRegistry.GetSelectedModelIds().ToList();
        }
        #endregion

        /// <summary>
        /// 根据模型Id获取对应的WebAIModelEnum值
        /// </summary>
        private WebAIModelEnum GetAIModel(int model)
        {
            // Translates the form's numeric model id into the enum value the API request carries.
            return _modelRegistry.GetModelBackendEnum(model);
        }

        /// <summary>
        /// 获取AI模型名称
        /// </summary>
        private string GetAIModelName(int modelId)
        {
            // Used for list captions and error messages, so users see display names rather than
            // ids.
            return _modelRegistry.GetModelDisplayName(modelId);
        }

        #region DGV差异单元格处理
        /// <summary>
        /// 处理DGV差异单元格点击事件（显示模型选择对话框）
        /// </summary>
        private void OnDifferenceCellClicked(int row, int col)
        {
            // 核心：差异数为0时，不弹出选择，直接返回
            if (_previewManager.DifferenceCount == 0) return;

            // 核心：校验当前行列是否为差异单元格，非差异则不弹
            if (!_previewManager.HasDifferenceAt(row, col)) return;

            // 差异单元格，弹出模型选择
            ShowModelSelectionDialog(row, col);
        }

        /// <summary>
        /// 显示模型选择对话框
        /// </summary>
        private void ShowModelSelectionDialog(int row, int col)
        {
            // 获取该单元格的所有模型结果
            var modelResults = _previewManager.GetOptionsAt(row, col);
            // No options means nothing to choose from, so no dialog is built.
            if (modelResults == null) return;

            // 创建选择对话框
            var dialog = new Form
            {
                Text = $"选择相似文本结果 (第{row}行，第{col}列)",
                Size = new Size(500, 300),
                StartPosition = FormStartPosition.CenterParent,
                FormBorderStyle = FormBorderStyle.FixedDialog,
                MaximizeBox = false,
                MinimizeBox = false
            };

            // 创建列表视图
            var listView = new ListView
            {
                Location = new Point(20, 20),
                Size = new Size(440, 180),
                View = View.Details,
                FullRowSelect = true,
                GridLines = true
            };

            // The two columns hold the model's display name and the text that model returned for
            // this cell.
            listView.Columns.Add("AI模型", 120);
            listView.Columns.Add("相似文本结果", 300);

            // 添加模型选项
            foreach (var result in modelResults)
            {
                // Each row keeps its (model id, text) pair in Tag, so the chosen row can be read
                // back after the dialog closes without a lookup by position.
                var item = new ListViewItem(GetAIModelName(result.Key));
                item.SubItems.Add(result.Value);
                item.Tag = result;
                listView.Items.Add(item);
            }

            // 选中当前值对应的项
            string currentValue = _previewManager.GetCurrentValueAt(row, col);
            // The row whose text equals the cell's current value is preselected; when two models
            // returned the same text, the first matching row is chosen.
            foreach (ListViewItem item in listView.Items)
            {
                // The Tag cast matches the KeyValuePair<int, string> elements added above.
                if (((KeyValuePair<int, string>)item.Tag).Value == currentValue)
                {
                    item.Selected = true;
                    break;
                }
            }

            // 添加按钮
            var okButton = new Button
            {
                Text = "确定",
                Location = new Point(270, 220),
                Size = new Size(80, 30),
                DialogResult = DialogResult.OK
            };

            // Both buttons set DialogResult, so clicking either one closes the modal dialog
            // without a handler.
            var cancelButton = new Button
            {
                Text = "取消",
                Location = new Point(370, 220),
                Size = new Size(80, 30),
                DialogResult = DialogResult.Cancel
            };

            // Controls are added after they are fully set up; ShowDialog below blocks until the
            // user closes the dialog.
            dialog.Controls.Add(listView);
            dialog.Controls.Add(okButton);
            dialog.Controls.Add(cancelButton);

            // 显示对话框并处理结果
            if (dialog.ShowDialog() == DialogResult.OK && listView.SelectedItems.Count > 0)
            {
                // Confirming with no row selected changes nothing, as the check above requires a
                // selection.
                var selectedItem = listView.SelectedItems[0];
                var selectedResult = (KeyValuePair<int, string>)selectedItem.Tag;

                // 应用用户选择
                _previewManager.ApplyUserSelection(row, col, selectedResult.Value);

                // 更新预览显示
                var mergedPreview = _previewManager.GetMergedPreview();
                if (mergedPreview != null)
                {
                    // The whole grid is redrawn from the merged result, and the difference marks
                    // are recomputed per cell, so the cell just chosen reflects the new value.
                    _dgvRenderer.RenderPreview(mergedPreview, (r, c) => _previewManager.HasDifferenceAt(r, c));
                }
            }
        }
        #endregion

        #region 事件处理方法

        /// <summary>
        /// 窗体加载事件：初始化状态
        /// </summary>
        private void AI_TextSimilar_Form_Load(object sender, EventArgs e)
        {
            // 初始化CheckComboBox文本显示
            UpdateCheckComboBoxText();

            // 初始化为预览模式
            IsPreviewMode = true;
        }

        private void TbRngTar_RangeChanged(object sender, EventArgs e)
        {
        }

        /// <summary>
        /// 查找区域范围改变时触发
        /// </summary>
        private void TbRngFind_RangeChanged(object sender, EventArgs e)
        {
        }

        /// <summary>
        /// 预览模式处理：仅获取AI结果并在DGV中展示
        /// </summary>
        private async Task ExecutePreviewAsync()
        {
            // 前置校验
            if (!System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable())
            {
                // The network check is repeated here because the rerun menu calls this method
                // directly, without the button handler's checks.
                _taskManager.AddError($"网络未连接，此功能需联网后使用");
                return;
            }
            // The user certificate is sent as a request header later; with an empty value the run
            // stops before any range is read.
            var userCert = AiFuncHelper.GetUserCert();
            if (string.IsNullOrEmpty(userCert))
            {
                // Each failed check only records an error and returns; the caller's CompleteTask
                // shows the errors.
                _taskManager.AddError($"未登录，此功能需联网后使用");
                return;
            }

            // 开始预览流程
            await PreviewModePorcessAsync(userCert);
        }

        /// <summary>
        /// 预览模式核心流程：获取AI结果并展示，不写入Excel
        /// </summary>
        private async Task PreviewModePorcessAsync(string userCert)
        {
            // Validation comes before any UI change, so an early return leaves the buttons and
            // range boxes enabled with no restore step.
            try
            {
                // 获取目标文本区域范围
                var tarRng = Component.RangeHelper.GetRangeValid(tbRngTar.GetRange());
                // GetRangeValid returns null for an unusable selection, which is reported as a
                // missing target range.
                if (tarRng == null)
                {
                    _taskManager.AddError($"请选择有效目标文本区域");
                    return;
                }

                var findRng = Component.RangeHelper.GetRangeValid(tbRngFind.GetRange());
                if (findRng == null)
                {
                    _taskManager.AddError($"请选择有效查找区域");
                    return;
                }

                // 获取选中的AI模型
                var selectedModels = GetSelectedAIModels();
                // At least one model is required, since the loop below would otherwise run zero
                // times and report nothing.
                if (selectedModels.Count == 0)
                {
                    _taskManager.AddError($"请至少选择一个AI模型");
                    return;
                }

                // 单元格数量校验
                if (Convert.ToInt64(tarRng.CountLarge) > 100)
                {
                    // Limits match the hints on the form: at most 100 target cells and 1000 search
                    // cells. CountLarge is converted to long before the comparison, so large
                    // selections are compared as numbers.
                    _taskManager.AddError($"目标文本区域单元格数量不可超过100");
                    return;
                }

                // For example, a 40 by 30 search area has 1200 cells and is rejected here.
                if (Convert.ToInt64(findRng.CountLarge) > 1000)
                {
                    _taskManager.AddError($"查找区域单元格数量不可超过1000");
                    return;
                }

                // 检查区域是否包含合并单元格
                if (Component.CheckXl.CheckIsMatch(tarRng, Component.CheckCond.IsMerge) ||
                    Component.CheckXl.CheckIsMatch(findRng, Component.CheckCond.IsMerge))
                {
                    // Merged cells in either range stop the run with the check helper's own
                    // message.
                    _taskManager.AddError(Component.CheckXl.CheckMsg);
                    return;
                }

                // 启用Excel加速
                _taskManager.EnableExcelAcceleration();

                // 清除之前的预览结果
                _previewManager.ClearAll();

                // 更新UI状态
                this.UIInvoke(() =>
                {
                    // Inputs are locked while requests run, so the ranges cannot change between
                    // model iterations.
                    splitButton1.Enabled = false;
                    splitButton1.Text = $"执行中";
                    tbRngTar.Enabled = false;
                    tbRngFind.Enabled = false;
                });

                // The grid is shown during the run so the processing tip written by the first
                // model's worker is visible.
                _dgvRenderer.ToggleDisplay(false); // 切换到DGV供调试查看结果

                // Progress steps are counted per model: 0 before the first request, then i + 1 as
                // each one starts.
                _taskManager.SetProgress(0);

                // 遍历每个AI模型进行处理
                Dictionary<int, bool> modelResults = new Dictionary<int, bool>();

                // Models run one after another, not in parallel, and each awaits its worker before
                // the next begins.
                for (int i = 0; i < selectedModels.Count; i++)
                {
                    // A cancelled task ends the loop early; models already done keep their
                    // results.
                    if (!_taskManager.IsProcessing)
                    {
                        Log.Info($"任务被撤销操作中断");
                        break;
                    }

                    _taskManager.SetProgress(i + 1);
                    int modelId = selectedModels[i];

                    // 读取目标文本数据
                    var _mdrTar = new Datar();
                    // Both ranges are read again for every model because FindSimilarityProcess
                    // overwrites the target data in place; a fresh Datar per model keeps each
                    // model's answers separate.
                    _mdrTar.Read(tarRng, false, true);
                    var _mdrFind = new Datar();
                    _mdrFind.Read(findRng, false, true);

                    // 构建值-位置映射字典
                    var valLocDic = AiFuncHelper.BuildValueLocationMap(_mdrTar);

                    // 更新按钮文本显示当前模型
                    this.UIInvoke(() => splitButton1.Text = $"执行中 ({i + 1}/{selectedModels.Count})");

                    // 调用AI相似度计算
                    bool rlt = await Task.Run(() => FindSimilarityProcess(
                        userCert, _mdrTar, _mdrFind, modelId ,valLocDic));

                    // 记录结果
                    modelResults[modelId] = rlt;

                    // 如果成功,添加到预览管理器
                    if (rlt)
                    {
                        // Only successful models reach the preview manager, so ModelCount can be
                        // lower than the number of models tried.
                        _previewManager.AddModelResult(modelId, _mdrTar);
                    }
                }

                // 恢复按钮状态
                this.UIInvoke(() =>
                {
                    // Inputs are unlocked after the loop whether it finished or was cancelled.
                    splitButton1.Enabled = true;
                    tbRngTar.Enabled = true;
                    tbRngFind.Enabled = true;
                });

                // 检查执行结果
                int successCount = modelResults.Values.Count(r => r);
                // For example, 3 models with 2 successes give successCount 2 and failedCount 1.
                int failedCount = modelResults.Count - successCount;
                bool hasAnySuccess = successCount > 0;

                // 汇总报告失败模型
                if (failedCount > 0 && hasAnySuccess)
                {
                    var failedModels = new StringBuilder();
                    foreach (var kvp in modelResults)
                    {
                        if (!kvp.Value)
                        {
                            if (failedModels.Length > 0) failedModels.Append("、");
                            failedModels.Append(GetAIModelName(kvp.Key));
                        }
                    }
                    _taskManager.AddWarning($"相似文本查找完成：{modelResults.Count}个模型中{successCount}个成功，{failedCount}个失败（{failedModels.ToString()}）");
                }

                // 单模型 vs 多模型分支处理
                if (hasAnySuccess && _previewManager.ModelCount > 0)
                {
                    // With one model there is nothing to compare, so every cell is rendered as
                    // having no difference.
                    if (_previewManager.ModelCount == 1)
                    {
                        // 单模型：直接显示结果，不标记差异
                        var mergedResult = _previewManager.GetMergedPreview();
                        _dgvRenderer.RenderPreview(mergedResult, (r, c) => false);
                        // The last merged result is kept in _mdrRlt in both branches.
                        _mdrRlt = mergedResult;
                    }
                    else
                    {
                        // 多模型：计算差异分析
                        _previewManager.ComputeDifferences();

                        // 显示合并结果 (已经包含用户选择)
                        var mergedResult = _previewManager.GetMergedPreview();

                        // 渲染DataGridView
                        _dgvRenderer.RenderPreview(mergedResult, _previewManager.HasDifferenceAt);
                        // ComputeDifferences runs before GetMergedPreview and HasDifferenceAt, so
                        // the merged values and the cell marks come from the same analysis.
                        _mdrRlt = mergedResult;
                    }

                    // 切换到导出模式
                    IsPreviewMode = false;
                }
                else
                {
                    // 只有全部失败才报错,避免部分成功时误报
                    if (failedCount == modelResults.Count)
                    {
                        // The error is raised only when every attempted model failed. If the loop
                        // was cancelled before any model ran, the dictionary is empty: failedCount
                        // 0 equals Count 0, so the message reads "所有0个模型" and the mode stays in
                        // preview.
                        _taskManager.AddError($"所有{failedCount}个模型均查找失败，请检查网络连接或重试");
                    }

                    // 保持预览模式
                    IsPreviewMode = true;

                    // 恢复按钮文本
                    this.UIInvoke(() => splitButton1.Text = $"预览");
                }
            }
            catch (Exception ex)
            {
                // The catch restores the controls itself, because an exception can skip the
                // restore step after the loop.
                if (!IsDisposed && !Disposing)
                {
                    _taskManager.AddError(ex.Message);
                    Log.Err(ex.ToString());

                    // 恢复按钮状态
                    this.UIInvoke(() =>
                    {
                        splitButton1.Enabled = true;
                        tbRngTar.Enabled = true;
                        tbRngFind.Enabled = true;
                        splitButton1.Text = "预览";
                    });
                }
            }
        }

        /// <summary>
        /// 相似文本查找处理
        /// </summary>
        private bool FindSimilarityProcess(string userCert,
            Datar _mdrTar, Datar _mdrFind, int modelId,
            Dictionary<string, List<(int r, int c)>> valLocDic)
        {
            // Runs on a thread-pool thread through Task.Run; anything touching controls must go
            // through UIInvoke or helpers.
            try
            {
                // 检查任务是否被取消
                if (!_taskManager.IsProcessing)
                {
                    // Cancellation between the loop's check and this call is caught here before
                    // any request is sent.
                    return false;
                }

                // 构建API请求
                var request = new WebApi.v3.Model.AISimilarTextRequest();
                // Each call gets its own client with a 240-second timeout, since one request may
                // cover up to 100 targets against 1000 candidates.
                var httpClient = new HttpClient(TimeSpan.FromSeconds(240)); // 4分钟超时
                var headers = new Dictionary<string, string>();
                List<string> listTxtTar = null;
                // Only the search list is deduplicated below; the target list comes from the map's
                // keys, which are already one entry per distinct value.
                List<string> listTxtFind = new List<string>();

                // The certificate goes in a header named UserCert rather than in the JSON body.
                headers.Add("UserCert", userCert);

                // 读查找区列表
                AiFuncHelper.WriteMdrDataIntoList(_mdrFind, listTxtFind);

                // 获取目标文本列表
                listTxtTar = valLocDic.Keys.ToList();

                // 去重
                listTxtFind = listTxtFind.Distinct().ToList();

                // 类型及大小检测
                if (listTxtTar.Count == 0 || listTxtFind.Count == 0)
                {
                    // If either list is empty there is nothing to send, so the model counts as
                    // failed without a network call.
                    return false;
                }

                request.TxtList = listTxtTar;
                request.AllTxtList = listTxtFind;
                request.modelId = GetAIModel(modelId);

                string content = JsonConvert.SerializeObject(request);

                // 在DataGridView中显示处理提示
                if (modelId == GetSelectedAIModels().First())
                {
                    // The grid tip is written only for the first selected model, so later models
                    // do not overwrite it.
                    AiFuncHelper.ShowTipInDataGridView(dgv, $"正在处理中");
                }

                // Each key is a distinct target text and each value is the similar text the API
                // returned for it.
                var retTxtList = new Dictionary<string, string>();

                // 调用API
                var strRlt = httpClient.PostAsync(URL, content, headers).Result;

                // 解析结果（强类型解析，无需动态类型）
                var response = JsonConvert.DeserializeObject<ApiResponse<AISimilarTextResponse>>(strRlt);

                // A non-success status code records the server's message for this model and marks
                // it failed.
                if (response.StatusCode != ApiCodes.Succeed)
                {
                    _taskManager.AddError($"模型 {GetAIModelName(modelId)} 相似文本查找失败: {response.Message}");
                    return false;
                }

                // 读结果
                var totalRets = response.Data.TxtList;

                // 按顺序对应目标文本与结果
                for (int i = 0; i < listTxtTar.Count; i++)
                {
                    // Results are paired by position with the key list sent as TxtList, so the API
                    // must return one answer per target in the same order. If the returned list is
                    // shorter, the index throws and the catch marks the model as failed.
                    retTxtList.Add(listTxtTar[i], totalRets[i]);
                }

                // 将结果写入数组
                foreach (var item in retTxtList.Keys)
                {
                    // Every cell that held the same target text gets the same answer. For example,
                    // "apple" at (1,1) and (3,2) both receive the text returned for "apple".
                    var val = retTxtList[item];
                    foreach (var (r, c) in valLocDic[item])
                    {
                        ((object[,])_mdrTar.rectData)[r, c] = val;
                    }
                }

                // Success means the Datar passed in now holds this model's answers.
                return true;
            }
            catch (Exception ex)
            {
                // After an error the grid's columns are cleared on the UI thread, so stale partial
                // output is not shown while the form is still open.
                if (!IsDisposed && !Disposing)
                {
                    _taskManager.AddError($"模型 {GetAIModelName(modelId)} 相似文本查找出错: {ex.Message}");
                    Log.Err(ex.ToString());

                    dgv.UIInvoke(() =>
                    {
                        dgv.Columns.Clear();
                    });
                }

                return false;
            }
        }

        /// <summary>
        /// 导出模式处理：调起UI选择导出位置 一键写入Excel
        /// </summary>
        private void ExportModeProcess()
        {
            // Export writes from the preview manager's final result, so choices made in the
            // difference dialog are included.
            try
            {
                // 启用Excel加速
                _taskManager.EnableExcelAcceleration();

                // 获取最终导出结果数据
                var mdrSelect = _previewManager.GetFinalExportResult();
                if (mdrSelect == null)
                {
                    // A missing result asks the user to preview again rather than writing
                    // anything.
                    _taskManager.AddError($"无法获取相似文本结果，请重新执行预览");
                    return;
                }

                // 用户交互获取导出位置
                var chosenRng = _taskManager.GetUserSelectedRange("请选择存放区域", "在Excel中选取");
                if (chosenRng == null)
                {
                    // Cancelling the range picker ends the export quietly, with no error recorded.
                    return;
                }

                // The chosen range is checked against the OneCell condition; on a match the check
                // message is reported and nothing is written.
                if (Component.CheckXl.CheckIsMatch(chosenRng, Component.CheckCond.OneCell))
                {
                    _taskManager.AddError(Component.CheckXl.CheckMsg);
                    return;
                }

                // 创建备份(如果有)
                var writeRng = mdrSelect.GetWriteRange(chosenRng);
                // The backup covers the area that will be overwritten, computed from the result's
                // shape at the chosen start; if no area can be computed, no backup is made.
                if (writeRng != null)
                {
                    _taskManager.CreateBackup(writeRng);
                }

                // 一键写入多区域数据到Excel（按数组列矩阵精准定位，无偏移）
                bool success = mdrSelect.Write(chosenRng);

                // 反馈写入情况
                if (!success)
                {
                    // On a failed write the backup is left uncompleted.
                    _taskManager.AddError($"写入数据到Excel失败");
                    return;
                }

                // 完成备份
                _taskManager.CompleteBackup();
            }
            catch (Exception ex)
            {
                _taskManager.AddError($"导出过程中发生错误: {ex.Message}");
                Log.Err($"ExportModeProcess错误: {ex.ToString()}");
            }
        }

        /// <summary>
        /// 退出按钮事件：重置选区、关闭窗体
        /// </summary>
        private void BtnExit_Click(object sender, EventArgs e)
        {
            // Close also raises FormClosing, which asks CanCloseForm a second time before
            // releasing anything.
            if (_taskManager.CanCloseForm())
            {
                Close();
            }
        }

        /// <summary>
        /// 窗体关闭前重置选区、清理资源
        /// </summary>
        private void AI_TextSimilar_Form_FormClosing(object sender, FormClosingEventArgs e)
        {
            if (!_taskManager.CanCloseForm())
            {
                // Cancelling the close keeps the renderer and task manager alive while a task
                // still needs them.
                e.Cancel = true;
            }
            else
            {
                // 释放资源
                _dgvRenderer?.Dispose();
                // Both helpers are released only when the close is allowed; the null-conditional
                // calls leave any null helper alone.
                _taskManager?.Dispose();
            }
        }

        /// <summary>
        /// SplitButton点击事件处理
        /// </summary>
        private async void splitButton1_Click(object sender, EventArgs e)
        {
            // The click is the main entry point, guarded the same way as the rerun menu item.
            if (_taskManager.IsProcessing)
            {
                MessageBox.Show($"任务正在运行中，请稍候", $"提示",
                    MessageBoxButtons.OK, MessageBoxIcon.Information);
                return;
            }

            // Both modes start the task with TaskType.Preview; progress text from the task manager
            // is routed to the button on the UI thread.
            bool started = _taskManager.StartTask(TaskType.Preview, text =>
                this.UIInvoke(() => splitButton1.Text = text));
            // A refused start returns before the try block, so CompleteTask is not called for a
            // task that never began.
            if (!started) return;

            try
            {
                // 检查网络和认证
                if (!System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable())
                {
                    // These checks also cover export, which needs no network itself, before the
                    // mode is chosen.
                    _taskManager.AddError($"网络未连接，此功能需联网后使用");
                    return;
                }

                var userCert = AiFuncHelper.GetUserCert();
                if (string.IsNullOrEmpty(userCert))
                {
                    _taskManager.AddError($"未登录，此功能需登录后使用");
                    return;
                }

                // The mode chosen by the last preview decides what the click does: run a new
                // preview or write the kept result.
                if (IsPreviewMode)
                {
                    await ExecutePreviewAsync();
                }
                else
                {
                    ExportModeProcess();
                }
            }
            catch (Exception ex)
            {
                _taskManager.AddError(ex.Message);
                Log.Err(ex.ToString());
            }
            finally
            {
                // CompleteTask runs on every path after a successful start, including the early
                // returns above, so the task manager is never left busy.
                _taskManager.CompleteTask(showResults: true);
            }
        }

        #endregion
    }
}
