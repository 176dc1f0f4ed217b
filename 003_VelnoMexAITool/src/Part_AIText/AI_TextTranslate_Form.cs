/*
 * Runs an Excel text-translation dialog in two phases. The preview phase reads the chosen range,
 * sends its cell texts to a batch translation endpoint once for each selected AI model, and shows
 * the merged results in the grid. The export phase writes the kept results to a range the user
 * picks. IsPreviewMode decides which phase the split button runs, and each change of it relabels
 * the button, toggles the renderer and adds or removes the re-preview menu. TaskManager gates
 * every run: StartTask before work, IsProcessing checks between models and chunks to stop early,
 * AddError for problems, and CompleteTask at the end. PreviewManager keeps each successful model's
 * copy of the data, finds the cells where models disagree and records the user's pick for each of
 * those cells.
 */
using System;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Windows.Forms;
using static VelnoMex.Utils.Log;
using VelnoMex.Component;
using Excel = Microsoft.Office.Interop.Excel;
using VelnoMex.AITool.Comm;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using VelnoMex.AI.Toolkit;
using VelnoMex.AITool.Comm.AIServices;
using System.Drawing.Drawing2D;
using Task = System.Threading.Tasks.Task;

namespace VelnoMex.AITool.Part_AIText
{
    public partial class AI_TextTranslate_Form : MyForm
    {
        /// <summary>
        /// Endpoint address is built once per form from the batch-translate path and reused for
        /// every chunk posted in TranslateProcess.
        /// </summary>
        private readonly string URL = VelnoMex.AI.Toolkit.V3Api.Url("/v3/AIAgent/AITranslateBatch");

        /// <summary>
        /// Persists which models are checked under the "AITextTranslate" key and maps model ids to
        /// display names and backend enum values.
        /// </summary>
        private IModelRegistry _modelRegistry;
        /// <summary>
        /// Holds one data copy per successful model, plus the differences between models and the
        /// user's per-cell picks, until the next preview clears it.
        /// </summary>
        private PreviewManager _previewManager;
        private DgvRenderer _dgvRenderer;
        private TaskManager _taskManager;

        /// <summary>
        /// After a successful preview this holds the merged preview; it is set to null when preview
        /// processing throws.
        /// </summary>
        private MultiAreaDatar _mdr = null;

        /// <summary>
        /// Starts true, so setting IsPreviewMode to true again before any switch does not raise
        /// OnPreviewModeChanged.
        /// </summary>
        private bool _isPreviewMode = true;

        private bool IsPreviewMode
        {
            get => _isPreviewMode;
            // The setter raises OnPreviewModeChanged only on a real change; setting the current
            // value does nothing.
            set
            {
                if (_isPreviewMode == value) return;
                _isPreviewMode = value;
                OnPreviewModeChanged();
            }
        }

        public AI_TextTranslate_Form()
        {
            InitializeComponent();

            // In the designer, stop here so no task manager, registry, settings or Excel objects
            // are created.
            if (LicenseManager.UsageMode == LicenseUsageMode.Designtime) return;

            _taskManager = new TaskManager(this, "AI文本翻译");
            _modelRegistry = new AppSettingsModelRegistry("AITextTranslate");
            // The factory reads tbRng at call time rather than now, so the preview manager sees
            // whichever range is selected when it needs one.
            _previewManager = PreviewManagerFactory.CreateForMultiAreaDatar(() =>
                RangeHelper.GetRangeValid(this.tbRng.GetRange()));
            _dgvRenderer = new DgvRenderer(this.dgv, this.pictureBox1, this.gbPreview, this);
            _dgvRenderer.Initialize();
            // Clicking a highlighted difference cell opens the per-cell model choice dialog.
            _dgvRenderer.DifferenceCellClicked += OnDifferenceCellClicked;
            pictureBox1.Image = Samples.Al_TextTranslate;
            // Loads saved bubbles with the same settings keys and separator that FormClosing uses
            // to save them.
            bubblePanel1.LoadFromSetting("VelnoMex", "AITextTranslate", "bubblePanel1", "#$#");
            // Clicking a bubble copies its text into the prompt box, which becomes the language
            // instruction sent to the service.
            this.bubblePanel1.BubbleClickHandler = BubblePanelType_BubbleClickHandler;
            AiFuncHelper.EnableColumnWidthPersistence(this.dgv);
            InitCheckComboAIModel();
            // The split button's preview and export work runs through this subscription.
            splitButton1.Click += SplitButton1_Click;
        }

