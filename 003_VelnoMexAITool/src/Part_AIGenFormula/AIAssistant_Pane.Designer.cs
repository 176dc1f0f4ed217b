namespace VelnoMex.AITool.Part_AIGenFormula {
    partial class AIAssistant_Pane {
        /// <summary> 
        /// 필수 디자이너 변수입니다.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary> 
        /// 사용 중인 모든 리소스를 정리합니다.
        /// </summary>
        /// <param name="disposing">관리되는 리소스를 삭제해야 하면 true이고, 그렇지 않으면 false입니다.</param>
        protected override void Dispose(bool disposing) {
            if (disposing && (components != null)) {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region 구성 요소 디자이너에서 생성한 코드

        /// <summary> 
        /// 디자이너 지원에 필요한 메서드입니다. 
        /// 이 메서드의 내용을 코드 편집기로 수정하지 마세요.
        /// </summary>
        private void InitializeComponent() {
            components = new System.ComponentModel.Container();
            tableLayoutPanel1 = new System.Windows.Forms.TableLayoutPanel();
            tableLayoutPanel2 = new System.Windows.Forms.TableLayoutPanel();
            splitContainer1 = new System.Windows.Forms.SplitContainer();
            flowLayoutPanel1 = new System.Windows.Forms.FlowLayoutPanel();
            cb_AI = new System.Windows.Forms.CheckBox();
            cb_Editor = new System.Windows.Forms.CheckBox();
            btn_Formula = new System.Windows.Forms.Button();
            toolTip1 = new System.Windows.Forms.ToolTip(components);
            aiFormulaAssistant_Pane1 = new AIGenFormula.AIFormulaAssistant_Pane();
            formulaEditor_Pane1 = new FormulaEditor_Pane();
            tableLayoutPanel1.SuspendLayout();
            tableLayoutPanel2.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)splitContainer1).BeginInit();
            splitContainer1.Panel1.SuspendLayout();
            splitContainer1.Panel2.SuspendLayout();
            splitContainer1.SuspendLayout();
            flowLayoutPanel1.SuspendLayout();
            SuspendLayout();
            // 
            // tableLayoutPanel1
            // 
            tableLayoutPanel1.BackColor = System.Drawing.SystemColors.Control;
            tableLayoutPanel1.ColumnCount = 1;
            tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 32F));
            tableLayoutPanel1.Controls.Add(tableLayoutPanel2, 0, 0);
            tableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill;
            tableLayoutPanel1.ForeColor = System.Drawing.SystemColors.ControlText;
            tableLayoutPanel1.Location = new System.Drawing.Point(0, 0);
            tableLayoutPanel1.Margin = new System.Windows.Forms.Padding(0);
            tableLayoutPanel1.Name = "tableLayoutPanel1";
            tableLayoutPanel1.RowCount = 1;
            tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
            tableLayoutPanel1.Size = new System.Drawing.Size(556, 664);
            tableLayoutPanel1.TabIndex = 0;
            // 
            // tableLayoutPanel2
            // 
            tableLayoutPanel2.ColumnCount = 2;
            tableLayoutPanel2.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            tableLayoutPanel2.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30F));
            tableLayoutPanel2.Controls.Add(splitContainer1, 0, 0);
            tableLayoutPanel2.Controls.Add(flowLayoutPanel1, 1, 0);
            tableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill;
            tableLayoutPanel2.Location = new System.Drawing.Point(0, 0);
            tableLayoutPanel2.Margin = new System.Windows.Forms.Padding(0);
            tableLayoutPanel2.Name = "tableLayoutPanel2";
            tableLayoutPanel2.RowCount = 1;
            tableLayoutPanel2.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
            tableLayoutPanel2.Size = new System.Drawing.Size(556, 664);
            tableLayoutPanel2.TabIndex = 0;
            // 
            // splitContainer1
            // 
            splitContainer1.BackColor = System.Drawing.SystemColors.Control;
            splitContainer1.Dock = System.Windows.Forms.DockStyle.Fill;
            splitContainer1.Location = new System.Drawing.Point(0, 0);
            splitContainer1.Margin = new System.Windows.Forms.Padding(0);
            splitContainer1.Name = "splitContainer1";
            splitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal;
            // 
            // splitContainer1.Panel1
            // 
            splitContainer1.Panel1.Controls.Add(aiFormulaAssistant_Pane1);
            // 
            // splitContainer1.Panel2
            // 
            splitContainer1.Panel2.Controls.Add(formulaEditor_Pane1);
            splitContainer1.Size = new System.Drawing.Size(526, 664);
            splitContainer1.SplitterDistance = 416;
            splitContainer1.TabIndex = 0;
            // 
            // flowLayoutPanel1
            // 
            flowLayoutPanel1.Controls.Add(cb_AI);
            flowLayoutPanel1.Controls.Add(cb_Editor);
            flowLayoutPanel1.Controls.Add(btn_Formula);
            flowLayoutPanel1.FlowDirection = System.Windows.Forms.FlowDirection.TopDown;
            flowLayoutPanel1.Location = new System.Drawing.Point(526, 0);
            flowLayoutPanel1.Margin = new System.Windows.Forms.Padding(0);
            flowLayoutPanel1.Name = "flowLayoutPanel1";
            flowLayoutPanel1.Size = new System.Drawing.Size(30, 117);
            flowLayoutPanel1.TabIndex = 1;
            // 
            // cb_AI
            // 
            cb_AI.Appearance = System.Windows.Forms.Appearance.Button;
            cb_AI.BackColor = System.Drawing.Color.SkyBlue;
            cb_AI.Checked = true;
            cb_AI.CheckState = System.Windows.Forms.CheckState.Checked;
            cb_AI.Image = Properties.Resources.chat_smile_ai_line;
            cb_AI.Location = new System.Drawing.Point(0, 0);
            cb_AI.Margin = new System.Windows.Forms.Padding(0);
            cb_AI.Name = "cb_AI";
            cb_AI.Size = new System.Drawing.Size(30, 30);
            cb_AI.TabIndex = 0;
            toolTip1.SetToolTip(cb_AI, "显示/隐藏AI公式助手");
            cb_AI.UseVisualStyleBackColor = false;
            cb_AI.CheckedChanged += cb_AI_CheckedChanged;
            cb_AI.MouseEnter += cb_AI_MouseEnter;
            cb_AI.MouseLeave += cb_AI_MouseLeave;
            // 
            // cb_Editor
            // 
            cb_Editor.Appearance = System.Windows.Forms.Appearance.Button;
            cb_Editor.BackColor = System.Drawing.Color.SkyBlue;
            cb_Editor.Checked = true;
            cb_Editor.CheckState = System.Windows.Forms.CheckState.Checked;
            cb_Editor.Image = Properties.Resources.edit_box_line;
            cb_Editor.Location = new System.Drawing.Point(0, 30);
            cb_Editor.Margin = new System.Windows.Forms.Padding(0);
            cb_Editor.Name = "cb_Editor";
            cb_Editor.Size = new System.Drawing.Size(30, 30);
            cb_Editor.TabIndex = 1;
            toolTip1.SetToolTip(cb_Editor, "显示/隐藏公式编辑器");
            cb_Editor.UseVisualStyleBackColor = false;
            cb_Editor.CheckedChanged += cb_Editor_CheckedChanged;
            cb_Editor.MouseEnter += cb_Editor_MouseEnter;
            cb_Editor.MouseLeave += cb_Editor_MouseLeave;
            // 
            // btn_Formula
            // 
            btn_Formula.Image = Properties.Resources.formula;
            btn_Formula.BackColor = System.Drawing.SystemColors.Control;
            btn_Formula.Location = new System.Drawing.Point(0, 60);
            btn_Formula.Margin = new System.Windows.Forms.Padding(0);
            btn_Formula.Name = "btn_Formula";
            btn_Formula.Size = new System.Drawing.Size(30, 30);
            btn_Formula.TabIndex = 2;
            btn_Formula.Click += btn_Formula_Click;
            toolTip1.SetToolTip(btn_Formula, "公式大全");
            btn_Formula.UseVisualStyleBackColor = false;
            // 
            // aiFormulaAssistant_Pane1
            // 
            aiFormulaAssistant_Pane1.Dock = System.Windows.Forms.DockStyle.Fill;
            aiFormulaAssistant_Pane1.Location = new System.Drawing.Point(0, 0);
            aiFormulaAssistant_Pane1.Name = "aiFormulaAssistant_Pane1";
            aiFormulaAssistant_Pane1.Size = new System.Drawing.Size(526, 416);
            aiFormulaAssistant_Pane1.TabIndex = 0;
            // 
            // formulaEditor_Pane1
            // 
            formulaEditor_Pane1.BackColor = System.Drawing.SystemColors.Control;
            formulaEditor_Pane1.Dock = System.Windows.Forms.DockStyle.Fill;
            formulaEditor_Pane1.Location = new System.Drawing.Point(0, 0);
            formulaEditor_Pane1.Name = "formulaEditor_Pane1";
            formulaEditor_Pane1.Size = new System.Drawing.Size(526, 244);
            formulaEditor_Pane1.TabIndex = 0;
            // 
            // AIAssistant_Pane
            // 
            AutoScaleDimensions = new System.Drawing.SizeF(8F, 15F);
            AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            Controls.Add(tableLayoutPanel1);
            Name = "AIAssistant_Pane";
            Size = new System.Drawing.Size(556, 664);
            Load += AIAssistant_Pane_Load;
            tableLayoutPanel1.ResumeLayout(false);
            tableLayoutPanel2.ResumeLayout(false);
            splitContainer1.Panel1.ResumeLayout(false);
            splitContainer1.Panel2.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)splitContainer1).EndInit();
            splitContainer1.ResumeLayout(false);
            flowLayoutPanel1.ResumeLayout(false);
            ResumeLayout(false);
        }

        #endregion

        private System.Windows.Forms.TableLayoutPanel tableLayoutPanel1;
        private System.Windows.Forms.TableLayoutPanel tableLayoutPanel2;
        private System.Windows.Forms.SplitContainer splitContainer1;
        private AIGenFormula.AIFormulaAssistant_Pane aiFormulaAssistant_Pane1;
        private FormulaEditor_Pane formulaEditor_Pane1;
        private System.Windows.Forms.FlowLayoutPanel flowLayoutPanel1;
        private System.Windows.Forms.CheckBox cb_AI;
        private System.Windows.Forms.CheckBox cb_Editor;
        private System.Windows.Forms.Button btn_Formula;
        private System.Windows.Forms.ToolTip toolTip1;
    }
}
