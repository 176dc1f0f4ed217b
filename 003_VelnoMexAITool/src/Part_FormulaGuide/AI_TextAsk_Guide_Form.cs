/*
 * Builds an Excel formula that calls FF.AIAsk and writes it into a cell the user picks, with a
 * collapsible advanced section for custom question text and extra parameter cells. The OK handler
 * joins the question source, the chosen model's list index and any parameter cells into one
 * argument string, checks the destination cell, backs up its prior value and assigns the formula.
 * Layout works from a snapshot of the designer positions taken once at construction. Switching
 * between regular and advanced mode, changing the question source or changing the parameter list
 * all go through ApplyModeUi, which recomputes positions from that snapshot rather than shifting
 * the current ones.
 */
using VelnoMex.Component;
using VelnoMex.Constant;
using VelnoMex.Utils;
using Microsoft.Office.Interop.Excel;
using Microsoft.VisualBasic;
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Text;
using System.Windows.Forms;
using Range = Microsoft.Office.Interop.Excel.Range;
using Button = System.Windows.Forms.Button;
using Label = System.Windows.Forms.Label;
using GroupBox = System.Windows.Forms.GroupBox;
using Font = System.Drawing.Font;
using Point = System.Drawing.Point;
using VelnoMex.AITool.Controls;
namespace VelnoMex.AITool.Part_FormulaGuide
{
    public class AI_TextAsk_Guide_Form : MyForm
    {
        /// <summary>
        /// Vertical pixels added per parameter row in the range list; with three rows the advanced
        /// layout grows by 108 beyond its base extra height.
        /// </summary>
        private const int RangeRowDelta = 36;
        /// <summary>
        /// Baseline values captured by StoreRegularModeControlPositions; advanced offsets are added
        /// to these, so toggling modes repeatedly does not make the layout drift.
        /// </summary>
        private int _RegularQuestionTop;
        private int _RegularQuestionLeft;
        private int _RegularcbModelSelectTop;
        private int _RegularlbModelTop;
        private int _RegularlbModelLeft;
        private int _RegularctlNumTop;
        private int _RegularctlNumLeft;
        private int _RegulartbrFormulaTop;
        private int _RegularlbFormulaTop;
        private int _RegularlbLineTop;
        private int _RegularctlFormulaTop;
        private int _RegularlbFormulaCommentTop;
        private int _RegularGroupBox1Height;
        private int _RegularbtnOKTop;
        private int _RegularbtnExitTop;
        private int _RegularTabControl1Height;
        private int _RegularFormHeight;
        /// <summary>
        /// Starts false, so the form opens in regular mode; only label7_Click flips it.
        /// </summary>
        private bool _isAdvancedMode = false;
        private System.ComponentModel.IContainer components = null;
        internal TabControl TabControl1;
        internal TabPage TabPage1;
        internal GroupBox GroupBox3;
        internal PictureBox pb;
        internal Button btnExit;
        internal Button btnOK;
        internal GroupBox GroupBox1;
        internal CtlNum ctlFormula;
        internal CtlNum CtlNum1;
        internal Label lbFormulaComment;
        internal Label lbLine;
        internal Textbox_rng tbrFormula;
        internal Label lbFormula;
        private PictureBox pictureBox1;
        internal CtlNum ctlNum;
        internal Label lbModel;
        private ComboBox cbModelSelect;
        internal Label label6;
        private Textbox_rng tbrQuestion;
        private Label label7;
        private ComboBox cbInputChoice;
        private RichTextBox richTextBox1;
        private RangeListControl rangeListControl1;
        internal CtlNum ctlRangeList;
        internal Label lbAddParameter;
        public AI_TextAsk_Guide_Form()
        {
            InitializeComponent();
            EnableSmoothUi();
            // Must run right after InitializeComponent and before any ApplyModeUi call, so the
            // snapshot holds the designer layout rather than an already shifted one.
            StoreRegularModeControlPositions();
            // SelectedIndex is still -1 here because the designer selects nothing, so this sets
            // false; the assignment to 0 below raises cbInputChoice_SelectedIndexChanged, which
            // turns the buttons back on.
            rangeListControl1.ReferenceButtonsVisible = (cbInputChoice.SelectedIndex == 0);
            rangeListControl1.RangeCountChanged += RangeListControl1_RangeCountChanged;
            rangeListControl1.ContextMenuAddRequested +=
            RangeListControl_ContextMenuAddRequested;
            // With the flag false this resets every tracked control to the snapshot and hides the
            // advanced controls.
            ApplyModeUi(_isAdvancedMode);
            // Runs after the handlers are wired; since the mode is regular, the change event only
            // updates ReferenceButtonsVisible and does no relayout.
            cbInputChoice.SelectedIndex = 0;
        }
        private void RangeListControl1_RangeCountChanged(object sender, EventArgs e)
        {
            if (_isAdvancedMode)
            {
                // BeginInvoke posts the relayout to the message queue, so it runs after the range
                // list's own event handling returns rather than inside it.
                BeginInvoke(new MethodInvoker(() => ApplyModeUi(true)));
            }
        }
        /// <summary>
        /// Builds the arguments in formulaArgs and writes =FF.AIAsk(...) into the top-left
        /// destination cell. Example in advanced custom-text mode with text He said "hi", model
        /// index 2 and one parameter box holding B3: =FF.AIAsk("He said ""hi""",2,B3,). Early
        /// returns inside the try still pass through the finally block, so ShowReport runs after
        /// validation errors too.
        /// </summary>
        private void btnOk_Click(object sender, EventArgs e)
        {
            // If Prepare returns false the handler exits before the try, so ShowReport is not
            // called in that case.
            if (!UserTask.Prepare(Text, this, TabPage1.Text, "")) return;
            try
            {
                // The question cell may be null here; it is only checked on the cell-source path
                // below.
                Range targetCell = tbrQuestion.GetRange().GetRangeValid();
                var modelSelect = cbModelSelect.SelectedIndex;
                // Accepts indices 0 to 5, one per model entry, while -1 means nothing is selected.
                // The index itself, not the entry text, becomes the formula's second argument.
                if (modelSelect < 0 || modelSelect > 5)
                {
                    UserTask.ShowError("请选择AI模型");
                    return;
                }
                List<string> parameters = new List<string>();
                StringBuilder formulaArgs = new StringBuilder();  // 保存处理后的参数
                // Custom text counts only in advanced mode; in regular mode the selector is hidden
                // and control falls to the cell-source branch whatever its index.
                if (_isAdvancedMode && cbInputChoice.SelectedIndex == 0)
                {
                    // 参数来源为直接输入
                    string inputText = richTextBox1.Text.Trim();
                    parameters.Add(inputText);
                    formulaArgs.Append("\"");
                    // Excel string literals escape a quote by doubling it, so a"b becomes "a""b".
                    formulaArgs.Append(inputText.Replace("\"", "\"\""));
                    formulaArgs.Append("\"");
                    formulaArgs.Append(",");
                    formulaArgs.Append(modelSelect);
                    formulaArgs.Append(",");
                    // In custom-text mode the parameter cells are always appended after the model
                    // index.
                    if (!AddParameters(formulaArgs)) return;
                }
                else
                {
                    // 参数来源为单元格选择
                    if (targetCell == null)
                    {
                        UserTask.ShowError("请选择有效目标单元格");
                        return;
                    }
                    // Only the top-left cell of a multi-cell selection is used.
                    targetCell = (Range)targetCell.Cells[1, 1];
                    if (targetCell.CheckCommCondition() || targetCell.CheckIsMatch(CheckCond.IsRow16384, CheckCond.IsRow1048576))
                    {
                        UserTask.ShowError(CheckXl.CheckMsg);
                        return;
                    }
                    // Relative A1 address without $ signs, such as C5, so the reference shifts if
                    // the formula is copied.
                    formulaArgs.Append(targetCell.get_Address(false, false, XlReferenceStyle.xlA1));
                    formulaArgs.Append(",");
                    formulaArgs.Append(modelSelect);
                    formulaArgs.Append(",");
                    // Index 1 is the cell-source choice, and its parameter cells follow the model
                    // index; with index 0 in regular mode the formula holds just the cell and the
                    // model.
                    if (cbInputChoice.SelectedIndex == 1)  // 添加参数
                    {
                        if (!AddParameters(formulaArgs)) return;
                    }
                }
                // 验证目标单元格
                Range resultCell = tbrFormula.GetRange();
                if (resultCell == null)
                {
                    UserTask.ShowError("请选择有效目标单元格");
                    return;
                }
                if (resultCell.CheckCommCondition() || resultCell.CheckIsMatch(CheckCond.IsRow16384, CheckCond.IsRow1048576))
                {
                    UserTask.ShowError(CheckXl.CheckMsg);
                    return;
                }
                // Backup.Backup_RngValue must run before the formula is assigned, so the cell's earlier
                // value is captured first; DoOK follows only after the write succeeds.
                UserTask.Start(AppFastType.Formula, false, false);
                // The formula goes into the top-left cell only, even if a larger area was chosen.
                resultCell = (Range)resultCell.Cells[1, 1];
                Backup.Backup_RngValue(resultCell);
                string formulaArgsString = formulaArgs.ToString();
                resultCell.Formula = string.Format("=FF.AIAsk({0})", formulaArgsString);
                Backup.Backup_DoOK();
                // Selecting the written cell moves Excel's selection to the result.
                resultCell.Select();
            }
            catch (Exception ex)
            {
                // Failures are logged, not rethrown.
                Log.Err(ex.ToString());
            }
			finally
			{
				UserTask.ShowReport();
			}
       }
        private void btnExit_Click(object sender, EventArgs e)
        {
            Close();
        }
        /// <summary>
        /// Appends each parameter box's top-left cell address plus a trailing comma, in ascending
        /// key order of RangeTextboxes. Stops at the first box that yields no valid range, shows an
        /// error and returns false; the caller then returns, discarding the partly built string.
        /// With no boxes it appends nothing and returns true.
        /// </summary>
        private bool AddParameters(StringBuilder formulaArgs)
        {
            foreach (var textbox in rangeListControl1.RangeTextboxes.OrderBy(item => item.Key))
            {
                var textboxRng = textbox.Value;
                var range = textboxRng.GetRange().GetRangeValid();
                if (range == null)
                {
                    UserTask.ShowError("参数中存在无效单元格");
                    return false;
                }
                range = (Range)range.Cells[1, 1];
                formulaArgs.Append(range.get_Address(false, false, XlReferenceStyle.xlA1));
                formulaArgs.Append(",");
            }
            return true;
        }
        /// <summary>
        /// Appends a placeholder built from the row index, so index 2 adds {2}; ignored when the
        /// question comes from a cell.
        /// </summary>
        private void RangeListControl_ContextMenuAddRequested(object sender, RangeListControl.RangeTextboxEventArgs e)
        {
            int questionSource = cbInputChoice.SelectedIndex;
            string reference = string.Format("{{{0}}}", e.Index);
            if (questionSource == 0)
            {
                richTextBox1.Text += reference;
            }
        }
        private void comboQuestionSource_SelectedIndexChanged(object sender, EventArgs e)
        {
        }
        /// <summary>
        /// Records only the members that ResizeControlsInAdvancedMode and
        /// RestoreControlsToRegularMode move, plus the Left values used to place the advanced
        /// controls.
        /// </summary>
        private void StoreRegularModeControlPositions()
        {
            _RegularQuestionTop = tbrQuestion.Top;
            _RegularQuestionLeft = tbrQuestion.Left;
            _RegularcbModelSelectTop = cbModelSelect.Top;
            _RegularlbModelTop = lbModel.Top;
            _RegularlbModelLeft = lbModel.Left;
            _RegularctlNumTop = ctlNum.Top;
            _RegularctlNumLeft = ctlNum.Left;
            _RegulartbrFormulaTop = tbrFormula.Top;
            _RegularlbFormulaTop = lbFormula.Top;
            _RegularlbLineTop = lbLine.Top;
            _RegularctlFormulaTop = ctlFormula.Top;
            _RegularlbFormulaCommentTop = lbFormulaComment.Top;
            _RegularGroupBox1Height = GroupBox1.Height;
            _RegularbtnOKTop = btnOK.Top;
            _RegularbtnExitTop = btnExit.Top;
            _RegularTabControl1Height = TabControl1.Height;
            _RegularFormHeight = Height;
        }
        /// <summary>
        /// Suspends layout on the form, the tab control and the group box, so the many Top and
        /// Height writes below lead to one layout pass; they are resumed in reverse order.
        /// </summary>
        private void ApplyModeUi(bool isAdvanced)
        {
            // 暂停布局
            SuspendLayout();
            TabControl1.SuspendLayout();
            GroupBox1.SuspendLayout();
            try
            {
                if (isAdvanced)
                {
                    // Resize runs first and Display second, so Display's visibility settings and
                    // range-list position are the final ones.
                    ResizeControlsInAdvancedMode();
                    DisplayControlsBySelectedIndex();
                }
                else
                {
                    RestoreControlsToRegularMode();
                }
            }
            finally
            {
                // 恢复布局（确保异常也能恢复）
                GroupBox1.ResumeLayout(true);
                TabControl1.ResumeLayout(true);
                ResumeLayout(true);
            }
        }
        private void ResizeControlsInAdvancedMode()
        {
            int inputChoice = cbInputChoice.SelectedIndex;
            // Each parameter row adds 36 pixels; two rows give rangeExtra 72.
            int rangeExtra = rangeListControl1.RangeTextboxes.Count * RangeRowDelta;
            if (inputChoice == 0)
            {
                // 参数来自直接输入
                int extraheight = 110 + rangeExtra;  // 动态布局
                int deltaHeight = 30;
                // 调整窗体和TabControl高度
                Height = _RegularFormHeight + extraheight;
                TabControl1.Height = _RegularTabControl1Height + extraheight;
                GroupBox1.Height = _RegularGroupBox1Height + extraheight;
                // The question box moves 30 pixels down, and the input selector takes its old
                // spot.
                tbrQuestion.Top = _RegularQuestionTop + deltaHeight;
                cbModelSelect.Top = _RegularcbModelSelectTop + extraheight;
                lbModel.Top = _RegularlbModelTop + extraheight;
                ctlNum.Top = _RegularctlNumTop + extraheight;
                // Step numbers shift: the parameter row shows ctlRangeList's 2, so the model step
                // becomes 3.
                ctlNum.Text = "3";
                tbrFormula.Top = _RegulartbrFormulaTop + extraheight;
                lbFormula.Top = _RegularlbFormulaTop + extraheight;
                lbLine.Top = _RegularlbLineTop + extraheight;
                ctlFormula.Top = _RegularctlFormulaTop + extraheight;
                lbFormulaComment.Top = _RegularlbFormulaCommentTop + extraheight;
                btnOK.Top = _RegularbtnOKTop + extraheight;
                btnExit.Top = _RegularbtnExitTop + extraheight;
                // 参数来自直接输入
                cbInputChoice.Visible = true;
                cbInputChoice.Top = _RegularQuestionTop;
                cbInputChoice.Left = _RegularQuestionLeft;
                richTextBox1.Top = _RegularQuestionTop + deltaHeight;
                richTextBox1.Left = _RegularQuestionLeft;
                richTextBox1.Size = new Size(400, 90);
                // 动态显示参数控件
                rangeListControl1.Visible = true;
                // The parameter list sits right under the 90-pixel text box, at question top plus
                // 120.
                rangeListControl1.Top = _RegularQuestionTop + deltaHeight + 90;
                rangeListControl1.Left = _RegularQuestionLeft;
                ctlRangeList.Visible = true;
                ctlRangeList.Top = rangeListControl1.Top;
                ctlRangeList.Left = _RegularctlNumLeft;
                // “添加参数”文字调整位置
                lbAddParameter.Visible = true;
                lbAddParameter.Left = _RegularlbModelLeft;
                lbAddParameter.Top = rangeListControl1.Top + 5;
            }
            else
            {
                // 参数来自单元格引用
                int extraheight = 50 + rangeExtra;  // 动态布局
                int deltaHeight = 30;
                // 调整窗体和TabControl高度
                Height = _RegularFormHeight + extraheight;
                TabControl1.Height = _RegularTabControl1Height + extraheight;
                GroupBox1.Height = _RegularGroupBox1Height + extraheight;
                tbrQuestion.Top = _RegularQuestionTop + deltaHeight;
                cbModelSelect.Top = _RegularcbModelSelectTop + extraheight;
                lbModel.Top = _RegularlbModelTop + extraheight;
                ctlNum.Top = _RegularctlNumTop + extraheight;
                ctlNum.Text = "3";
                tbrFormula.Top = _RegulartbrFormulaTop + extraheight;
                lbFormula.Top = _RegularlbFormulaTop + extraheight;
                lbLine.Top = _RegularlbLineTop + extraheight;
                ctlFormula.Top = _RegularctlFormulaTop + extraheight;
                lbFormulaComment.Top = _RegularlbFormulaCommentTop + extraheight;
                btnOK.Top = _RegularbtnOKTop + extraheight;
                btnExit.Top = _RegularbtnExitTop + extraheight;
                // 参数来自单元格选择
                cbInputChoice.Visible = true;
                cbInputChoice.Top = _RegularQuestionTop;
                cbInputChoice.Left = _RegularQuestionLeft;
                richTextBox1.Top = _RegularQuestionTop + deltaHeight;
                richTextBox1.Left = _RegularQuestionLeft;
                richTextBox1.Size = new Size(350, 90);
                // 动态显示参数引用按钮
                rangeListControl1.Top = _RegularQuestionTop + deltaHeight + deltaHeight;
                rangeListControl1.Left = _RegularQuestionLeft;
                ctlRangeList.Visible = true;
                ctlRangeList.Top = rangeListControl1.Top;
                ctlRangeList.Left = _RegularctlNumLeft;
                // “添加参数”文字调整位置
                lbAddParameter.Visible = true;
                lbAddParameter.Left = _RegularlbModelLeft;
                lbAddParameter.Top = rangeListControl1.Top + 5;
            }
        }
        /// <summary>
        /// Writes back every snapshot value and hides the advanced controls; tbrQuestion is made
        /// visible again because custom-text mode hides it.
        /// </summary>
        private void RestoreControlsToRegularMode()
        {
            Height = _RegularFormHeight;
            TabControl1.Height = _RegularTabControl1Height;
            GroupBox1.Height = _RegularGroupBox1Height;
            tbrQuestion.Top = _RegularQuestionTop;
            cbModelSelect.Top = _RegularcbModelSelectTop;
            lbModel.Top = _RegularlbModelTop;
            ctlNum.Top = _RegularctlNumTop;
            ctlNum.Text = "2";
            tbrFormula.Top = _RegulartbrFormulaTop;
            lbFormula.Top = _RegularlbFormulaTop;
            lbLine.Top = _RegularlbLineTop;
            ctlFormula.Top = _RegularctlFormulaTop;
            lbFormulaComment.Top = _RegularlbFormulaCommentTop;
            btnOK.Top = _RegularbtnOKTop;
            btnExit.Top = _RegularbtnExitTop;
            // 恢复到常规模式时隐藏高级控件
            tbrQuestion.Visible = true;
            cbInputChoice.Visible = false;
            richTextBox1.Visible = false;
            rangeListControl1.Visible = false;
            ctlRangeList.Visible = false;
            lbAddParameter.Visible = false;
        }
        /// <summary>
        /// Shows the rich text box for index 0 and the cell box otherwise; the range-list positions
        /// repeat the offsets ResizeControlsInAdvancedMode already applied.
        /// </summary>
        private void DisplayControlsBySelectedIndex()
        {
            int inputChoice = cbInputChoice.SelectedIndex;
            if (inputChoice == 0)
            {
                // 参数来自直接输入
                tbrQuestion.Visible = false;
                richTextBox1.Visible = true;
                rangeListControl1.Visible = true;
                rangeListControl1.Top = _RegularQuestionTop + 120;
                rangeListControl1.Left = _RegularQuestionLeft;
            }
            else
            {
                // 参数来自单元格引用
                tbrQuestion.Visible = true;
                richTextBox1.Visible = false;
                rangeListControl1.Visible = true;
                rangeListControl1.Top = _RegularQuestionTop + 60;
                rangeListControl1.Left = _RegularQuestionLeft;
            }
        }
        private void EnableSmoothUi()
        {
            // Double buffering with all painting done in WM_PAINT reduces flicker while
            // ApplyModeUi moves many controls.
            SetStyle(ControlStyles.UserPaint
                  | ControlStyles.AllPaintingInWmPaint
                  | ControlStyles.OptimizedDoubleBuffer, true);
            UpdateStyles();
        }
        private void GroupBox1_Enter(object sender, EventArgs e)
        {
        }
        private void label7_Click(object sender, EventArgs e)
        {
            // The flag is flipped first because both the relabel and the relayout read it.
            _isAdvancedMode = !_isAdvancedMode;
            UpdateToggleLabels();
            ApplyModeUi(_isAdvancedMode);
        }
        private void UpdateToggleLabels()
        {
            // The link text names the mode that the next click will switch to.
            string toggleText = _isAdvancedMode ? "<<常规选项" : ">>高级选项";
            if (label7 != null) label7.Text = toggleText;
        }
        private void cbInputChoice_SelectedIndexChanged(object sender, EventArgs e)
        {
            rangeListControl1.ReferenceButtonsVisible = (cbInputChoice.SelectedIndex == 0); // 直接输入时才显示引用按钮
            // Relayout happens only in advanced mode, because regular mode hides the selector and
            // the controls that depend on it.
            if (_isAdvancedMode)
            {
                ApplyModeUi(true);
            }
        }
        protected override void Dispose(bool disposing)
        {
            if (disposing && components != null)
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }
        /// <summary>
        /// Builds the control tree. Item order matters: cbInputChoice index 0 is custom text and
        /// index 1 is text from a cell, and cbModelSelect's six entries supply the indices 0 to 5
        /// written into the formula.
        /// </summary>
        private void InitializeComponent()
        {
            TabControl1 = new TabControl();
            TabPage1 = new TabPage();
            GroupBox3 = new GroupBox();
            pictureBox1 = new PictureBox();
            pb = new PictureBox();
            btnExit = new Button();
            btnOK = new Button();
            GroupBox1 = new GroupBox();
            lbAddParameter = new Label();
            ctlRangeList = new CtlNum();
            rangeListControl1 = new RangeListControl();
            cbInputChoice = new ComboBox();
            richTextBox1 = new RichTextBox();
            label7 = new Label();
            tbrQuestion = new Textbox_rng();
            label6 = new Label();
            cbModelSelect = new ComboBox();
            lbModel = new Label();
            ctlNum = new CtlNum();
            ctlFormula = new CtlNum();
            CtlNum1 = new CtlNum();
            lbFormulaComment = new Label();
            lbLine = new Label();
            tbrFormula = new Textbox_rng();
            lbFormula = new Label();
            TabControl1.SuspendLayout();
            TabPage1.SuspendLayout();
            GroupBox3.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)pictureBox1).BeginInit();
            ((System.ComponentModel.ISupportInitialize)pb).BeginInit();
            GroupBox1.SuspendLayout();
            SuspendLayout();
            // TabControl1
            TabControl1.Controls.Add(TabPage1);
            TabControl1.Location = new Point(12, 10);
            TabControl1.Margin = new Padding(12);
            TabControl1.Name = "TabControl1";
            TabControl1.SelectedIndex = 0;
            TabControl1.Size = new Size(785, 491);
            TabControl1.TabIndex = 33;
            // TabPage1
            TabPage1.Controls.Add(GroupBox3);
            TabPage1.Controls.Add(btnExit);
            TabPage1.Controls.Add(btnOK);
            TabPage1.Controls.Add(GroupBox1);
            TabPage1.Location = new Point(4, 25);
            TabPage1.Name = "TabPage1";
            TabPage1.Padding = new Padding(3);
            TabPage1.Size = new Size(777, 462);
            TabPage1.TabIndex = 0;
            TabPage1.Text = "AI问答";
            TabPage1.UseVisualStyleBackColor = true;
            // GroupBox3
            GroupBox3.Controls.Add(pictureBox1);
            GroupBox3.Controls.Add(pb);
            GroupBox3.Location = new Point(12, 7);
            GroupBox3.Margin = new Padding(4);
            GroupBox3.Name = "GroupBox3";
            GroupBox3.Padding = new Padding(4);
            GroupBox3.Size = new Size(755, 197);
            GroupBox3.TabIndex = 34;
            GroupBox3.TabStop = false;
            GroupBox3.Text = "示例";
            // pictureBox1
            pictureBox1.Image = Samples.AI_Formula_Ask;
            pictureBox1.Location = new Point(13, 25);
            pictureBox1.Name = "pictureBox1";
            pictureBox1.Size = new Size(730, 152);
            pictureBox1.SizeMode = PictureBoxSizeMode.Zoom;
            pictureBox1.TabIndex = 1;
            pictureBox1.TabStop = false;
            // pb
            pb.Location = new Point(8, 24);
            pb.Margin = new Padding(4);
            pb.Name = "pb";
            pb.Size = new Size(729, 142);
            pb.TabIndex = 0;
            pb.TabStop = false;
            // btnExit
            btnExit.Location = new Point(628, 408);
            btnExit.Margin = new Padding(4);
            btnExit.Name = "btnExit";
            btnExit.Size = new Size(101, 40);
            btnExit.TabIndex = 33;
            btnExit.Text = "退出";
            btnExit.UseVisualStyleBackColor = true;
            btnExit.Click += btnExit_Click;
            // btnOK
            btnOK.Location = new Point(47, 408);
            btnOK.Margin = new Padding(4);
            btnOK.Name = "btnOK";
            btnOK.Size = new Size(101, 40);
            btnOK.TabIndex = 32;
            btnOK.Text = "确定";
            btnOK.UseVisualStyleBackColor = true;
            btnOK.Click += btnOk_Click;
            // GroupBox1
            GroupBox1.Controls.Add(lbAddParameter);
            GroupBox1.Controls.Add(ctlRangeList);
            GroupBox1.Controls.Add(rangeListControl1);
            GroupBox1.Controls.Add(cbInputChoice);
            GroupBox1.Controls.Add(richTextBox1);
            GroupBox1.Controls.Add(label7);
            GroupBox1.Controls.Add(tbrQuestion);
            GroupBox1.Controls.Add(label6);
            GroupBox1.Controls.Add(cbModelSelect);
            GroupBox1.Controls.Add(lbModel);
            GroupBox1.Controls.Add(ctlNum);
            GroupBox1.Controls.Add(ctlFormula);
            GroupBox1.Controls.Add(CtlNum1);
            GroupBox1.Controls.Add(lbFormulaComment);
            GroupBox1.Controls.Add(lbLine);
            GroupBox1.Controls.Add(tbrFormula);
            GroupBox1.Controls.Add(lbFormula);
            GroupBox1.Location = new Point(12, 212);
            GroupBox1.Margin = new Padding(4);
            GroupBox1.Name = "GroupBox1";
            GroupBox1.Padding = new Padding(4);
            GroupBox1.Size = new Size(755, 188);
            GroupBox1.TabIndex = 31;
            GroupBox1.TabStop = false;
            GroupBox1.Text = "编辑公式";
            GroupBox1.Enter += GroupBox1_Enter;
            // lbAddParameter
            lbAddParameter.AutoSize = true;
            lbAddParameter.Location = new Point(586, 145);
            lbAddParameter.Margin = new Padding(4, 0, 4, 0);
            lbAddParameter.Name = "lbAddParameter";
            lbAddParameter.Size = new Size(75, 15);
            lbAddParameter.TabIndex = 87;
            lbAddParameter.Text = "添加参数:";
            lbAddParameter.Visible = false;
            // ctlRangeList
            ctlRangeList.BackColor = Color.Transparent;
            ctlRangeList.IsOptional = false;
            ctlRangeList.Location = new Point(690, 61);
            ctlRangeList.Margin = new Padding(4, 0, 4, 0);
            ctlRangeList.Name = "ctlRangeList";
            ctlRangeList.Size = new Size(27, 29);
            ctlRangeList.TabIndex = 86;
            ctlRangeList.Text = "2";
            ctlRangeList.Visible = false;
            // rangeListControl1
            rangeListControl1.AutoSizeMode = AutoSizeMode.GrowAndShrink;
            rangeListControl1.Location = new Point(460, 139);
            rangeListControl1.Name = "rangeListControl1";
            rangeListControl1.ReferenceButtonsVisible = true;
            rangeListControl1.Size = new Size(295, 34);
            rangeListControl1.TabIndex = 85;
            rangeListControl1.Visible = false;
            // cbInputChoice
            cbInputChoice.DropDownStyle = ComboBoxStyle.DropDownList;
            cbInputChoice.FormattingEnabled = true;
            cbInputChoice.Items.AddRange(new object[] { "自定义文本", "文本来自单元格" });
            cbInputChoice.Location = new Point(513, 61);
            cbInputChoice.Name = "cbInputChoice";
            cbInputChoice.Size = new Size(148, 23);
            cbInputChoice.TabIndex = 83;
            cbInputChoice.Visible = false;
            cbInputChoice.SelectedIndexChanged += cbInputChoice_SelectedIndexChanged;
            // richTextBox1
            richTextBox1.Location = new Point(513, 89);
            richTextBox1.Name = "richTextBox1";
            richTextBox1.Size = new Size(128, 30);
            richTextBox1.TabIndex = 84;
            richTextBox1.Text = "";
            richTextBox1.Visible = false;
            // label7
            label7.AutoSize = true;
            label7.Cursor = Cursors.Hand;
            label7.Font = new Font("宋体", 9f, FontStyle.Underline, GraphicsUnit.Point, 134);
            label7.ForeColor = Color.FromArgb(0, 0, 192);
            label7.Location = new Point(551, 41);
            label7.Name = "label7";
            label7.Size = new Size(83, 15);
            label7.TabIndex = 82;
            label7.Text = ">>高级选项";
            label7.Click += label7_Click;
            // tbrQuestion
            tbrQuestion.AddressStyle = RangeAddressStyle.Relative;
            tbrQuestion.AllowOneCell = false;
            tbrQuestion.Font = new Font("宋体", 9f, FontStyle.Regular, GraphicsUnit.Point, 134);
            tbrQuestion.Location = new Point(250, 41);
            tbrQuestion.Margin = new Padding(4);
            tbrQuestion.Name = "tbrQuestion";
            tbrQuestion.Prompt = "选择单元格";
            tbrQuestion.Size = new Size(185, 26);
            tbrQuestion.TabIndex = 81;
            tbrQuestion.Title = "在Excel中选取";
            // label6
            label6.AutoSize = true;
            label6.Location = new Point(48, 44);
            label6.Margin = new Padding(4, 0, 4, 0);
            label6.Name = "label6";
            label6.Size = new Size(45, 15);
            label6.TabIndex = 76;
            label6.Text = "问题:";
            // cbModelSelect
            cbModelSelect.DropDownStyle = ComboBoxStyle.DropDownList;
            cbModelSelect.FormattingEnabled = true;
            cbModelSelect.Items.AddRange(new object[] { "DeepSeek-V3", "DeepSeek-R1", "通义千问-Max", "通义千问-Plus", "豆包", "混元" });
            cbModelSelect.Location = new Point(250, 94);
            cbModelSelect.Name = "cbModelSelect";
            cbModelSelect.Size = new Size(185, 23);
            cbModelSelect.TabIndex = 73;
            // lbModel
            lbModel.AutoSize = true;
            lbModel.Location = new Point(48, 96);
            lbModel.Margin = new Padding(4, 0, 4, 0);
            lbModel.Name = "lbModel";
            lbModel.Size = new Size(151, 15);
            lbModel.TabIndex = 72;
            lbModel.Text = "选择其中一个AI模型:";
            // ctlNum
            ctlNum.BackColor = Color.Transparent;
            ctlNum.IsOptional = false;
            ctlNum.Location = new Point(13, 89);
            ctlNum.Margin = new Padding(4, 0, 4, 0);
            ctlNum.Name = "ctlNum";
            ctlNum.Size = new Size(27, 29);
            ctlNum.TabIndex = 71;
            ctlNum.Text = "2";
            // ctlFormula
            ctlFormula.BackColor = Color.Transparent;
            ctlFormula.IsOptional = false;
            ctlFormula.Location = new Point(13, 139);
            ctlFormula.Margin = new Padding(4, 0, 4, 0);
            ctlFormula.Name = "ctlFormula";
            ctlFormula.Size = new Size(27, 46);
            ctlFormula.TabIndex = 52;
            ctlFormula.Text = "=";
            // CtlNum1
            CtlNum1.BackColor = Color.Transparent;
            CtlNum1.IsOptional = false;
            CtlNum1.Location = new Point(13, 41);
            CtlNum1.Margin = new Padding(4, 0, 4, 0);
            CtlNum1.Name = "CtlNum1";
            CtlNum1.Size = new Size(27, 29);
            CtlNum1.TabIndex = 49;
            CtlNum1.Text = "1";
            // lbFormulaComment
            lbFormulaComment.AutoSize = true;
            lbFormulaComment.ForeColor = Color.DarkGreen;
            lbFormulaComment.Location = new Point(551, 145);
            lbFormulaComment.Margin = new Padding(4, 0, 4, 0);
            lbFormulaComment.Name = "lbFormulaComment";
            lbFormulaComment.Size = new Size(112, 15);
            lbFormulaComment.TabIndex = 47;
            lbFormulaComment.Text = "选择一个单元格";
            // lbLine
            lbLine.AutoSize = true;
            lbLine.ForeColor = Color.Silver;
            lbLine.Location = new Point(32, 118);
            lbLine.Margin = new Padding(4, 0, 4, 0);
            lbLine.Name = "lbLine";
            lbLine.Size = new Size(519, 15);
            lbLine.TabIndex = 36;
            lbLine.Text = "________________________________________________________________";
            // tbrFormula
            tbrFormula.AddressStyle = RangeAddressStyle.Relative;
            tbrFormula.AllowOneCell = false;
            tbrFormula.Font = new Font("宋体", 9f, FontStyle.Regular, GraphicsUnit.Point, 134);
            tbrFormula.Location = new Point(250, 138);
            tbrFormula.Margin = new Padding(5);
            tbrFormula.Name = "tbrFormula";
            tbrFormula.Prompt = "选择单元格";
            tbrFormula.Size = new Size(185, 30);
            tbrFormula.TabIndex = 28;
            tbrFormula.Title = "在Excel中选取";
            // lbFormula
            lbFormula.AutoSize = true;
            lbFormula.Location = new Point(48, 145);
            lbFormula.Margin = new Padding(4, 0, 4, 0);
            lbFormula.Name = "lbFormula";
            lbFormula.Size = new Size(97, 15);
            lbFormula.TabIndex = 23;
            lbFormula.Text = "公式存放到：";
            // AI_TextAsk_Guide_Form
            AutoScaleDimensions = new SizeF(8f, 15f);
            AutoScaleMode = AutoScaleMode.Font;
            ClientSize = new Size(807, 512);
            Controls.Add(TabControl1);
            Name = "AI_TextAsk_Guide_Form";
            Text = "AI问答";
            TabControl1.ResumeLayout(false);
            TabPage1.ResumeLayout(false);
            GroupBox3.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)pictureBox1).EndInit();
            ((System.ComponentModel.ISupportInitialize)pb).EndInit();
            GroupBox1.ResumeLayout(false);
            GroupBox1.PerformLayout();
            ResumeLayout(false);
        }
    }
}