        private void OnPreviewModeChanged()
        {
            // Before the handle exists, or while closing, the UI is left unchanged; the new flag
            // value still applies to the next click.
            if (!IsHandleCreated || IsDisposed || Disposing) return;

            this.UIInvoke(() =>
            {
                try
                {
                    // Preview mode shows the preview caption and hides the dropdown; export mode
                    // shows the export caption and adds the re-preview menu.
                    splitButton1.Text = _isPreviewMode ? "预览" : "导出";
                    _dgvRenderer.ToggleDisplay(_isPreviewMode);

                    if (_isPreviewMode)
                    {
                        HideSplitButtonMenu();
                    }
                    else
                    {
                        ShowSplitButtonMenu();
                    }
                }
                catch (Exception ex)
                {
                    Err("OnPreviewModeChanged error: " + ex.ToString());
                }
            }, false);
        }

        private void HideSplitButtonMenu()
        {
            try
            {
                // Removing the strip makes ShowSplitButtonMenu build a fresh menu the next time
                // export mode is entered.
                splitButton1.SplitMenuStrip = null;
                splitButton1.ShowSplitButton = false;
            }
            catch (Exception ex)
            {
                Err("HideSplitButtonMenu error: " + ex.ToString());
            }
        }

        private void ShowSplitButtonMenu()
        {
            try
            {
                // The menu is built only once per stay in export mode, so the click handler is not
                // attached twice.
                if (splitButton1.SplitMenuStrip != null) return;

                var menu = new ContextMenuStrip();
                var reExecuteItem = new ToolStripMenuItem("重新预览");
                // The re-preview handler repeats SplitButton1_Click's task gating, because the
                // click comes from the menu rather than from the button.
                reExecuteItem.Click += async (s, e) =>
                {
                    if (this.IsHandleCreated && !this.IsDisposed)
                    {
                        if (_taskManager.IsProcessing)
                        {
                            MessageBox.Show("任务正在运行中，请稍候", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information);
                            return;
                        }

                        // StartTask can refuse; in that case nothing runs and CompleteTask is not
                        // called.
                        if (!_taskManager.StartTask(TaskType.Preview, text => this.UIInvoke(() => splitButton1.Text = text, false)))
                            return;
                        try
                        {
                            // Switching back to preview first matters: a successful run sets
                            // IsPreviewMode to false, and that only raises OnPreviewModeChanged if
                            // the value is true beforehand.
                            IsPreviewMode = true;
                            await ExecutePreviewAsync();
                        }
                        catch (Exception ex)
                        {
                            if (!this.IsDisposed && !this.Disposing)
                            {
                                _taskManager.AddError(ex.Message);
                                Err(ex.ToString());
                            }
                        }
                        finally
                        {
                            if (!this.IsDisposed && !this.Disposing)
                            {
                                // CompleteTask is marshalled to the UI thread here, because this
                                // handler resumes after an await.
                                this.UIInvoke(() => _taskManager.CompleteTask(true), false);
                            }
                        }
                    }
                };
                menu.Items.Add(reExecuteItem);
                splitButton1.SplitMenuStrip = menu;
                splitButton1.ShowSplitButton = true;
            }
            catch (Exception ex)
            {
                Err("ShowSplitButtonMenu error: " + ex.ToString());
            }
        }

