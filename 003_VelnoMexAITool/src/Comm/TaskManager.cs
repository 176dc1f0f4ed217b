/*
 * Wraps one long-running Excel operation started from a WinForms form. StartTask resets the run;
 * the work code then reports steps, errors and warnings, and CompleteTask or CancelTask ends the
 * run. Excel acceleration saves the current screen-updating and calculation settings before
 * switching them off and to manual, and every ending path (complete, cancel, detected undo,
 * dispose) restores them. CreateBackup snapshots a range through Backup and starts a monitor that
 * treats Backup.BakState dropping from OK to None as an undo that stops the run. The expected
 * order is StartTask, then optionally EnableExcelAcceleration and CreateBackup, then the work,
 * then CompleteBackup and CompleteTask.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using Microsoft.Office.Interop.Excel;
using VelnoMex.Component;
using VelnoMex.Constant;
using VelnoMex.Utils;

namespace VelnoMex.AITool.Comm
{
    /// <summary>
    /// 统一的任务管理器，整合备份、Excel加速、进度管理等功能
    /// 遵循DRY原则，消除各表单中重复的任务管理代码
    /// </summary>
    public class TaskManager : IDisposable
    {
        /// <summary>
        /// Owner for the message boxes and the window that is minimized while the user picks a
        /// range; the constructor requires it to be non-null.
        /// </summary>
        private readonly Form _parentForm;
        /// <summary>
        /// Prefixed onto log lines and passed to Backup.Backup_DoOK when a backup is finished or
        /// cleaned up.
        /// </summary>
        private readonly string _taskName;
        private bool _isProcessing = false;
        /// <summary>
        /// True from a successful CreateBackup until CompleteBackup succeeds or CleanupBackup runs;
        /// StartTask also resets it. Cleanup skips the Backup call when it is false.
        /// </summary>
        private bool _hasBackup = false;
        /// <summary>
        /// Previous Backup.BakState seen by the monitor timer; the undo check compares against it,
        /// so CreateBackup seeds it with OK.
        /// </summary>
        private BakState _lastBackupState = BakState.None;
        /// <summary>
        /// Collected over one run; StartTask clears both lists, so messages from an earlier run are
        /// lost when a new run starts.
        /// </summary>
        private List<string> _errors = new List<string>();
        private List<string> _warnings = new List<string>();
        
        // 进度管理
        private int _currentStep = 0;
        /// <summary>
        /// Zero means no step count: ProgressPercentage reports 0, the progress timer is not
        /// started, and IncrementProgress clamps every value back to 0.
        /// </summary>
        private int _totalSteps = 0;
        /// <summary>
        /// These are WinForms timers, so their Tick handlers run on the UI thread and fire only
        /// while the message loop is pumping.
        /// </summary>
        private Timer _progressTimer;
        private Timer _backupMonitorTimer;
        /// <summary>
        /// Receives the progress text; StartTask sets it, and it may be null.
        /// </summary>
        private Action<string> _progressUpdateCallback;
        
        // Excel加速
        private bool _excelAccelerationEnabled = false;
        /// <summary>
        /// Values read from Excel before acceleration and written back by DisableExcelAcceleration;
        /// they are only meaningful while _excelAccelerationEnabled is true.
        /// </summary>
        private bool _originalScreenUpdating;
        private XlCalculation _originalCalculation;
        
        // 资源管理
        private bool _disposed = false;
        
        /// <summary>
        /// 任务是否正在处理中
        /// </summary>
        public bool IsProcessing => _isProcessing;
        
        /// <summary>
        /// 是否已创建备份
        /// </summary>
        public bool HasBackup => _hasBackup;
        
        /// <summary>
        /// 任务中的错误列表
        /// </summary>
        public IReadOnlyList<string> Errors => _errors.AsReadOnly();
        
        /// <summary>
        /// 任务中的警告列表
        /// </summary>
        public IReadOnlyList<string> Warnings => _warnings.AsReadOnly();
        
        /// <summary>
        /// 错误数量
        /// </summary>
        public int ErrorCount => _errors.Count;
        
        /// <summary>
        /// 警告数量
        /// </summary>
        public int WarningCount => _warnings.Count;
        
        /// <summary>
        /// 进度百分比 (0-100)
        /// </summary>
        public int ProgressPercentage => _totalSteps == 0 ? 0 : (int)Math.Min(100, _currentStep * 100.0 / _totalSteps);
        
        /// <summary>
        /// 构造函数
        /// </summary>
        /// <param name="parentForm">父窗体，用于UI操作</param>
        /// <param name="taskName">任务名称，用于备份和日志</param>
        public TaskManager(Form parentForm, string taskName)
        {
            // Both null checks throw before any timer is created.
            _parentForm = parentForm ?? throw new ArgumentNullException(nameof(parentForm));
            _taskName = taskName ?? throw new ArgumentNullException(nameof(taskName));
            // The timers are created here but not started; StartTask and CreateBackup start them.
            InitializeTimers();
        }
        
        /// <summary>
        /// 初始化定时器
        /// </summary>
        private void InitializeTimers()
        {
            _progressTimer = new Timer();
            _progressTimer.Interval = 100; // 每100ms更新进度
            _progressTimer.Tick += ProgressTimer_Tick;
            
            _backupMonitorTimer = new Timer();
            // Backup.BakState is polled twice a second, so an undo is noticed within about half a
            // second.
            _backupMonitorTimer.Interval = 500; // 每500ms检查备份状态
            _backupMonitorTimer.Tick += BackupMonitorTimer_Tick;
        }
        
        /// <summary>
        /// 开始任务
        /// </summary>
        /// <param name="totalSteps">总步数，用于进度计算</param>
        /// <param name="progressCallback">进度更新回调函数</param>
        /// <returns>是否成功开始</returns>
        public bool StartTask(int totalSteps = 0, Action<string> progressCallback = null)
        {
            // A second StartTask during an active run is refused and leaves that run's errors,
            // steps and callback untouched.
            if (_isProcessing)
            {
                return false;
            }
            
            _isProcessing = true;
            _errors.Clear();
            _warnings.Clear();
            // The backup flag and last state are reset here, so CreateBackup must come after
            // StartTask, or CompleteBackup would see no backup.
            _hasBackup = false;
            _lastBackupState = BakState.None;
            _currentStep = 0;
            _totalSteps = totalSteps;
            _progressUpdateCallback = progressCallback;
            
            // 启动进度定时器
            if (_progressUpdateCallback != null && _totalSteps > 0)
            {
                _progressTimer.Start();
            }
            
            return true;
        }
        
        /// <summary>
        /// 完成任务
        /// </summary>
        /// <param name="showResults">是否显示结果</param>
        public void CompleteTask(bool showResults = true)
        {
            _isProcessing = false;
            
            // 停止定时器
            _progressTimer.Stop();
            // Once the monitor stops, a later undo of this backup is no longer observed.
            // CompleteTask does not call CompleteBackup, so callers do that themselves.
            _backupMonitorTimer.Stop();
            
            // 恢复Excel设置
            if (_excelAccelerationEnabled)
            {
                DisableExcelAcceleration();
            }
            
            // 显示结果
            if (showResults)
            {
                // Results are shown after the Excel settings are restored, so Excel is redrawing
                // again while the box is open.
                ShowResults();
            }
        }
        
        /// <summary>
        /// 取消任务
        /// </summary>
        public void CancelTask()
        {
            // 清理备份
            CleanupBackup();
            
            // Unlike CompleteTask, cancel first runs CleanupBackup, which calls Backup.Backup_DoOK
            // if a backup is pending, and it never shows results.
            _isProcessing = false;
            
            // 停止定时器
            _progressTimer.Stop();
            _backupMonitorTimer.Stop();
            
            // 恢复Excel设置
            if (_excelAccelerationEnabled)
            {
                DisableExcelAcceleration();
            }
        }
        
        /// <summary>
        /// 更新进度
        /// </summary>
        /// <param name="steps">增加的步数</param>
        public void IncrementProgress(int steps = 1)
        {
            // Only the upper bound is clamped: with a total of 10 and a current step of 9,
            // IncrementProgress(3) leaves 10.
            _currentStep += steps;
            if (_currentStep > _totalSteps)
            {
                _currentStep = _totalSteps;
            }
        }
        
        /// <summary>
        /// 设置当前进度
        /// </summary>
        /// <param name="currentStep">当前步骤</param>
        public void SetProgress(int currentStep)
        {
            // Uses the same clamp as IncrementProgress: SetProgress(15) with a total of 10 stores
            // 10.
            _currentStep = currentStep;
            if (_currentStep > _totalSteps)
            {
                _currentStep = _totalSteps;
            }
        }
        
        /// <summary>
        /// 进度定时器事件
        /// </summary>
        private void ProgressTimer_Tick(object sender, EventArgs e)
        {
            if (_progressUpdateCallback != null && _totalSteps > 0)
            {
                // Reads the live counters; a total of 40 and a current step of 12 yield "执行中
                // (12/40)".
                string text = $"执行中 ({_currentStep}/{_totalSteps})";
                try
                {
                    // Callback exceptions are logged and swallowed so they do not escape the
                    // timer's Tick handler.
                    _progressUpdateCallback(text);
                }
                catch (Exception ex)
                {
                    Log.Err($"Progress callback error: {ex}");
                }
            }
        }
        
        /// <summary>
        /// 添加错误信息
        /// </summary>
        /// <param name="error">错误信息</param>
        public void AddError(string error)
        {
            // Null or empty messages are dropped without logging and do not count toward
            // ErrorCount.
            if (!string.IsNullOrEmpty(error))
            {
                _errors.Add(error);
                Log.Err($"[{_taskName}] {error}");
            }
        }
        
        /// <summary>
        /// 添加警告信息
        /// </summary>
        /// <param name="warning">警告信息</param>
        public void AddWarning(string warning)
        {
            if (!string.IsNullOrEmpty(warning))
            {
                _warnings.Add(warning);
                // Warnings go to the info log, not the error log.
                Log.Info($"[{_taskName}] 警告: {warning}");
            }
        }
        
        /// <summary>
        /// 清除所有错误和警告
        /// </summary>
        public void ClearErrors()
        {
            // Only the two lists are cleared; progress and backup state stay as they are.
            _errors.Clear();
            _warnings.Clear();
        }
        
        /// <summary>
        /// 显示执行结果
        /// </summary>
        private void ShowResults()
        {
            // Nothing is shown when both lists are empty, so a clean run finishes silently.
            if (_errors.Count > 0 || _warnings.Count > 0)
            {
                List<string> messages = new List<string>();
                
                if (_errors.Count > 0)
                {
                    messages.Add($"错误 ({_errors.Count}):");
                    // Only the first five entries of each list appear; eight errors give five
                    // lines plus a line counting 3 more.
                    messages.AddRange(_errors.Take(5).Select(e => "  - " + e));
                    if (_errors.Count > 5)
                    {
                        messages.Add($"  ... 还有 {_errors.Count - 5} 个错误");
                    }
                }
                
                if (_warnings.Count > 0)
                {
                    // The leading newline puts a blank line between the error block and the
                    // warning block.
                    messages.Add($"\n警告 ({_warnings.Count}):");
                    messages.AddRange(_warnings.Take(5).Select(w => "  - " + w));
                    if (_warnings.Count > 5)
                    {
                        messages.Add($"  ... 还有 {_warnings.Count - 5} 个警告");
                    }
                }
                
                string text = string.Join("\n", messages);
                // Any error selects the exclamation icon; warnings alone select the asterisk icon.
                MessageBoxIcon niceIcon = (_errors.Count <= 0) ? MessageBoxIcon.Asterisk : MessageBoxIcon.Exclamation;
                
                // If the form is already disposed, the box is shown without an owner.
                if (_parentForm != null && !_parentForm.IsDisposed)
                {
                    MessageBox.Show(_parentForm, text, "执行结果", MessageBoxButtons.OK, niceIcon);
                }
                else
                {
                    MessageBox.Show(text, "执行结果", MessageBoxButtons.OK, niceIcon);
                }
            }
        }
        
        /// <summary>
        /// 启用Excel性能优化
        /// </summary>
        public void EnableExcelAcceleration()
        {
            // Repeated calls keep the first saved values, so the settings from before the first
            // call are the ones restored.
            if (_excelAccelerationEnabled)
                return;

            try
            {
                _originalScreenUpdating = GLB.xlApp.ScreenUpdating;
                _originalCalculation = GLB.xlApp.Calculation;

                GLB.xlApp.ScreenUpdating = false;
                GLB.xlApp.Calculation = XlCalculation.xlCalculationManual;
                // The flag is set only after both writes succeed.
                _excelAccelerationEnabled = true;
            }
            catch (Exception ex)
            {
                Log.Err($"EnableExcelAcceleration error: {ex}");
            }
        }
        
        /// <summary>
        /// 禁用Excel性能优化
        /// </summary>
        public void DisableExcelAcceleration()
        {
            if (!_excelAccelerationEnabled)
                return;

            try
            {
                GLB.xlApp.ScreenUpdating = _originalScreenUpdating;
                GLB.xlApp.Calculation = _originalCalculation;
                // If restoring throws, the flag stays true, so a later call retries the restore.
                _excelAccelerationEnabled = false;
            }
            catch (Exception ex)
            {
                Log.Err($"DisableExcelAcceleration error: {ex}");
            }
        }
        
        /// <summary>
        /// 创建备份
        /// </summary>
        /// <param name="range">要备份的范围</param>
        /// <returns>备份是否成功</returns>
        public bool CreateBackup(Range range)
        {
            // A null range returns false without recording an error; a false result from
            // Backup_Rng is also unrecorded, and only exceptions are added as errors.
            if (range == null)
                return false;

            try
            {
                bool backupCreated = Backup.Backup_Rng(range);
                if (backupCreated)
                {
                    _hasBackup = true;
                    // Seeding OK arms the monitor to react to the next transition to None.
                    _lastBackupState = BakState.OK;
                    // The monitor starts only here, so a task without a backup never watches for
                    // undo.
                    _backupMonitorTimer.Start();
                    return true;
                }
            }
            catch (Exception ex)
            {
                AddError($"创建备份失败: {ex.Message}");
                Log.Err($"CreateBackup error: {ex}");
            }
            
            return false;
        }
        
        /// <summary>
        /// 完成备份（任务完成时调用）
        /// </summary>
        /// <returns>是否成功完成备份</returns>
        public bool CompleteBackup()
        {
            // Only a backup made through CreateBackup in this run is finalized; otherwise this
            // returns false without adding an error.
            if (!_hasBackup)
                return false;

            try
            {
                bool backupCompleted = Backup.Backup_DoOK(_taskName);
                if (backupCompleted)
                {
                    // If Backup_DoOK returns false, the flag stays true, so CleanupBackup calls it
                    // again on cancel or dispose.
                    _hasBackup = false;
                    return true;
                }
            }
            catch (Exception ex)
            {
                AddError($"完成备份失败: {ex.Message}");
                Log.Err($"CompleteBackup error: {ex}");
            }
            
            return false;
        }
        
        /// <summary>
        /// 清理备份状态
        /// </summary>
        private void CleanupBackup()
        {
            if (!_hasBackup)
                return;

            try
            {
                // The result is ignored and the flag is cleared in finally, so cleanup is
                // attempted at most once per backup.
                Backup.Backup_DoOK(_taskName);
            }
            catch (Exception ex)
            {
                Log.Err($"CleanupBackup error: {ex}");
            }
            finally
            {
                // 标记不再需要备份
                _hasBackup = false;
            }
        }
        
        /// <summary>
        /// 备份监控定时器事件
        /// </summary>
        private void BackupMonitorTimer_Tick(object sender, EventArgs e)
        {
            // Ticks after the run has ended are ignored.
            if (!_isProcessing)
                return;

            try
            {
                BakState currentState = Backup.BakState;
                
                // 检测备份被撤销
                if (_lastBackupState == BakState.OK && currentState == BakState.None)
                {
                    Log.Info($"[{_taskName}] 检测到撤销操作，任务被中断");
                    
                    // 任务被撤销，立即停止
                    _isProcessing = false;
                    _progressTimer.Stop();
                    _backupMonitorTimer.Stop();

                    // 恢复Excel设置
                    if (_excelAccelerationEnabled)
                    {
                        DisableExcelAcceleration();
                    }
                }
                
                // The state is updated on every tick, including the tick that detects an undo.
                _lastBackupState = currentState;
            }
            catch (Exception ex)
            {
                Log.Err($"BackupMonitorTimer_Tick error: {ex}");
            }
        }
        
        /// <summary>
        /// 获取用户选择的范围
        /// </summary>
        /// <param name="prompt">提示信息</param>
        /// <param name="title">对话框标题</param>
        /// <returns>用户选择的范围，取消返回null</returns>
        public Range GetUserSelectedRange(string prompt, string title = "在Excel中选取")
        {
            // 选取期间临时恢复屏幕更新
            bool origState = _excelAccelerationEnabled;
            // Screen updating is turned back on so the user sees the sheet while picking;
            // calculation stays manual.
            if (origState)
            {
                try
                {
                    GLB.xlApp.ScreenUpdating = true;
                }
                catch { }
            }

            try
            {
                // 最小化窗体让用户选择
                if (_parentForm != null)
                {
                    // Minimizing moves the form off the sheet; a modal form is also activated.
                    _parentForm.WindowState = FormWindowState.Minimized;
                    if (_parentForm.Modal)
                        _parentForm.Activate();
                }

                // Type 8 asks Excel for a cell reference returned as a Range; Cancel returns the
                // Boolean False, which is handled next.
                var xlResult = GLB.xlApp.InputBox(
                    prompt,
                    title,
                    "", Type.Missing, Type.Missing, Type.Missing, Type.Missing,
                    8  // 8 = 选区类型
                );

                // Both null and False mean no selection, and the method returns null.
                if (xlResult == null || (xlResult is bool b && !b))
                {
                    return null;
                }

                // Any other result type also yields null.
                Range selectedRange = xlResult as Range;
                if (selectedRange != null)
                    return selectedRange;

                return null;
            }
            catch (Exception ex)
            {
                // 确保窗口状态正确恢复
                _parentForm.WindowState = FormWindowState.Normal;
                Log.Err($"GetUserSelectedRange error: {ex}");
                return null;
            }
            finally
            {
                // 确保窗口恢复正常状态
                if (_parentForm != null)
                {
                    // The finally block restores Normal on every path, including a successful
                    // return.
                    _parentForm.WindowState = FormWindowState.Normal;
                }

                // 恢复Excel状态
                if (origState)
                {
                    try
                    {
                        // Screen updating is switched off again only if acceleration was on at
                        // entry, so the accelerated state is the same as before the pick.
                        GLB.xlApp.ScreenUpdating = false;
                    }
                    catch { }
                }
            }
        }
        
        /// <summary>
        /// 检查窗体是否可以关闭（防止任务执行中关闭）
        /// </summary>
        /// <returns>是否可以关闭</returns>
        public bool CanCloseForm()
        {
            // An idle manager allows closing without asking.
            if (!_isProcessing)
                return true;

            // Button2 (No) is the default, so pressing Enter keeps the form open.
            DialogResult dialogResult = MessageBox.Show(
                "当前仍有任务在运行。是否强制终止并关闭？",
                "示例工具箱",
                MessageBoxButtons.YesNo,
                MessageBoxIcon.Question,
                MessageBoxDefaultButton.Button2
            );

            if (dialogResult == DialogResult.Yes)
            {
                // Yes cancels the run, which cleans up a pending backup and restores Excel before
                // the close is allowed.
                CancelTask();
                return true;
            }

            return false;
        }
        
        /// <summary>
        /// 释放资源
        /// </summary>
        public void Dispose()
        {
            Dispose(true);
            // Suppressing finalization prevents the finalizer from running Dispose(false) again
            // after an explicit dispose.
            GC.SuppressFinalize(this);
        }
        
        /// <summary>
        /// 释放资源的具体实现
        /// </summary>
        /// <param name="disposing">是否正在释放托管资源</param>
        protected virtual void Dispose(bool disposing)
        {
            if (_disposed)
                return;

            // On the finalizer path, timers, Excel and Backup are left untouched, and the object
            // is only marked disposed.
            if (disposing)
            {
                // 停止并释放定时器
                _progressTimer?.Stop();
                // The timers are stopped and disposed before the cleanup below, so no Tick can run
                // during it.
                _progressTimer?.Dispose();
                
                _backupMonitorTimer?.Stop();
                _backupMonitorTimer?.Dispose();
                
                // 清理备份状态
                CleanupBackup();
                
                // 恢复Excel设置
                if (_excelAccelerationEnabled)
                {
                    // Excel settings are restored last, after the backup cleanup.
                    DisableExcelAcceleration();
                }
            }

            _disposed = true;
        }
        
        /// <summary>
        /// 析构函数
        /// </summary>
        ~TaskManager()
        {
            // Passes false, so only the disposed flag is set.
            Dispose(false);
        }
    }
}
