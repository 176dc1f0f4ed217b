/*
 * One base form builds a formula from its fields and writes it into the chosen result cell; each
 * subclass supplies only the title, the worksheet function name, the argument label and a sample
 * picture. The form's height and the button row follow the rows that were added, with 120 px more
 * when a sample picture is given. On OK the text cell's relative address, the quoted argument (if
 * that row exists) and the model index are joined into the formula. The formula is written only
 * after the target passes its checks and its old value is backed up.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using Microsoft.Office.Interop.Excel;
using VelnoMex.Component;
using VelnoMex.Utils;
using Button = System.Windows.Forms.Button;
using Label = System.Windows.Forms.Label;
using Point = System.Drawing.Point;
using Range = Microsoft.Office.Interop.Excel.Range;

namespace VelnoMex.AITool.Part_FormulaGuide
{
    /// <summary>
    /// The AI formula guides other than Ask: a text cell, the function's own argument (language, rule or
    /// options; none for GenData), a model and a result cell give =FF.&lt;function&gt;(cell,"argument",model)
    /// in the result cell, which 004's worksheet function evaluates. Written as AI_TextAsk_Guide_Form writes its formula.
    /// </summary>
    public class AI_FormulaGuide_Form : MyForm
    {
        private readonly string _function;
        private readonly Textbox_rng tbrText = new Textbox_rng();
        private readonly TextBox tbArg = new TextBox();
        private readonly ComboBox cbModelSelect = new ComboBox { DropDownStyle = ComboBoxStyle.DropDownList };
        private readonly Textbox_rng tbrFormula = new Textbox_rng();
        private readonly Button btnOK = new Button { Text = "确定" };
        private readonly Button btnExit = new Button { Text = "退出" };

        protected AI_FormulaGuide_Form(string title, string function, string argLabel, Image sample)
        {
            _function = function;
            Text = title;
            Name = GetType().Name;
            ClientSize = new Size(460, 250 + (sample != null ? 120 : 0));
            FormBorderStyle = FormBorderStyle.FixedDialog;
            MaximizeBox = false;
            int y = 16;
            void Row(string label, Control c)
            {
                Controls.Add(new Label { Text = label, Location = new Point(16, y + 4), AutoSize = true });
                c.Location = new Point(130, y);
                c.Width = 300;
                Controls.Add(c);
                y += 38;
            }
            Row("文本单元格：", tbrText);
            // With a null label the argument box is never added and its Parent stays null;
            // btnOk_Click uses that to leave the argument out of the formula.
            if (argLabel != null) Row(argLabel, tbArg);
            cbModelSelect.Items.AddRange(new object[] { "DeepSeek-V3", "DeepSeek-R1", "通义千问-Max", "通义千问-Plus", "豆包", "混元" });
            cbModelSelect.SelectedIndex = 0;
            Row("AI模型：", cbModelSelect);
            Row("公式存放位置：", tbrFormula);
            if (sample != null)
            {
                Controls.Add(new PictureBox { Image = sample, Location = new Point(16, y), Size = new Size(428, 110), SizeMode = PictureBoxSizeMode.Zoom });
                y += 120;
            }
            btnOK.Location = new Point(250, y + 8);
            btnExit.Location = new Point(350, y + 8);
            Controls.AddRange(new Control[] { btnOK, btnExit });
            AcceptButton = btnOK;
            btnOK.Click += btnOk_Click;
            btnExit.Click += (s, e) => Close();
            // The text cell starts from whatever is selected in Excel when the form opens.
            Load += (s, e) => tbrText.Init(VelnoMex.Constant.GLB.xlApp.Selection as Range);
        }

        private void btnOk_Click(object sender, EventArgs e)
        {
            if (!UserTask.Prepare(Text, this, "", "")) return;
            try
            {
                Range textCell = tbrText.GetRange().GetRangeValid();
                if (textCell == null)
                {
                    UserTask.ShowError("请选择有效文本单元格");
                    return;
                }
                // Only the first cell is used, and its address is relative (no $), e.g. B2.
                textCell = (Range)textCell.Cells[1, 1];
                string args = textCell.get_Address(false, false, XlReferenceStyle.xlA1);
                if (tbArg.Parent != null)
                    args += ",\"" + tbArg.Text.Trim().Replace("\"", "\"\"") + "\"";
                // The model goes in as its list index, so the order of cbModelSelect's items is
                // what the function receives; text cell B2, rule 姓名 and the third model give
                // =FF.AIExtract(B2,"姓名",2).
                args += "," + cbModelSelect.SelectedIndex;

                Range resultCell = tbrFormula.GetRange();
                if (resultCell == null)
                {
                    UserTask.ShowError("请选择有效目标单元格");
                    return;
                }
                // If either check reports true, nothing is written and CheckXl.CheckMsg is shown.
                if (resultCell.CheckCommCondition() || resultCell.CheckIsMatch(CheckCond.IsRow16384, CheckCond.IsRow1048576))
                {
                    UserTask.ShowError(CheckXl.CheckMsg);
                    return;
                }
                UserTask.Start(AppFastType.Formula, false, false);
                resultCell = (Range)resultCell.Cells[1, 1];
                // The old value is backed up before Formula overwrites it, and afterwards the cell
                // is selected so the user lands on the new formula.
                Backup.Backup_RngValue(resultCell);
                resultCell.Formula = "=FF." + _function + "(" + args + ")";
                Backup.Backup_DoOK();
                resultCell.Select();
            }
            catch (Exception ex)
            {
                // Errors are only logged; the report in finally still runs.
                Log.Err(ex.ToString());
            }
            finally
            {
                // Returns inside the try still pass through here, so the report is shown on every
                // path once Prepare has succeeded.
                UserTask.ShowReport();
            }
        }
    }

    public class AI_TextTranslate_Guide_Form : AI_FormulaGuide_Form
    {
        public AI_TextTranslate_Guide_Form() : base("AI翻译公式", "AITranslate", "翻译成：", Samples.AI_Formula_Translate) { }
    }

    public class AI_TextExtract_Guide_Form : AI_FormulaGuide_Form
    {
        public AI_TextExtract_Guide_Form() : base("AI提取公式", "AIExtract", "提取规则：", Samples.AI_Formula_Extract) { }
    }

    public class AI_TextGen_Guide_Form : AI_FormulaGuide_Form
    {
        /// <summary>
        /// There is no argument label, so this formula holds only the cell and the model, e.g.
        /// =FF.AIGenData(A1,0).
        /// </summary>
        public AI_TextGen_Guide_Form() : base("AI生成公式", "AIGenData", null, Samples.AI_Formula_Gen) { }
    }

    public class AI_TextSplit_Guide_Form : AI_FormulaGuide_Form
    {
        public AI_TextSplit_Guide_Form() : base("AI拆分公式", "AISplit", "拆分规则：", Samples.AI_Formula_Split) { }
    }

    public class AI_TextChoice_Guide_Form : AI_FormulaGuide_Form
    {
        public AI_TextChoice_Guide_Form() : base("AI选择公式", "AIChoice", "选项(以;分隔)：", Samples.AI_Formula_Choice) { }
    }
}