        /// <summary>
        /// Entry point for both phases. Whether the network and login checks pass or fail, the
        /// finally block always calls CompleteTask so the task manager is released.
        /// </summary>
        private async void SplitButton1_Click(object sender, EventArgs e)
        {
            if (_taskManager.IsProcessing)
            {
                MessageBox.Show("任务正在运行中，请稍候", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information);
                return;
            }

            if (!_taskManager.StartTask(TaskType.Preview, text => this.UIInvoke(() => splitButton1.Text = text, false)))
                return;
            try
            {
                if (!System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable())
                {
                    _taskManager.AddError("网络未连接，此功能需联网后使用");
                    return;
                }
                var userCert = AiFuncHelper.GetUserCert();
                if (string.IsNullOrEmpty(userCert))
                {
                    _taskManager.AddError("未登录，此功能需登录后使用");
                    return;
                }

                // Preview checks the network and login again inside ExecutePreviewAsync; export
                // relies only on the checks above.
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
                Err(ex.ToString());
            }
            finally
            {
                _taskManager.CompleteTask(true);
            }
        }

        /// <summary>
        /// Shared by the button and the re-preview menu. It needs a network and a non-empty user
        /// certificate before it starts the per-model preview.
        /// </summary>
        private async Task ExecutePreviewAsync()
        {
            if (!System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable())
            {
                _taskManager.AddError("网络未连接，此功能需联网后使用");
                return;
            }
            var userCert = AiFuncHelper.GetUserCert();
            if (string.IsNullOrEmpty(userCert))
            {
                _taskManager.AddError("未登录，此功能需登录后使用");
                return;
            }

            await PreviewModePorcessAsync(userCert);
        }

        #region 模型相关

        /// <summary>
        /// The combo items are filled in the registry's model order. Item index i therefore stands
        /// for models[i], and the checked-change handler depends on that.
        /// </summary>
        private void InitCheckComboAIModel()
        {
            this.checkComboBox1.Items.Clear();
            var models = _modelRegistry.GetAvailableModels().ToList();
            foreach (var model in models)
            {
                this.checkComboBox1.Items.Add(model.DisplayName);
            }
            var savedIds = _modelRegistry.GetSelectedModelIds();
            for (int i = 0; i < models.Count; i++)
            {
                // Restores the saved check state for each model, matched by model id.
                checkComboBox1.SetItemsChecks(i, savedIds.Contains(models[i].Id));
            }
            // The handlers are attached after the checks are restored, so restoring them does not
            // save the selection again.
            checkComboBox1.AnyCheckedChanged += CheckComboBox1_AnyCheckedChanged;
            this.checkComboBox1.MouseDown += CheckComboBox1_MouseDown;
        }

        private void CheckComboBox1_MouseDown(object sender, MouseEventArgs e)
        {
            // A left click opens the dropdown at once; a failure is logged, not thrown.
            if (e.Button == MouseButtons.Left)
            {
                try { this.checkComboBox1.DroppedDown = true; }
                catch (Exception ex) { Err("打开 CheckComboBox 下拉失败: " + ex.ToString()); }
            }
        }

        /// <summary>
        /// Rebuilds the full list of selected ids from the checked items. It relies on
        /// GetAvailableModels returning models in the same order as when the combo was filled.
        /// </summary>
        private void CheckComboBox1_AnyCheckedChanged(object sender, CheckComboBoxEvenArgs e)
        {
            var selectedIds = new List<int>();
            var allModels = _modelRegistry.GetAvailableModels().ToList();
            for (int i = 0; i < this.checkComboBox1.Items.Count; i++)
            {
                if (checkComboBox1.GetItemsChecks(i))
                {
                    selectedIds.Add(allModels[i].Id);
                }
            }
            _modelRegistry.SetSelectedModelIds(selectedIds);
            UpdateCheckComboBoxText();
        }

        /// <summary>
        /// Builds the combo caption from each model's IsUserSelected flag, so the caption shows
        /// what the registry reports, joined with commas.
        /// </summary>
        private void UpdateCheckComboBoxText()
        {
            var allModels = _modelRegistry.GetAvailableModels();
            var selected = allModels.Where(m => m.IsUserSelected);
            var sb = new System.Text.StringBuilder();
            foreach (var m in selected)
            {
                if (sb.Length > 0) sb.Append(",");
                sb.Append(m.DisplayName);
            }
            this.checkComboBox1.Text = sb.ToString();
        }

