/*
 * Hosts an AI formula assistant above a formula editor in a horizontal split, with two toggle
 * buttons choosing which of the two panes is shown. On load it links the panes both ways: formulas
 * from the editor go to the assistant, and formulas the assistant finishes go back to the editor.
 * Either transfer also reveals the receiving pane. UpdateLayout turns the two toggle states into
 * the split's collapsed settings.
 */
using VelnoMex.AITool.AIGenFormula;
using System;
using System.Windows.Forms;

namespace VelnoMex.AITool.Part_AIGenFormula
{
    public partial class AIAssistant_Pane : UserControl
    {
        public AIAssistant_Pane()
        {
            InitializeComponent();

            // Runs after InitializeComponent because the assistant pane is created there.
            aiFormulaAssistant_Pane1.Init();
        }
        private void linkLabel1_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
        {
            System.Diagnostics.Process.Start("http://formulas.example/School/Formula/index.aspx");
        }

        private void AIAssistant_Pane_Load(object sender, EventArgs e)
        {
            // Applies the initial split once the control has its real height.
            UpdateLayout();

            formulaEditor_Pane1.OnParseFormulaClicked += (string formula) =>
            {
                aiFormulaAssistant_Pane1.AskAIForFormula(formula);
                // 让 AI 辅导可见
                cb_AI.Checked = true;
                // Setting Checked already triggers UpdateLayout through the CheckedChanged
                // handler, so this call lays out the panes a second time, with the same result.
                UpdateLayout();
            };

            aiFormulaAssistant_Pane1.FormulaReadyToSend += (string formula) =>
            {
                formulaEditor_Pane1.DisplayFormula(formula);
                // 让编辑器可见
                cb_Editor.Checked = true;
                UpdateLayout();
            };
        }

        private void cb_AI_CheckedChanged(object sender, EventArgs e)
        {
            // Unchecking AI while the editor is already hidden re-checks AI. That re-check raises
            // CheckedChanged again, so at least one pane always stays visible.
            if(!cb_AI.Checked)
            {
                if(!cb_Editor.Checked)
                {
                    cb_AI.Checked = true;
                    // 强制保持一个可见
                }
            }
            UpdateLayout();
        }

        private void cb_Editor_CheckedChanged(object sender, EventArgs e)
        {
            if (!cb_Editor.Checked)
            {
                if (!cb_AI.Checked)
                {
                    cb_Editor.Checked = true;
                    // 强制保持一个可见
                }
            }
            UpdateLayout();
        }

        private void cb_AI_MouseEnter(object sender, EventArgs e)
        {
            CheckBox c = sender as CheckBox;
            if (c == null) return;
            // The hover colour is darker on a checked toggle and a light preview on an unchecked
            // one. MouseLeave undoes it.
            if(c.Checked)
            {
                c.BackColor = System.Drawing.Color.DeepSkyBlue;
            }
            else
            {
                c.BackColor = System.Drawing.Color.SkyBlue;
            }
        }

        private void cb_Editor_MouseEnter(object sender, EventArgs e)
        {
            CheckBox c = sender as CheckBox;
            if (c == null) return;
            if (c.Checked)
            {
                c.BackColor = System.Drawing.Color.DeepSkyBlue;
            }
            else
            {
                c.BackColor = System.Drawing.Color.SkyBlue;
            }
        }

        private void cb_AI_MouseLeave(object sender, EventArgs e)
        {
            CheckBox c = sender as CheckBox;
            if (c == null) return;
            // SkyBlue is the designer's colour for a checked toggle, so leaving the button
            // restores its resting look.
            if (c.Checked)
            {
                c.BackColor = System.Drawing.Color.SkyBlue;
            }
            else
            {
                c.BackColor = System.Drawing.SystemColors.Control;
            }

        }

        private void cb_Editor_MouseLeave(object sender, EventArgs e)
        {
            CheckBox c = sender as CheckBox;
            if (c == null) return;
            if (c.Checked)
            {
                c.BackColor = System.Drawing.Color.SkyBlue;
            }
            else
            {
                c.BackColor = System.Drawing.SystemColors.Control;
            }
        }

        /// <summary>
        /// There is no branch for both toggles unchecked, because the CheckedChanged handlers never
        /// leave that state.
        /// </summary>
        private void UpdateLayout()
        {
            bool c = cb_AI.Checked;
            bool e = cb_Editor.Checked;

            if (c && e)
            {
                splitContainer1.Panel1Collapsed = false;
                splitContainer1.Panel2Collapsed = false;

                // The 50-pixel guard skips resizing while the container is still too small for a
                // useful split.
                if(splitContainer1.Height > 50)
                {
                    // This gives the assistant 70% of the height, e.g. 664 * 0.7 = 464.8, which
                    // truncates to 464 pixels.
                    splitContainer1.SplitterDistance = (int)(splitContainer1.Height * 0.7);
                }
            }
            else if(c)
            {
                splitContainer1.Panel1Collapsed = false;
                splitContainer1.Panel2Collapsed = true;
            }
            else if(e)
            {
                splitContainer1.Panel1Collapsed = true;
                splitContainer1.Panel2Collapsed = false;
            }
        }

        private void btn_Formula_Click(object sender, EventArgs e)
        {
            // Hands the fixed address to the shell, which opens it with the default handler.
            System.Diagnostics.Process.Start("http://formulas.example/School/Formula/index.aspx");
        }
    }
}
