/*
 * A WinForms dialog that sends question rows and their candidate answers from two Excel ranges to
 * a remote batch "choice" endpoint, once per AI model the user has ticked, and writes each model's
 * pick into column 1 of that model's own copy of the question data. It then merges those results,
 * marks cells where models disagree, and lets the user settle each disagreement in a small picker
 * before the merged result is exported to a range the user chooses. A single split button drives
 * both stages: `_isPreviewMode` decides whether a click runs a preview or an export, and a
 * successful preview flips it to export. `_taskManager` gates every run through
 * IsProcessing/StartTask/CompleteTask, and `_previewManager` holds the per-model results that the
 * export later reads. Export therefore depends on a preview having completed first.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Linq;
using System.Net.NetworkInformation;
using System.Text;
using System.Windows.Forms;
using Markdig;
using Newtonsoft.Json;
using WebApi.v3.Model;
using VelnoMex.AI.Toolkit;
using VelnoMex.Component;
using VelnoMex.Constant;
using Excel = Microsoft.Office.Interop.Excel;
using WebApi.v3;
using VelnoMex.Utils;
using VelnoMex.AITool.Comm;
using VelnoMex.AITool.Comm.AIServices;
using System.Threading.Tasks;
using Task = System.Threading.Tasks.Task;

namespace VelnoMex.AITool.Part_AIText
{
    public partial class AI_TextChoice_Form : MyForm
    {
        #region 私有字段
        /// <summary>
        /// Endpoint for the batch choice request, built once from its relative path; every chunk of
        /// every model posts here.
        /// </summary>
        private readonly string URL = VelnoMex.AI.Toolkit.V3Api.Url("/v3/AIAgent/AIChoiceBatch");

        /// <summary>
        /// Merged preview from the last successful run; reset to null when a preview run throws.
        /// </summary>
        private MultiAreaDatar _mdrRlt = null;
        private bool _isPreviewMode = true; // true: 预览模式, false: 导出模式

        // 职责分离的服务类实例
        private IModelRegistry _modelRegistry;
        private PreviewManager _previewManager;
        private DgvRenderer _dgvRenderer;
        private TaskManager _taskManager;
        #endregion

        /// <summary>
        /// Services are created only outside design time, so the form can open in the designer
        /// without touching settings, Excel or the network. The registry is created before
        /// InitCheckComboAIModel, which reads it.
        /// </summary>
        public AI_TextChoice_Form()
        {
            InitializeComponent();
            if (LicenseManager.UsageMode != LicenseUsageMode.Designtime)
            {
                _taskManager = new TaskManager(this, "AI文本选择");
                _modelRegistry = new AppSettingsModelRegistry("AITextChoice");
                // The question range is handed over as a delegate, so the manager reads the
                // current selection whenever it needs it rather than a snapshot taken at
                // construction.
                _previewManager = new PreviewManager(() => tbRngQuestion.GetRange());
                _previewManager.PreviewUpdated += OnPreviewManagerUpdated;
                _previewManager.DifferencesUpdated += OnDifferencesUpdated;
                _dgvRenderer = new DgvRenderer(dgv, pictureBox1, gbPreview, this);
                _dgvRenderer.Initialize();
                _dgvRenderer.DifferenceCellClicked += OnDgvRendererCellClicked;
                // The sample image shows in the preview box until a result grid is rendered over
                // it.
                pictureBox1.Image = Samples.AI_TextChoice;
                AiFuncHelper.EnableColumnWidthPersistence(dgv);
                InitCheckComboAIModel();
            }
        }

        /// <summary>
        /// 预览结果更新时重新渲染
        /// </summary>
        private void OnPreviewManagerUpdated(MultiAreaDatar updated)
        {
            // Re-renders only when the manager supplies a result, colouring cells through
            // HasDifferenceAt.
            if (updated != null)
            {
                _dgvRenderer.RenderPreview(updated, _previewManager.HasDifferenceAt);
            }
        }

        private void OnDifferencesUpdated(Dictionary<(int, int), Dictionary<int, string>> differences)
        {
        }

        /// <summary>
        /// 点击有分歧的单元格时显示模型选择对话框
        /// </summary>
        private void OnDgvRendererCellClicked(int row, int col)
        {
            // A click does nothing unless this exact cell is one where the models disagree; both
            // guards must pass before the picker opens.
            if (_previewManager.DifferenceCount == 0) return;
            if (!_previewManager.HasDifferenceAt(row, col)) return;
            ShowModelSelectionDialog(row, col);
        }

        #region 预览模式状态管理

        /// <summary>
        /// 预览模式（true: 预览模式, false: 导出模式）
        /// </summary>
        private bool IsPreviewMode
        {
            // The setter fires OnPreviewModeChanged only on a real change. Assigning the current
            // value is a no-op, so the first `IsPreviewMode = true` in Load leaves the designer's
            // initial button state in place.
            get => _isPreviewMode;
            set
            {
                if (_isPreviewMode == value) return;
                _isPreviewMode = value;
                OnPreviewModeChanged();
            }
        }

        /// <summary>
        /// 当预览模式改变时的处理
        /// </summary>
        private void OnPreviewModeChanged()
        {
            // Leaves without doing anything before the window handle exists or while the form is
            // being torn down, since UIInvoke needs a live control.
            if (!IsHandleCreated || IsDisposed || Disposing) return;

            this.UIInvoke(() =>
            {
                try
                {
                    // 更新分离按钮显示文本
                    splitButton1.Text = _isPreviewMode ? "预览" : "导出";

                    // The renderer switches what the preview box shows to match the mode. Preview
                    // mode then drops the dropdown menu, and export mode adds the "重新预览" menu.
                    _dgvRenderer.ToggleDisplay(_isPreviewMode);
                    
                    // 管理分离按钮的菜单状态
                    if (_isPreviewMode)
                    {
                        // 预览模式：清空菜单，不显示分离按钮
                        HideSplitButtonMenu();
                    }
                    else
                    {
                        // 导出模式：显示分离按钮的下拉箭头
                        ShowSplitButtonMenu();
                    }
                }
                catch (Exception ex)
                {
                    Log.Err("OnPreviewModeChanged error: " + ex.ToString());
                }
            });
        }
        /// <summary>
        /// 隐藏分离按钮的菜单
        /// </summary>
        private void HideSplitButtonMenu()
        {
            try
            {                
                // 清空菜单并隐藏下拉箭头
                splitButton1.SplitMenuStrip = null;
                // With the menu strip set to null, the next switch to export mode rebuilds the
                // menu from scratch in ShowSplitButtonMenu.
                splitButton1.ShowSplitButton = false;
            }
            catch (Exception ex)
            {
                Log.Err("HideSplitButtonMenu error: " + ex.ToString());
            }
        }

        /// <summary>
        /// 显示分离按钮的菜单
        /// </summary>
        private void ShowSplitButtonMenu()
        {
            // Builds the menu only once per export phase, because an existing strip causes an
            // early return.
            try
            {
                // 如果已经有菜单，不需要重新创建
                if (splitButton1.SplitMenuStrip != null) return;
                
                // 创建上下文菜单
                var contextMenu = new ContextMenuStrip();
                
                // 添加"重新预览"菜单项
                var cancelMenuItem = new ToolStripMenuItem("重新预览");
                // The "re-preview" item repeats the split button's gating: it refuses while a task
                // runs, and stops if StartTask declines. It switches back to preview mode before
                // running, so the button text and menu are reset ahead of the new run.
                cancelMenuItem.Click += async (s, e) =>
                {
                    if (this.IsHandleCreated && !this.IsDisposed)
                    {
                        if (_taskManager.IsProcessing)
                        {
                            MessageBox.Show("任务正在运行中，请稍候", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information);
                            return;
                        }
                        // Progress text from the task manager is shown on the split button,
                        // marshalled to the UI thread.
                        if (!_taskManager.StartTask(totalSteps: TaskType.Preview, progressCallback: (text) => this.UIInvoke(() => splitButton1.Text = text)))
                            return;
                        
                        try
                        {
                            IsPreviewMode = true;
                            await ExecutePreviewAsync();
                        }
                        catch (Exception ex)
                        {
                            // Errors are recorded only while the form is alive, since the task
                            // manager belongs to it.
                            if (!this.IsDisposed && !this.Disposing)
                            {
                                _taskManager.AddError(ex.Message);
                                Log.Err(ex.ToString());
                            }
                        }
                        finally
                        {
                            if (!this.IsDisposed && !this.Disposing)
                            {
                                // CompleteTask runs on the UI thread through UIInvoke, because
                                // this continuation may resume after an await.
                                this.UIInvoke(() => _taskManager.CompleteTask(true));
                            }
                        }
                    }
                };
                
                // 将菜单项添加到上下文菜单中
                contextMenu.Items.Add(cancelMenuItem);
                
                // 为分离按钮设置上下文菜单
                splitButton1.SplitMenuStrip = contextMenu;
                
                // 显示下拉箭头
                splitButton1.ShowSplitButton = true;
            }
            catch (Exception ex)
            {
                Log.Err("ShowSplitButtonMenu error: " + ex.ToString());
            }
        }
        #endregion

        /// <summary>
        /// 初始化CheckComboBox数据源
        /// </summary>
        private void InitCheckComboAIModel()
        {
            // 清空现有选项
            checkComboBox1.Items.Clear();
            
            // 添加可用的AI模型到CheckComboBox
            var availableModels = _modelRegistry.GetAvailableModels().ToList();
            // Item index i in the combo box corresponds to availableModels[i]. The change handler
            // maps checked indexes back to ids by that same position, so GetAvailableModels must
            // return models in a stable order.
            foreach (var model in availableModels)
            {
                checkComboBox1.Items.Add(model.DisplayName);
            }
            
            // 绑定当前选中的模型
            var selectedIds = _modelRegistry.GetSelectedModelIds();
            // Saved checks are restored before AnyCheckedChanged is subscribed, so restoring them
            // cannot trigger the handler and write the same ids back to the registry.
            for (int i = 0; i < availableModels.Count; i++)
            {
                bool isSelected = selectedIds.Contains(availableModels[i].Id);
                checkComboBox1.SetItemsChecks(i, isSelected);
            }
            
            // 绑定选择变更事件
            checkComboBox1.AnyCheckedChanged += CheckComboBox1_AnyCheckedChanged;
            
            // 添加鼠标按下事件处理器，强制打开下拉式菜单
            this.checkComboBox1.MouseDown += CheckComboBox1_MouseDown;
        }
        
        /// <summary>
        /// 处理CheckComboBox的鼠标按下事件，强制打开下拉菜单
        /// </summary>
        private void CheckComboBox1_MouseDown(object sender, MouseEventArgs e)
        {
            // 对于左键单击，打开下拉菜单
            if (e.Button == MouseButtons.Left)
            {
                try
                {
                    // Clicking anywhere on the combo opens the list, rather than only the arrow.
                    this.checkComboBox1.DroppedDown = true;
                }
                catch (Exception ex)
                {
                    Log.Err("打开 CheckComboBox 下拉失败: " + ex.ToString());
                }
            }
        }
        /// <summary>
        /// 处理CheckComboBox选择变更事件
        /// </summary>
        private void CheckComboBox1_AnyCheckedChanged(object sender, CheckComboBoxEvenArgs e)
        {
            // Rebuilds the full selected-id list from every checked index and replaces the
            // registry's selection with it. For example, with items 0 and 2 checked, the ids of
            // availableModels[0] and availableModels[2] are stored.
            var selectedIds = new List<int>();
            var availableModels = _modelRegistry.GetAvailableModels().ToList();
            
            // 获取选中的模型ID
            for (int i = 0; i < checkComboBox1.Items.Count; i++)
            {
                if (checkComboBox1.GetItemsChecks(i))
                {
                    selectedIds.Add(availableModels[i].Id);
                }
            }
            
            // 更新注册表中的选中状态
            _modelRegistry.SetSelectedModelIds(selectedIds);
            
            // 更新显示文本
            UpdateCheckComboBoxText();
        }
          /// <summary>
        /// 更新CheckComboBox的显示文本
        /// </summary>
        private void UpdateCheckComboBoxText()
        {
            // The text is built from the registry's IsUserSelected flags, not from the combo's
            // checks. Names are joined with ',' to match the combo's ItemSeparator, for example
            // "ModelA,ModelB".
            var availableModels = _modelRegistry.GetAvailableModels();
            var selectedModels = availableModels.Where(m => m.IsUserSelected);
            
            var displayText = new StringBuilder();
            foreach (var model in selectedModels)
            {
                if (displayText.Length > 0) displayText.Append(",");
                displayText.Append(model.DisplayName);
            }
            
            checkComboBox1.Text = displayText.ToString();
        }

        /// <summary>
        /// 获取当前选中的AI模型
        /// </summary>
        private List<int> GetSelectedAIModels()
        {
            // Returns a fresh list, so callers can index it without affecting the registry's
            // collection.
            var selectedIds = _modelRegistry.GetSelectedModelIds();
            return selectedIds.ToList();
        }

        /// <summary>
        /// 获取指定的AI模型枚举值
        /// </summary>
        private WebAIModelEnum GetAIModel(int model)
        {
            // Converts the form's integer model id into the backend enum that goes into each
            // request body.
            return _modelRegistry.GetModelBackendEnum(model);
        }
        
        /// <summary>
        /// 获取AI模型名称
        /// </summary>
        private string GetAIModelName(int modelId)
        {
            return _modelRegistry.GetModelDisplayName(modelId);
        }

        /// <summary>
        /// 显示模型选择对话框
        /// </summary>
        private void ShowModelSelectionDialog(int row, int col)
        {
            // Options map each model id to that model's answer for this cell. Without recorded
            // options, no dialog is shown.
            var options = _previewManager.GetOptionsAt(row, col);
            if (options == null) return;
            
            // 创建对话框
            var form = new Form()
            {
                Text = $"选择答案结果 (第{row}行，第{col}列)",
                Size = new System.Drawing.Size(500, 300),
                StartPosition = FormStartPosition.CenterParent,
                FormBorderStyle = FormBorderStyle.FixedDialog,
                MaximizeBox = false,
                MinimizeBox = false
            };
            
            var listView = new ListView()
            {
                Location = new System.Drawing.Point(20, 20),
                Size = new System.Drawing.Size(440, 180),
                View = View.Details,
                FullRowSelect = true,
                GridLines = true
            };
            
            listView.Columns.Add("AI模型", 120);
            listView.Columns.Add("选择结果", 300);
            
            // 添加选项
            foreach (var option in options)
            {
                // Each row keeps its KeyValuePair in Tag, so the chosen answer is read back from
                // the item rather than from its display text.
                var item = new ListViewItem(GetAIModelName(option.Key));
                item.SubItems.Add(option.Value);
                item.Tag = option;
                listView.Items.Add(item);
            }
            
            // 选中当前选择的项
            var currentValue = _previewManager.GetCurrentValueAt(row, col);
            // Preselects the first model whose answer equals the cell's current value. When
            // several models agree, the earliest in list order is highlighted.
            foreach (ListViewItem item in listView.Items)
            {
                if (((KeyValuePair<int, string>)item.Tag).Value == currentValue)
                {
                    item.Selected = true;
                    break;
                }
            }
            
            var btnOk = new Button() 
            { 
                Text = "确定", 
                Location = new System.Drawing.Point(270, 220), 
                Size = new System.Drawing.Size(80, 30),
                DialogResult = DialogResult.OK
            };
            
            var btnCancel = new Button() 
            { 
                Text = "取消", 
                Location = new System.Drawing.Point(370, 220), 
                Size = new System.Drawing.Size(80, 30),
                DialogResult = DialogResult.Cancel
            };
            
            form.Controls.Add(listView);
            form.Controls.Add(btnOk);
            form.Controls.Add(btnCancel);
            
            // The choice is applied only on OK with a row selected. Cancel, or OK with nothing
            // selected, leaves the cell as it was.
            if (form.ShowDialog() == DialogResult.OK && listView.SelectedItems.Count > 0)
            {
                var selectedItem = listView.SelectedItems[0];
                var selectedOption = (KeyValuePair<int, string>)selectedItem.Tag;
                _previewManager.ApplyUserSelection(row, col, selectedOption.Value);
            }
        }

        /// <summary>
        /// Fills the combo text from the registry's saved selection once the form loads.
        /// </summary>
        private void AI_TextChoice_Form_Load(object sender, EventArgs e)
        {
            UpdateCheckComboBoxText();
            // 初始化为预览模式
            IsPreviewMode = true;
        }

        /// <summary>
        /// Uses the same flow as splitButton1_Click: it rejects a concurrent run, checks network
        /// and login, then previews or exports depending on the current mode. CompleteTask always
        /// runs in finally, including after the early returns.
        /// </summary>
        private async void BtnOk_Click(object sender, EventArgs e)
        {
            if (_taskManager.IsProcessing)
            {
                MessageBox.Show("任务正在运行中，请稍候", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information);
                return;
            }
            
            if (!_taskManager.StartTask(totalSteps: TaskType.Preview, progressCallback: (text) => this.UIInvoke(() => splitButton1.Text = text))) return;
            
            try
            {
                // Checks the network before the login certificate, so an offline user sees the
                // network message first.
                if (!NetworkInterface.GetIsNetworkAvailable())
                {
                    _taskManager.AddError("网络未连接，此功能需联网后使用");
                    return;
                }

                string userCert = AiFuncHelper.GetUserCert();
                if (string.IsNullOrEmpty(userCert))
                {
                    _taskManager.AddError("未登录，此功能需登录后使用");
                    return;
                }

                if (IsPreviewMode)
                {
                    await PreviewModePorcessAsync(userCert);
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
                _taskManager.CompleteTask(true);
            }
        }

        /// <summary>
        /// 预览模式处理，计算多个AI模型选择结果的分歧
        /// </summary>
        private async Task PreviewModePorcessAsync(string userCert)
        {
            try
            {
                // GetRangeValid yields null for an unusable selection; each failed check records
                // an error and ends the run before any state is cleared.
                var queRng = RangeHelper.GetRangeValid(tbRngQuestion.GetRange());
                if (queRng == null)
                {
                    _taskManager.AddError("请选择有效问题区域");
                    return;
                }
                var ansRng = RangeHelper.GetRangeValid(tbRngAnswer.GetRange());
                if (ansRng == null)
                {
                    _taskManager.AddError("请选择有效答案区域");
                    return;
                }

                var selectedModels = GetSelectedAIModels();
                if (selectedModels.Count == 0)
                {
                    _taskManager.AddError("请至少选择一个AI模型");
                    return;
                }

                // CheckIsMatch returns true when the range meets any of the listed conditions. The
                // question range is tested against two conditions and the answer range against
                // one, and the reason comes from CheckXl.CheckMsg.
                if (CheckXl.CheckIsMatch(queRng, CheckCond.Is_PrgRng, CheckCond.Is_FrmRng))
                {
                    _taskManager.AddError("问题区域" + CheckXl.CheckMsg);
                    return;
                }

                if (CheckXl.CheckIsMatch(ansRng, CheckCond.Is_PrgRng))
                {
                    _taskManager.AddError("答案区域" + CheckXl.CheckMsg);
                    return;
                }

                // Answer row i is paired with question row i in ChoiceProcess, so the two ranges
                // must have the same number of rows.
                if (queRng.Rows.Count != ansRng.Rows.Count)
                {
                    _taskManager.AddError("问题区域与答案区域行数不一致");
                    return;
                }

                // 启用Excel加速
                _taskManager.EnableExcelAcceleration();

                // 清空之前的结果
                _previewManager.ClearAll();
                // Inputs and the button are locked for the whole loop and unlocked after it, or in
                // the catch if the loop throws.
                this.UIInvoke(() =>
                {
                    splitButton1.Enabled = false;
                    splitButton1.Text = "执行中";
                    tbRngQuestion.Enabled = false;
                    tbRngAnswer.Enabled = false;
                });
                _dgvRenderer.ToggleDisplay(false);
                _taskManager.SetProgress(0);
                
                // 执行多模型选择
                var modelResults = new Dictionary<int, bool>();
                
                // Cancellation is checked before each model, so a cancel takes effect between
                // models. Results gathered so far are still counted below.
                for (int i = 0; i < selectedModels.Count; i++)
                {
                    if (!_taskManager.IsProcessing)
                    {
                        Log.Info("任务被撤销操作中断");
                        break;
                    }

                    _taskManager.SetProgress(i + 1);
                    var modelId = selectedModels[i];
                    
                    // Both ranges are read again for every model, because ChoiceProcess overwrites
                    // column 1 of the question data with the model's picks. A shared copy would
                    // feed one model's answers to the next model as questions.
                    var _mdrQuestion = new MultiAreaDatar();
                    _mdrQuestion.Read(queRng, false, true);
                    var _mdrAnswer = new MultiAreaDatar();
                    _mdrAnswer.Read(ansRng, false, true);

                    this.UIInvoke(() => splitButton1.Text = $"执行中 ({i + 1}/{selectedModels.Count})");

                    // The blocking HTTP work runs on a pool thread, keeping the UI responsive
                    // between models.
                    bool rlt = await Task.Run(() => ChoiceProcess(userCert, _mdrQuestion, _mdrAnswer, modelId));
                    modelResults[modelId] = rlt;

                    // 如果成功，添加到预览管理器
                    if (rlt)
                    {
                        // Only successful models enter the preview manager; failures are recorded
                        // in modelResults only.
                        _previewManager.AddModelResult(modelId, _mdrQuestion);
                    }
                }
                this.UIInvoke(() =>
                {
                    splitButton1.Enabled = true;
                    tbRngQuestion.Enabled = true;
                    tbRngAnswer.Enabled = true;
                });

                // 统计成功和失败的模型数量
                int successCount = modelResults.Values.Count(r => r);
                // Example: with three models of which two succeed, successCount is 2 and
                // failedCount is 1. The warning then names the one failed model.
                int failedCount = modelResults.Count - successCount;
                bool hasAnySuccess = successCount > 0;
                
                // 如果有部分失败但也有成功的，显示警告信息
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
                    _taskManager.AddWarning($"选择完成：{modelResults.Count}个模型中{successCount}个成功，{failedCount}个失败（{failedModels.ToString()}）");
                }
                
                // With one model there is nothing to compare, so the render callback always
                // answers false. With several models, ComputeDifferences runs first so that
                // HasDifferenceAt reflects the fresh comparison during rendering.
                if (hasAnySuccess && _previewManager.ModelCount > 0)
                {
                    // 获取预览结果并切换到预览模式
                    if (_previewManager.ModelCount == 1)
                    {
                        _mdrRlt = _previewManager.GetMergedPreview();
                        _dgvRenderer.RenderPreview(_mdrRlt, (row, col) => false); // 单模型没有分歧
                    }
                    else
                    {
                        _previewManager.ComputeDifferences();
                        _mdrRlt = _previewManager.GetMergedPreview(); // 获取合并后的预览
                        _dgvRenderer.RenderPreview(_mdrRlt, _previewManager.HasDifferenceAt);
                    }
                    // Switching to export mode relabels the button "导出" and adds the re-preview
                    // menu.
                    IsPreviewMode = false; // 切换到导出模式
                }
                else
                {
                    // 所有模型都失败了，才显示错误信息
                    if (failedCount == modelResults.Count)
                    {
                        // The error is raised only when no model succeeded. Otherwise the mode
                        // stays at preview and the button label is restored.
                        _taskManager.AddError($"所有{failedCount}个模型均选择失败，请检查网络连接或重试");
                    }
                    IsPreviewMode = true; // 保持在预览模式
                    this.UIInvoke(() => {
                        splitButton1.Text = "预览";
                    });//恢复为预览
                }
            }
            catch (Exception ex)
            {
                // The UI is restored only while the form is alive, because UIInvoke needs live
                // controls.
                if (!this.IsDisposed && !this.Disposing)
                {
                    _taskManager.AddError(ex.Message);
                    Log.Err(ex.ToString());
                    this.UIInvoke(() =>
                    {
                        splitButton1.Enabled = true;
                        tbRngQuestion.Enabled = true;
                        tbRngAnswer.Enabled = true;
                        splitButton1.Text = "预览";
                    });
                }
                _mdrRlt = null;
            }
        }

        /// <summary>
        /// Runs off the UI thread. It builds one [question, answers] pair per usable row, posts the
        /// pairs in chunks, and writes each returned pick into column 1 of that row in
        /// _mdrQuestion. It returns false on cancellation, when there is nothing to send, on a
        /// non-success status or on any exception, and the caller then counts the model as failed.
        /// </summary>
        private bool ChoiceProcess(string userCert, MultiAreaDatar _mdrQuestion, MultiAreaDatar _mdrAnswer, int modelId)
        {
            try
            {
                // Stops early if the run was cancelled before this model started.
                if (!_taskManager.IsProcessing) return false;

                // 数据准备
                AIChoiceBatchRequest req = new AIChoiceBatchRequest();

                // Each chunk's request may take up to 240 seconds before timing out.
                HttpClientHelper httpHelper = new HttpClientHelper(TimeSpan.FromSeconds(240)); // 设置240秒超时
                Dictionary<string, string> headers = new Dictionary<string, string>();
                List<List<string>> questionList = new List<List<string>>();
                // Because blank or error rows are skipped, list positions and sheet rows differ.
                // For example, if row 3 is blank, rows 1, 2 and 4 are sent, and response index 2
                // belongs to row 4.
                List<int> questionRows = new List<int>(); // the data row of each question in questionList

                headers.Add("UserCert", userCert);

                // 构造问题列表
                for (int i = 1; i <= _mdrQuestion.rows; i++)
                {
                    if (!_mdrQuestion.IsInSelection(i, 1)) continue;

                    // rectData is a 1-based object[,] and the question text is read from column 1
                    // only.
                    string theme = ((object[,])_mdrQuestion.rectData)[i, 1]?.ToString();
                    if (string.IsNullOrWhiteSpace(theme)) continue;
                    if (ExcelErrorHelper.IsError(theme)) continue;

                    List<string> list = new List<string>();
                    list.Add(theme);
                    var answers = new List<string>();
                    // Collects the non-blank, non-error cells of the same row in the answer data
                    // and joins them with ';'. For example, cells "A", "", "C" become "A;C".
                    for (int j = 1; j <= _mdrAnswer.cols; j++)
                    {
                        string detailAnswer = ((object[,])_mdrAnswer.rectData)[i, j]?.ToString();
                        if (string.IsNullOrWhiteSpace(detailAnswer))
                            continue;
                        if (ExcelErrorHelper.IsError(detailAnswer))
                            continue;

                        answers.Add(detailAnswer);
                    }
                    list.Add(string.Join(";", answers));
                    questionList.Add(list);
                    questionRows.Add(i);
                }
                // 检查是否有有效数据可发送
                if (questionList.Count == 0)
                {
                    // A selection with no usable question sends nothing and counts as a failed
                    // model.
                    return false;
                }
                
                req.queAnswerTable = questionList;
                req.modelId = GetAIModel(modelId);
                var request = JsonConvert.SerializeObject(req);
                
                // 如果请求内容长度太大，将超时异常，故进行分块消息处理
                int maxLength = 2000;
                List<List<List<string>>> queListPartList = null;

                // Splits the question list when the whole request serializes to more than 2000
                // characters. For example, a 4500-character body gives ceil(4500 / 2000) = 3
                // parts.
                if (request.Length > maxLength)
                {
                    // 将原 Text 列表拆分为多个部分，确保每部分生成的请求长度不超过 maxLength
                    int estimatedParts = (int)Math.Ceiling(request.Length / (double)maxLength);
                    queListPartList = AiFuncHelper.SplitListIntoParts(questionList, estimatedParts);
                }
                else
                {
                    queListPartList = new List<List<List<string>>> { questionList };
                }

                // 提供文本处理的时候的提示信息
                if (modelId == GetSelectedAIModels().First())
                {
                    // The "processing" tip is shown once, for the first selected model only. This
                    // relies on the caller having ensured at least one model is selected.
                    AiFuncHelper.ShowTipInDataGridView(dgv, "正在处理中");
                }

                // Sized rows+1 by cols+1 to match the 1-based indexing. It records which cells
                // have already received a pick, so the first pick written to a cell is kept.
                int[,] isExisted = new int[_mdrQuestion.rows + 1, _mdrQuestion.cols + 1];
                int offset = 0; // questions sent in earlier parts
                foreach (var qustionPart in queListPartList)
                {
                    // Cancellation is also checked between chunks. Parts with no questions are
                    // skipped, and offset is unaffected because they add nothing.
                    if (!_taskManager.IsProcessing) return false;
                    if (qustionPart.Count == 0) continue;

                    // 每次请求设置不同的Text列表
                    req.queAnswerTable = qustionPart;
                    // 每次请求都重新生成请求体
                    req.modelId = GetAIModel(modelId);
                    request = JsonConvert.SerializeObject(req);
                    // 发送请求并等待回复
                    string resStr = httpHelper.PostAsync(URL, request, headers).Result;
                    var aiRlt = Newtonsoft.Json.JsonConvert.DeserializeObject<ApiResponse<AIChoiceBatchResponse>>(resStr);
                    // One failing chunk fails the whole model. Picks already written from earlier
                    // chunks stay in this copy, but the copy is not added to the preview because
                    // false is returned.
                    if (aiRlt.StatusCode != ApiCodes.Succeed)
                    {
                        _taskManager.AddError($"模型 {GetAIModelName(modelId)} 选择失败: {aiRlt.Message}");
                        return false;
                    }

                    var txtList = aiRlt.Data.TxtList;
                    for(int i = 0; i < txtList.Count; i++)
                    {
                        // offset counts the questions sent in earlier parts, so response i maps
                        // back to its sheet row. For example, if the first part held 5 questions,
                        // i = 0 in the second part maps to questionRows[5].
                        int r = questionRows[offset + i], c = 1;
                        if (isExisted[r, c] == 0)
                        {
                            ((object[,])_mdrQuestion.rectData)[r, c] = txtList[i];
                            isExisted[r, c] = 1; // 标记已存在
                        }                    
                    }
                    offset += qustionPart.Count;
                }
                
                return true;
            }
            catch (Exception ex)
            {
                if(!this.IsDisposed && !this.Disposing)
                {
                    _taskManager.AddError($"模型 {GetAIModelName(modelId)} 选择出错: {ex.Message}");
                    Log.Err(ex.ToString());
                    // The grid is cleared through UIInvoke because this catch runs on a pool
                    // thread.
                    this.dgv.UIInvoke(() =>
                    {
                        dgv.Columns.Clear();
                    });
                }
                return false;
            }
        }
        /// <summary>
        /// 执行预览处理
        /// </summary>
        private async Task ExecutePreviewAsync()
        {
            // Used by the re-preview menu item. It applies the same network and login checks as
            // the split button, then runs a preview.
            if (!NetworkInterface.GetIsNetworkAvailable())
            {
                _taskManager.AddError("网络未连接，此功能需联网后使用");
                return;
            }
            
            string userCert = AiFuncHelper.GetUserCert();
            if (string.IsNullOrEmpty(userCert))
            {
                _taskManager.AddError("未登录，此功能需登录后使用");
                return;
            }

            await PreviewModePorcessAsync(userCert);
        }

        private void ExportModeProcess()
        {
            try
            {
                // 启用Excel加速
                _taskManager.EnableExcelAcceleration();

                // 获取预览管理器中用户最终确认的结果
                var finalResult = _previewManager.GetFinalExportResult();
                
                // Export reads the user-resolved result from the preview manager, so a completed
                // preview must come first.
                if (finalResult == null)
                {
                    _taskManager.AddError("无法获取选择结果，请重新执行预览");
                    return;
                }

                // 使用TaskManager获取用户选择的存放区域
                var _rngPaste = _taskManager.GetUserSelectedRange("请选择存放区域", "在Excel中选取");
                // A null range means the user cancelled or picked an invalid range; no error is
                // added.
                if (_rngPaste == null)
                {
                    return; // 用户取消选择或选择无效
                }

                // 检查粘贴区域合法性
                if (CheckXl.CheckIsMatch(_rngPaste, CheckCond.Is_WriteableRng))
                {
                    _taskManager.AddError(CheckXl.CheckMsg);
                    return;
                }
                
                // 创建备份
                var writeRange = finalResult.GetWriteRange(_rngPaste);
                // The cells about to be overwritten are backed up before writing. The backup is
                // completed only after the write succeeds, so a failed write returns before
                // CompleteBackup.
                if (writeRange != null)
                {
                    _taskManager.CreateBackup(writeRange);
                }

                // 写入数据到指定区域
                bool success = finalResult.Write(_rngPaste, false);
                if (!success)
                {
                    _taskManager.AddError("写入数据到Excel失败");
                    return;
                }

                _taskManager.CompleteBackup();
            }
            catch (Exception ex)
            {
                _taskManager.AddError("导出过程中发生错误: " + ex.Message);
                Log.Err("ExportModeProcess错误: " + ex.ToString());
            }
        }

        /// <summary>
        /// 退出按钮的点击事件
        /// </summary>
        private void BtnExit_Click(object sender, EventArgs e)
        {
            // Close still passes through FormClosing, which checks CanCloseForm a second time.
            if (_taskManager.CanCloseForm())
            {
                Close();
            }
        }
        
        private void AI_TextChoice_Form_FormClosing(object sender, FormClosingEventArgs e)
        {
            // Closing is refused while CanCloseForm reports that the current task must not be
            // abandoned. Otherwise the renderer and task manager are disposed on the way out.
            if (!_taskManager.CanCloseForm())
            {
                e.Cancel = true;
                return;
            }
            
            // 清理资源
            _dgvRenderer?.Dispose();
            _taskManager?.Dispose();
        }

        private void tbRngQuestion_RangeChanged(object sender, EventArgs e)
        {
            // Shows the row count of the valid question range, so the user can match it against
            // the answer range before previewing.
            var rng = RangeHelper.GetRangeValid(tbRngQuestion.GetRange());
            if (rng == null)
            {
                lblQue.Text = "有效区域行数： 0行 ";
                return;
            }
            var rowct = rng.Rows.Count;
            lblQue.Text = "有效区域行数：" + rowct.ToString()+"行";

        }

        private void tbRngAnswer_RangeChanged(object sender, EventArgs e)
        {
            // Mirrors the question handler for the answer range; the two counts must be equal for
            // a preview to proceed.
            var rng = RangeHelper.GetRangeValid(tbRngAnswer.GetRange());
            if (rng == null)
            {
                lblAns.Text = "有效区域行数： 0行 ";
                return;
            }
            var rowct = rng.Rows.Count;
            lblAns.Text = "有效区域行数：" + rowct.ToString() + "行";
        }
        
        /// <summary>
        /// 分离按钮的主要点击事件
        /// </summary>
        private async void splitButton1_Click(object sender, EventArgs e)
        {
            // Rejects a second run while a task is active, then opens one through StartTask. Its
            // refusal ends the click without further work.
            if (_taskManager.IsProcessing)
            {
                MessageBox.Show("任务正在运行中，请稍候", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information);
                return;
            }
            
            if (!_taskManager.StartTask(totalSteps: TaskType.Preview, progressCallback: (text) => this.UIInvoke(() => splitButton1.Text = text))) return;
            
            try
            {
                if (!NetworkInterface.GetIsNetworkAvailable())
                {
                    _taskManager.AddError("网络未连接，此功能需联网后使用");
                    return;
                }

                string userCert = AiFuncHelper.GetUserCert();
                if (string.IsNullOrEmpty(userCert))
                {
                    _taskManager.AddError("未登录，此功能需登录后使用");
                    return;
                }

                // The current mode decides the action: preview queries the models, and export
                // writes the resolved result into Excel.
                if (IsPreviewMode)
                {
                    await PreviewModePorcessAsync(userCert);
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
                // Always closes the task, including after the network or login early returns
                // inside the try.
                _taskManager.CompleteTask(true);
            }
        }
    }
}