        private void BubblePanelType_BubbleClickHandler(Bubble bubble)
        {
            var text = bubble.Text;
            this.rtbLan.Text = text;
        }

        private List<int> GetSelectedAIModels()
        {
            return _modelRegistry.GetSelectedModelIds().ToList();
        }

        private WebApi.v3.Model.WebAIModelEnum GetAIModel(int model)
        {
            return _modelRegistry.GetModelBackendEnum(model);
        }

        private string GetAIModelName(int modelId)
        {
            return _modelRegistry.GetModelDisplayName(modelId);
        }

        /// <summary>
        /// Only cells that PreviewManager marks as different between models open the choice dialog;
        /// other clicks are ignored.
        /// </summary>
        private void OnDifferenceCellClicked(int row, int col)
        {
            if (_previewManager.DifferenceCount == 0) return;
            if (!_previewManager.HasDifferenceAt(row, col)) return;
            ShowModelSelectionDialog(row, col);
        }

        private void ShowModelSelectionDialog(int row, int col)
        {
            // The options map model ids to that model's translation for the cell; null means there
            // is nothing to choose.
            var dict = _previewManager.GetOptionsAt(row, col);
            if (dict == null) return;

            var form = new Form
            {
                Text = $"选择翻译结果 (第{row}行，第{col}列)",
                Size = new Size(500, 300),
                StartPosition = FormStartPosition.CenterParent,
                FormBorderStyle = FormBorderStyle.FixedDialog,
                MaximizeBox = false,
                MinimizeBox = false
            };

            var lv = new ListView
            {
                Location = new Point(20, 20),
                Size = new Size(440, 180),
                View = View.Details,
                FullRowSelect = true,
                GridLines = true
            };
            lv.Columns.Add("AI模型", 120);
            lv.Columns.Add("翻译结果", 300);

            foreach (var kvp in dict)
            {
                var lvi = new ListViewItem(GetAIModelName(kvp.Key));
                lvi.SubItems.Add(kvp.Value);
                // The Tag keeps the id/text pair so the chosen text can be read back after the
                // dialog closes.
                lvi.Tag = kvp;
                lv.Items.Add(lvi);
            }

            var currentValue = _previewManager.GetCurrentValueAt(row, col);
            // Preselects the first row whose text equals the cell's current value, so the current
            // choice is shown highlighted.
            foreach (ListViewItem item in lv.Items)
            {
                if (((KeyValuePair<int, string>)item.Tag).Value == currentValue)
                {
                    item.Selected = true;
                    break;
                }
            }

            var btnOk = new Button { Text = "确定", Location = new Point(270, 220), Size = new Size(80, 30), DialogResult = DialogResult.OK };
            var btnCancel = new Button { Text = "取消", Location = new Point(370, 220), Size = new Size(80, 30), DialogResult = DialogResult.Cancel };

            form.Controls.Add(lv);
            form.Controls.Add(btnOk);
            form.Controls.Add(btnCancel);

            // Cancel, or OK with no row selected, leaves the preview unchanged.
            if (form.ShowDialog() == DialogResult.OK && lv.SelectedItems.Count > 0)
            {
                var selectedItem = lv.SelectedItems[0];
                var selectedKvp = (KeyValuePair<int, string>)selectedItem.Tag;
                // Records the pick, then renders the merged preview again with difference
                // highlighting so the grid shows the chosen text.
                _previewManager.ApplyUserSelection(row, col, selectedKvp.Value);
                var mergedMdr = _previewManager.GetMergedPreview();
                if (mergedMdr != null)
                {
                    _dgvRenderer.RenderPreview(mergedMdr, _previewManager.HasDifferenceAt);
                }
            }
        }

        #endregion

        #region UI事件

        private void AI_TextTranslate_Form_Load(object sender, EventArgs e)
        {
            UpdateCheckComboBoxText();
            // Seeds the range box with Excel's current selection; a selection that is not a Range
            // gives null.
            tbRng.Init(VelnoMex.Constant.GLB.xlApp.Selection as Excel.Range);
            // At load the flag is already true, so this does not raise OnPreviewModeChanged.
            IsPreviewMode = true;
        }

