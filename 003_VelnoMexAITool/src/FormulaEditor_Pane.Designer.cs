using System.ComponentModel;
using System.Diagnostics;
using System.Windows.Forms;
using VelnoMex.Component;
using VelnoMex.Constant;
using Microsoft.Office.Interop.Excel;
using ScintillaNET;

namespace VelnoMex.AITool
{
    public partial class FormulaEditor_Pane
    {
        [DebuggerNonUserCode()]
        protected override void Dispose(bool disposing)
        {
            if (disposing && components != null)
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        // NOTE: The following procedure is required by the Windows Form Designer.
        // It can be modified using the Windows Form Designer.  
        // Do not modify it using the code editor.
        private System.ComponentModel.IContainer components = null;

        [System.Diagnostics.DebuggerStepThrough()]
        private void InitializeComponent()
        {
            this.ToolStrip1 = new System.Windows.Forms.ToolStrip();
            this.ToolStripSeparator1 = new System.Windows.Forms.ToolStripSeparator();
            this.ActiveCell = new System.Windows.Forms.ToolStripLabel();
            this.Format = new System.Windows.Forms.ToolStripButton();
            this.ToolStripSeparator2 = new System.Windows.Forms.ToolStripSeparator();
            this.Clear = new System.Windows.Forms.ToolStripButton();
            this.ToolStripSeparator3 = new System.Windows.Forms.ToolStripSeparator();
            this.Finsh = new System.Windows.Forms.ToolStripButton();
            this.ToolStripSeparator4 = new System.Windows.Forms.ToolStripSeparator();
            this.Analysis = new System.Windows.Forms.ToolStripButton();
            this.toolStripSeparator5 = new System.Windows.Forms.ToolStripSeparator();
            this.Scintilla1 = new ScintillaNET.Scintilla();
            this.ToolStrip1.SuspendLayout();
            this.SuspendLayout();
            // 
            // ToolStrip1
            // 
            this.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden;
            this.ToolStrip1.ImageScalingSize = new System.Drawing.Size(20, 20);
            this.ToolStrip1.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.ToolStripSeparator1,
            this.ActiveCell,
            this.Format,
            this.ToolStripSeparator2,
            this.Clear,
            this.ToolStripSeparator3,
            this.Finsh,
            this.ToolStripSeparator4,
            this.Analysis,
            this.toolStripSeparator5});
            this.ToolStrip1.Location = new System.Drawing.Point(0, 0);
            this.ToolStrip1.Name = "ToolStrip1";
            this.ToolStrip1.Size = new System.Drawing.Size(630, 31);
            this.ToolStrip1.TabIndex = 6;
            this.ToolStrip1.Text = "ToolStrip1";
            // 
            // ToolStripSeparator1
            // 
            this.ToolStripSeparator1.Name = "ToolStripSeparator1";
            this.ToolStripSeparator1.Size = new System.Drawing.Size(6, 31);
            // 
            // ActiveCell
            // 
            this.ActiveCell.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right;
            this.ActiveCell.ForeColor = System.Drawing.Color.Green;
            this.ActiveCell.Name = "ActiveCell";
            this.ActiveCell.Size = new System.Drawing.Size(88, 28);
            this.ActiveCell.Text = "活动单元格:";
            // 
            // Format
            // 
            this.Format.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.Format.Name = "Format";
            this.Format.Size = new System.Drawing.Size(58, 28);
            this.Format.Text = "格式化";
            this.Format.ToolTipText = "格式化公式";
            // 
            // ToolStripSeparator2
            // 
            this.ToolStripSeparator2.Name = "ToolStripSeparator2";
            this.ToolStripSeparator2.Size = new System.Drawing.Size(6, 31);
            // 
            // Clear
            // 
            this.Clear.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.Clear.Name = "Clear";
            this.Clear.Size = new System.Drawing.Size(43, 28);
            this.Clear.Text = "清空";
            // 
            // ToolStripSeparator3
            // 
            this.ToolStripSeparator3.Name = "ToolStripSeparator3";
            this.ToolStripSeparator3.Size = new System.Drawing.Size(6, 31);
            // 
            // Finsh
            // 
            this.Finsh.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.Finsh.Name = "Finsh";
            this.Finsh.Size = new System.Drawing.Size(73, 28);
            this.Finsh.Text = "保存修改";
            this.Finsh.ToolTipText = "替换单元格公式为编辑器的本文";
            // 
            // ToolStripSeparator4
            // 
            this.ToolStripSeparator4.Name = "ToolStripSeparator4";
            this.ToolStripSeparator4.Size = new System.Drawing.Size(6, 31);
            // 
            // Analysis
            // 
            this.Analysis.AutoSize = false;
            this.Analysis.BackColor = System.Drawing.SystemColors.Control;
            this.Analysis.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text;
            this.Analysis.Font = new System.Drawing.Font("Microsoft YaHei UI", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.Analysis.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.Analysis.Name = "Analysis";
            this.Analysis.Size = new System.Drawing.Size(73, 28);
            this.Analysis.Text = "解析公式";
            this.Analysis.ToolTipText = "AI公式助手解析公式";
            this.Analysis.Click += new System.EventHandler(this.Analysis_Click);
            // 
            // toolStripSeparator5
            // 
            this.toolStripSeparator5.Name = "toolStripSeparator5";
            this.toolStripSeparator5.Size = new System.Drawing.Size(6, 31);
            // 
            // Scintilla1
            // 
            this.Scintilla1.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.Scintilla1.FontQuality = ScintillaNET.FontQuality.LcdOptimized;
            this.Scintilla1.Lexer = ScintillaNET.Lexer.Cpp;
            this.Scintilla1.Location = new System.Drawing.Point(-1, 30);
            this.Scintilla1.Name = "Scintilla1";
            this.Scintilla1.Size = new System.Drawing.Size(631, 533);
            this.Scintilla1.TabIndex = 7;
            this.Scintilla1.Text = "Scintilla1";
            // 
            // FormulaEditor_Pane
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(8F, 15F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.BackColor = System.Drawing.SystemColors.Control;
            this.Controls.Add(this.Scintilla1);
            this.Controls.Add(this.ToolStrip1);
            this.Name = "FormulaEditor_Pane";
            this.Size = new System.Drawing.Size(630, 566);
            this.ToolStrip1.ResumeLayout(false);
            this.ToolStrip1.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();

        }
    }
}