        private void RtbLan_TextChanged(object sender, EventArgs e) { }
        private void TbRng_RangeChanged(object sender, EventArgs e) { }

        #endregion

        #region 核心业务逻辑

        /// <summary>
        /// The checks run in this order: valid range, non-empty prompt, at least one model, no
        /// formulas in the range. Each failure returns before the controls are disabled, so the
        /// form stays usable.
        /// </summary>
        private async Task PreviewModePorcessAsync(string userCert)
        {
            try
            {
                var tar = RangeHelper.GetRangeValid(this.tbRng.GetRange());
                if (tar == null)
                {
                    _taskManager.AddError("请选择有效区域");
                    return;
                }
                string lan = this.rtbLan.Text;
                if (string.IsNullOrEmpty(lan))
                {
                    _taskManager.AddError("请选择要翻译为哪种语言");
                    return;
                }
                var selectedModels = GetSelectedAIModels();
                if (selectedModels.Count == 0)
                {
                    _taskManager.AddError("请至少选择一个AI模型");
                    return;
                }
                if (CheckXl.CheckIsMatch(tar, CheckCond.Formula))
                {
                    _taskManager.AddError(CheckXl.CheckMsg);
                    return;
                }

                _taskManager.EnableExcelAcceleration();

                // Reads the range into a fresh data object and clears earlier model results, so
                // the new preview cannot mix with the old one.
                _mdr = new MultiAreaDatar();
                _mdr.Read(tar, false, true);
                _previewManager.ClearAll();

                this.UIInvoke(() =>
                {
                    this.splitButton1.Enabled = false;
                    this.splitButton1.Text = "执行中";
                    this.rtbLan.Enabled = false;
                    this.tbRng.Enabled = false;
                }, false);

                _dgvRenderer.ToggleDisplay(false);
                _taskManager.SetProgress(0);

                // Maps each model id to whether its translation finished; a repeated id keeps the
                // last outcome.
                var modelResults = new Dictionary<int, bool>();
                for (int i = 0; i < selectedModels.Count; i++)
                {
                    // Stops before the next model once the task manager no longer reports
                    // processing; models already finished keep their results.
                    if (!_taskManager.IsProcessing)
                    {
                        Info("任务被撤销操作中断");
                        break;
                    }

                    // Progress counts models, so with 3 models selected it goes 1, 2, 3.
                    _taskManager.SetProgress(i + 1);
                    var modelId = selectedModels[i];
                    // Each model gets its own fresh read of the range, so one model's written
                    // translations never feed the next model.
                    var currentMdr = new MultiAreaDatar();
                    currentMdr.Read(tar, false, true);
                    // The map goes from cell text to every (row, col) holding it. Text found in 3
                    // cells is sent once and written back to all 3.
                    var valLocDic = AiFuncHelper.BuildValueLocationMap(currentMdr);

                    this.UIInvoke(() =>
                    {
                        this.splitButton1.Text = $"执行中 ({i + 1}/{selectedModels.Count})";
                    }, false);

                    // The blocking HTTP work runs on a thread-pool thread so the UI stays
                    // responsive; the await returns here on the UI context.
                    var rlt = await Task.Run(() => TranslateProcess(userCert, lan, modelId, currentMdr, valLocDic));
                    modelResults[modelId] = rlt;

                    if (rlt)
                    {
                        // Only models that finished every chunk are added; a model that failed
                        // partway is dropped with its partly written copy.
                        _previewManager.AddModelResult(modelId, currentMdr);
                    }
                }

                var successCount = modelResults.Values.Count(r => r);
                var failedCount = modelResults.Count - successCount;
                var hasAnySuccess = successCount > 0;

                // The warning lists the failed model names, but only when some models succeeded
                // and some failed.
                if (failedCount > 0 && hasAnySuccess)
                {
                    var failedModels = new System.Text.StringBuilder();
                    foreach (var kvp in modelResults.Where(kvp => !kvp.Value))
                    {
                        if (failedModels.Length > 0) failedModels.Append("、");
                        failedModels.Append(GetAIModelName(kvp.Key));
                    }
                    _taskManager.AddWarning($"翻译完成：{modelResults.Count}个模型中{successCount}个成功，{failedCount}个失败（{failedModels}）");
                }

                // With one model there is nothing to compare, so no cell is highlighted. With
                // several, differences are computed first so the renderer can highlight them.
                if (hasAnySuccess && _previewManager.ModelCount > 0)
                {
                    if (_previewManager.ModelCount == 1)
                    {
                        var mergedResult = _previewManager.GetMergedPreview();
                        _dgvRenderer.RenderPreview(mergedResult, (r, c) => false);
                    }
                    else
                    {
                        _previewManager.ComputeDifferences();
                        var mergedResult = _previewManager.GetMergedPreview();
                        _dgvRenderer.RenderPreview(mergedResult, _previewManager.HasDifferenceAt);
                    }
                    // The merged result is kept and the form switches to export mode, which
                    // relabels the button and adds the re-preview menu.
                    _mdr = _previewManager.GetMergedPreview();
                    IsPreviewMode = false;
                    this.UIInvoke(() =>
                    {
                        this.rtbLan.Enabled = true;
                        this.tbRng.Enabled = true;
                        this.splitButton1.Enabled = true;
                    }, false);
                }
                else
                {
                    // When no model succeeded, an error is added only if every recorded model
                    // failed; then the form returns to preview mode with its controls enabled
                    // again.
                    if (failedCount == modelResults.Count)
                    {
                        _taskManager.AddError($"所有{failedCount}个模型均翻译失败，请检查网络连接或重试");
                    }
                    IsPreviewMode = true;
                    this.UIInvoke(() =>
                    {
                        this.rtbLan.Enabled = true;
                        this.tbRng.Enabled = true;
                        this.splitButton1.Enabled = true;
                        this.splitButton1.Text = "预览";
                    }, false);
                }
            }
            catch (Exception ex)
            {
                // On any exception the controls are enabled again and the stored preview is
                // dropped.
                _taskManager.AddError(ex.Message);
                Err(ex.ToString());
                this.UIInvoke(() =>
                {
                    this.rtbLan.Enabled = true;
                    this.tbRng.Enabled = true;
                    this.splitButton1.Enabled = true;
                    this.splitButton1.Text = "预览";
                }, false);
                _mdr = null;
            }
        }

        /// <summary>
        /// Runs on a worker thread and returns true only when every chunk for this model was
        /// translated and written into mdr; any error is reported and returns false.
        /// </summary>
        private bool TranslateProcess(string userCert, string lan, int modelId, MultiAreaDatar mdr, Dictionary<string, List<(int row, int col)>> valLocDic)
        {
            try
            {
                if (!_taskManager.IsProcessing) return false;

                var data = new WebApi.v3.Model.AITranslateBatchRequest();
                // Each HTTP call may take up to 180 seconds before timing out.
                HttpClientHelper httpHelper = new HttpClientHelper(TimeSpan.FromSeconds(180));
                var headers = new Dictionary<string, string> { { "UserCert", userCert } };

                // Sends each distinct text once, because the values are the keys of the location
                // map.
                var activeValues = valLocDic.Keys.ToList();
                // A range with no text to translate counts as a failure for this model.
                if (activeValues.Count == 0) return false;

                data.TxtList = activeValues;
                data.Lan = lan;
                data.modelId = GetAIModel(modelId);

                var json = Newtonsoft.Json.JsonConvert.SerializeObject(data);

                List<List<string>> dataList;
                // The request is split when the whole serialized payload is longer than 2000
                // characters. At 5000 characters, ceil(5000 / 2000) = 3, so SplitListIntoParts is
                // asked for 3 parts.
                int limit = 2000;
                if (json.Length <= limit)
                    dataList = new List<List<string>> { activeValues };
                else
                    dataList = AiFuncHelper.SplitListIntoParts(activeValues, (int)Math.Ceiling(json.Length / (double)limit));

                foreach (var _list in dataList)
                {
                    // Checked before each chunk so cancelling stops further requests.
                    if (!_taskManager.IsProcessing) return false;
                    if (_list.Count == 0) continue;

                    // The same request object is reused; only the text list changes for each
                    // chunk.
                    data.TxtList = _list;
                    json = Newtonsoft.Json.JsonConvert.SerializeObject(data);

                    // Blocks on the async post; this is acceptable here because the method already
                    // runs off the UI thread.
                    var response = httpHelper.PostAsync(URL, json, headers).Result;
                    var result = Newtonsoft.Json.JsonConvert.DeserializeObject<WebApi.v3.Model.ApiResponse<WebApi.v3.Model.AITranslateBatchResponse>>(response);

                    // A non-success status stops this model at once; remaining chunks are not
                    // sent.
                    if (result.StatusCode != WebApi.v3.Model.ApiCodes.Succeed)
                    {
                        _taskManager.AddError($"模型 {GetAIModelName(modelId)} 翻译失败: {result.Message}");
                        return false;
                    }

                    var translatedTexts = result.Data.TxtList;
                    var valAnsMap = new Dictionary<string, string>();
                    // Answers are paired with texts by position: the i-th returned text is the
                    // translation of the i-th text sent. The keys cannot repeat, because the chunk
                    // comes from dictionary keys.
                    for (int i = 0; i < _list.Count; i++)
                    {
                        valAnsMap.Add(_list[i], translatedTexts[i]);
                    }

                    foreach (var valAnsKvp in valAnsMap.Keys)
                    {
                        var translatedText = valAnsMap[valAnsKvp];
                        foreach (var locTuple in valLocDic[valAnsKvp])
                        {
                            int row = locTuple.row;
                            int col = locTuple.col;
                            ((object[,])mdr.rectData)[row, col] = translatedText;
                        }
                    }
                }

                return true;
            }
            catch (Exception ex)
            {
                _taskManager.AddError($"模型 {GetAIModelName(modelId)} 翻译出错: {ex.Message}");
                Err(ex.ToString());
                return false;
            }
        }

        #endregion

        #region 导出模式

        /// <summary>
        /// Exports the final result, which combines the merged preview with any per-cell picks,
        /// after making sure it has data.
        /// </summary>
        private void ExportModeProcess()
        {
            try
            {
                _taskManager.EnableExcelAcceleration();

                var selectedMdr = _previewManager.GetFinalExportResult();
                if (selectedMdr == null)
                {
                    _taskManager.AddError("无法获取翻译结果，请重新执行预览");
                    return;
                }

                bool hasValidData = false;
                // Indexes are 1-based. The scan stops at the first cell that lies inside the
                // selection and is not null.
                for (int i = 1; i <= selectedMdr.rows && !hasValidData; i++)
                {
                    for (int j = 1; j <= selectedMdr.cols && !hasValidData; j++)
                    {
                        if (selectedMdr.IsInSelection(i, j) && ((object[,])selectedMdr.rectData)[i, j] != null)
                        {
                            hasValidData = true;
                        }
                    }
                }

                if (!hasValidData)
                {
                    _taskManager.AddError("翻译结果数据为空，请重新执行预览");
                    return;
                }

                // Writing goes to a range the user picks now, not back to the source range.
                WriteResultToRange(selectedMdr);
            }
            catch (Exception ex)
            {
                _taskManager.AddError($"导出过程中发生错误: {ex.Message}");
                Err($"ExportModeProcess错误: {ex.ToString()}");
            }
        }

        private void WriteResultToRange(MultiAreaDatar selectedMdr)
        {
            try
            {
                // A null range means the user did not choose one; the method returns quietly
                // without an error.
                var tar = _taskManager.GetUserSelectedRange("请选择存放区域", "在Excel中选取");
                if (tar == null)
                {
                    return;
                }
                // Target ranges that contain merged cells are rejected before anything is written.
                if (CheckXl.CheckIsMatch(tar, CheckCond.MergedCell))
                {
                    _taskManager.AddError(CheckXl.CheckMsg);
                    return;
                }

                // Takes a backup of the cells the write will cover, when that scope can be worked
                // out.
                var scope = selectedMdr.GetWriteRange(tar);
                if (scope != null)
                {
                    _taskManager.CreateBackup(scope);
                }

                var rlt = selectedMdr.Write(tar, false);
                if (!rlt)
                {
                    _taskManager.AddError("写入数据到Excel失败");
                    return;
                }

                // The backup is completed only after a successful write; a failed write returns
                // before this call.
                _taskManager.CompleteBackup();
                Info("导出成功，已清除保存的翻译结果");
            }
            catch (Exception ex)
            {
                _taskManager.AddError($"写入结果时发生错误: {ex.Message}");
                Err($"WriteResultToRange错误: {ex.ToString()}");
            }
        }

        #endregion

        private void BtnExit_Click(object sender, EventArgs e)
        {
            // CanCloseForm decides whether closing is allowed; Close then runs FormClosing, which
            // asks again.
            if (_taskManager.CanCloseForm())
            {
                Close();
            }
        }

        private void AI_Translate_Form_FormClosing(object sender, FormClosingEventArgs e)
        {
            // Closing is cancelled while the task manager refuses, so nothing is saved or
            // disposed.
            if (!_taskManager.CanCloseForm())
            {
                e.Cancel = true;
                return;
            }

            // Saves the bubble list with the same keys and separator used when loading it in the
            // constructor.
            bubblePanel1.SaveToSetting("VelnoMex", "AITextTranslate", "bubblePanel1", "#$#");
            // Returning to preview mode removes the export menu before the renderer and task
            // manager are disposed.
            IsPreviewMode = true;
            _dgvRenderer?.Dispose();
            _taskManager?.Dispose();
        }

        private void btnAddType_Click(object sender, EventArgs e)
        {
            // The dialog reopens until the user enters non-blank text or cancels.
            while (true)
            {
                string text = null;
                using (var dlg = new Form())
                {
                    dlg.Text = "添加气泡";
                    dlg.StartPosition = FormStartPosition.CenterParent;
                    dlg.FormBorderStyle = FormBorderStyle.FixedDialog;
                    dlg.ClientSize = new Size(420, 130);
                    dlg.MaximizeBox = false;
                    dlg.MinimizeBox = false;

                    var lbl = new Label { Text = "请输入要添加为气泡的文本：", Location = new Point(10, 10), Size = new Size(400, 20) };
                    var tb = new TextBox { Location = new Point(10, 35), Size = new Size(400, 23) };
                    var ok = new Button { Text = "确定", Location = new Point(240, 70), Size = new Size(80, 30) };
                    var cancel = new Button { Text = "取消", Location = new Point(330, 70), Size = new Size(80, 30), DialogResult = DialogResult.Cancel };

                    // OK sets the result itself. AcceptButton lets Enter trigger it, and Cancel
                    // closes the dialog through its DialogResult.
                    ok.Click += (s, ev) =>
                    {
                        dlg.DialogResult = DialogResult.OK;
                        dlg.Close();
                    };

                    dlg.AcceptButton = ok;
                    dlg.CancelButton = cancel;
                    dlg.Controls.Add(lbl);
                    dlg.Controls.Add(tb);
                    dlg.Controls.Add(ok);
                    dlg.Controls.Add(cancel);

                    var dr = dlg.ShowDialog(this);
                    if (dr != DialogResult.OK)
                    {
                        return;
                    }

                    text = tb.Text;
                }

                // Blank or whitespace-only input shows a warning and reopens the dialog.
                if (string.IsNullOrWhiteSpace(text))
                {
                    MessageBox.Show("输入不能为空，请填写后再确定。", "提示", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                    continue;
                }

                // The text is added to DesignerItems before AddItem, so it stays in the list even
                // if AddItem throws; that failure is only logged.
                this.bubblePanel1.DesignerItems.Add(text);
                try
                {
                    this.bubblePanel1.AddItem(text);
                }
                catch (Exception ex)
                {
                    Err("添加气泡失败: " + ex.ToString());
                }

                break;
            }
        }

        private void splitButton1_Click_1(object sender, EventArgs e) { }
    }
}
