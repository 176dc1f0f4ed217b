namespace VelnoMex.AITool.Part_AIText
{
    partial class AI_TextAsk_Form
    {
        private System.ComponentModel.IContainer components = null;

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle1 = new System.Windows.Forms.DataGridViewCellStyle();
            this.gbPreview = new System.Windows.Forms.GroupBox();
            this.dgv = new System.Windows.Forms.DataGridView();
            this.GroupBox2 = new System.Windows.Forms.GroupBox();
            this.tbRng = new VelnoMex.Component.Textbox_rng();
            this.btnExit = new System.Windows.Forms.Button();
            this.gbOptions = new System.Windows.Forms.GroupBox();
            this.ckOnlyAns = new System.Windows.Forms.CheckBox();
            this.label1 = new System.Windows.Forms.Label();
            this.groupBox5 = new System.Windows.Forms.GroupBox();
            this.checkComboBox1 = new VelnoMex.Component.CheckComboBox();
            this.toolTip1 = new System.Windows.Forms.ToolTip(this.components);
            this.groupBox1 = new System.Windows.Forms.GroupBox();
            this.tbRng2 = new System.Windows.Forms.TextBox();
            this.splitButton1 = new VelnoMex.Component.SplitButton();
            this.button1 = new System.Windows.Forms.Button();
            this.pictureBox1 = new System.Windows.Forms.PictureBox();
            this.gbPreview.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgv)).BeginInit();
            this.GroupBox2.SuspendLayout();
            this.gbOptions.SuspendLayout();
            this.groupBox5.SuspendLayout();
            this.groupBox1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox1)).BeginInit();
            this.SuspendLayout();
            // 
            // gbPreview
            // 
            this.gbPreview.Controls.Add(this.pictureBox1);
            this.gbPreview.Controls.Add(this.dgv);
            this.gbPreview.Location = new System.Drawing.Point(364, 9);
            this.gbPreview.Margin = new System.Windows.Forms.Padding(3, 2, 3, 2);
            this.gbPreview.Name = "gbPreview";
            this.gbPreview.Padding = new System.Windows.Forms.Padding(3, 2, 3, 2);
            this.gbPreview.Size = new System.Drawing.Size(402, 525);
            this.gbPreview.TabIndex = 46;
            this.gbPreview.TabStop = false;
            this.gbPreview.Text = "预览";
            // 
            // dgv
            // 
            this.dgv.AllowUserToAddRows = false;
            this.dgv.AllowUserToDeleteRows = false;
            this.dgv.BackgroundColor = System.Drawing.Color.White;
            this.dgv.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            dataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control;
            dataGridViewCellStyle1.Font = new System.Drawing.Font("宋体", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            dataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText;
            dataGridViewCellStyle1.Padding = new System.Windows.Forms.Padding(3);
            dataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight;
            dataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
            dataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.True;
            this.dgv.ColumnHeadersDefaultCellStyle = dataGridViewCellStyle1;
            this.dgv.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgv.ColumnHeadersVisible = false;
            this.dgv.Dock = System.Windows.Forms.DockStyle.Fill;
            this.dgv.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter;
            this.dgv.EnableHeadersVisualStyles = false;
            this.dgv.Location = new System.Drawing.Point(3, 20);
            this.dgv.Margin = new System.Windows.Forms.Padding(4);
            this.dgv.Name = "dgv";
            this.dgv.ReadOnly = true;
            this.dgv.RowHeadersVisible = false;
            this.dgv.RowHeadersWidth = 51;
            this.dgv.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing;
            this.dgv.RowTemplate.Height = 23;
            this.dgv.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.dgv.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect;
            this.dgv.Size = new System.Drawing.Size(396, 503);
            this.dgv.TabIndex = 65;
            // 
            // GroupBox2
            // 
            this.GroupBox2.Controls.Add(this.tbRng);
            this.GroupBox2.Location = new System.Drawing.Point(20, 9);
            this.GroupBox2.Margin = new System.Windows.Forms.Padding(4);
            this.GroupBox2.Name = "GroupBox2";
            this.GroupBox2.Padding = new System.Windows.Forms.Padding(4);
            this.GroupBox2.Size = new System.Drawing.Size(328, 107);
            this.GroupBox2.TabIndex = 43;
            this.GroupBox2.TabStop = false;
            this.GroupBox2.Text = "问题所在区域";
            // 
            // tbRng
            // 
            this.tbRng.AddressStyle = VelnoMex.Component.RangeAddressStyle.Absolute;
            this.tbRng.AllowOneCell = false;
            this.tbRng.Font = new System.Drawing.Font("宋体", 9F);
            this.tbRng.Location = new System.Drawing.Point(15, 39);
            this.tbRng.Margin = new System.Windows.Forms.Padding(5);
            this.tbRng.Name = "tbRng";
            this.tbRng.Prompt = "选择单元格";
            this.tbRng.Size = new System.Drawing.Size(283, 26);
            this.tbRng.TabIndex = 0;
            this.tbRng.Title = "在Excel中选取";
            this.tbRng.RangeChanged += new VelnoMex.Component.Textbox_rng.RangeChangedEventHandler(this.TbRng_RangeChanged);
            // 
            // btnExit
            // 
            this.btnExit.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.btnExit.Location = new System.Drawing.Point(249, 490);
            this.btnExit.Margin = new System.Windows.Forms.Padding(4);
            this.btnExit.Name = "btnExit";
            this.btnExit.Size = new System.Drawing.Size(100, 38);
            this.btnExit.TabIndex = 44;
            this.btnExit.Text = "退出";
            this.btnExit.UseVisualStyleBackColor = true;
            this.btnExit.Click += new System.EventHandler(this.BtnExit_Click);
            // 
            // gbOptions
            // 
            this.gbOptions.Controls.Add(this.ckOnlyAns);
            this.gbOptions.Location = new System.Drawing.Point(22, 234);
            this.gbOptions.Name = "gbOptions";
            this.gbOptions.Size = new System.Drawing.Size(327, 82);
            this.gbOptions.TabIndex = 47;
            this.gbOptions.TabStop = false;
            this.gbOptions.Text = "选项";
            // 
            // ckOnlyAns
            // 
            this.ckOnlyAns.AutoSize = true;
            this.ckOnlyAns.Location = new System.Drawing.Point(15, 35);
            this.ckOnlyAns.Name = "ckOnlyAns";
            this.ckOnlyAns.Size = new System.Drawing.Size(104, 19);
            this.ckOnlyAns.TabIndex = 0;
            this.ckOnlyAns.Text = "仅输出答案";
            this.ckOnlyAns.UseVisualStyleBackColor = true;
            this.ckOnlyAns.CheckedChanged += new System.EventHandler(this.CkOnlyAns_CheckedChanged);
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.ForeColor = System.Drawing.Color.DarkRed;
            this.label1.Location = new System.Drawing.Point(32, 453);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(248, 15);
            this.label1.TabIndex = 49;
            this.label1.Text = "声明：隐私数据请勿使用此AI功能。";
            // 
            // groupBox5
            // 
            this.groupBox5.Controls.Add(this.checkComboBox1);
            this.groupBox5.Location = new System.Drawing.Point(20, 344);
            this.groupBox5.Name = "groupBox5";
            this.groupBox5.Size = new System.Drawing.Size(327, 92);
            this.groupBox5.TabIndex = 50;
            this.groupBox5.TabStop = false;
            this.groupBox5.Text = "AI模型选择（可多选）";
            // 
            // checkComboBox1
            // 
            this.checkComboBox1.AllowerUserEditable = false;
            this.checkComboBox1.CheckBoxes = true;
            this.checkComboBox1.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed;
            this.checkComboBox1.FormattingEnabled = true;
            this.checkComboBox1.GridColor = System.Drawing.Color.White;
            this.checkComboBox1.ItemSeparator = ',';
            this.checkComboBox1.Location = new System.Drawing.Point(17, 30);
            this.checkComboBox1.Name = "checkComboBox1";
            this.checkComboBox1.Size = new System.Drawing.Size(281, 26);
            this.checkComboBox1.TabIndex = 2;
            // 
            // groupBox1
            // 
            this.groupBox1.Controls.Add(this.tbRng2);
            this.groupBox1.Controls.Add(this.button1);
            this.groupBox1.Location = new System.Drawing.Point(21, 134);
            this.groupBox1.Name = "groupBox1";
            this.groupBox1.Size = new System.Drawing.Size(328, 84);
            this.groupBox1.TabIndex = 51;
            this.groupBox1.TabStop = false;
            this.groupBox1.Text = "共用提示词";
            // 
            // tbRng2
            // 
            this.tbRng2.Location = new System.Drawing.Point(16, 38);
            this.tbRng2.Name = "tbRng2";
            this.tbRng2.Size = new System.Drawing.Size(274, 25);
            this.tbRng2.TabIndex = 2;
            // 
            // splitButton1
            // 
            this.splitButton1.AutoSize = true;
            this.splitButton1.ItemHeightFactor = 1D;
            this.splitButton1.Location = new System.Drawing.Point(20, 490);
            this.splitButton1.Name = "splitButton1";
            this.splitButton1.ShowMenu = false;
            this.splitButton1.Size = new System.Drawing.Size(100, 38);
            this.splitButton1.SplitMenuStrip = null;
            this.splitButton1.TabIndex = 52;
            this.splitButton1.Text = "预览";
            this.splitButton1.UseVisualStyleBackColor = true;
            this.splitButton1.Click += new System.EventHandler(this.SplitButton1_Click);
            // 
            // button1
            // 
            this.button1.Image = Samples.color_picker;
            this.button1.Location = new System.Drawing.Point(296, 38);
            this.button1.Name = "button1";
            this.button1.Size = new System.Drawing.Size(25, 25);
            this.button1.TabIndex = 1;
            this.button1.UseVisualStyleBackColor = true;
            this.button1.Click += new System.EventHandler(this.button1_Click);
            // 
            // pictureBox1
            // 
            this.pictureBox1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pictureBox1.Location = new System.Drawing.Point(3, 20);
            this.pictureBox1.Name = "pictureBox1";
            this.pictureBox1.Size = new System.Drawing.Size(396, 503);
            this.pictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom;
            this.pictureBox1.TabIndex = 66;
            this.pictureBox1.TabStop = false;
            // 
            // AI_TextAsk_Form
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(8F, 15F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(783, 551);
            this.Controls.Add(this.splitButton1);
            this.Controls.Add(this.groupBox1);
            this.Controls.Add(this.groupBox5);
            this.Controls.Add(this.label1);
            this.Controls.Add(this.gbOptions);
            this.Controls.Add(this.gbPreview);
            this.Controls.Add(this.GroupBox2);
            this.Controls.Add(this.btnExit);
            this.Name = "AI_TextAsk_Form";
            this.Text = "AI问答";
            this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.AI_TextAsk_Form_FormClosing);
            this.Load += new System.EventHandler(this.AI_TextAsk_Form_Load);
            this.gbPreview.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.dgv)).EndInit();
            this.GroupBox2.ResumeLayout(false);
            this.gbOptions.ResumeLayout(false);
            this.gbOptions.PerformLayout();
            this.groupBox5.ResumeLayout(false);
            this.groupBox1.ResumeLayout(false);
            this.groupBox1.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox1)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        internal System.Windows.Forms.GroupBox gbPreview;
        internal System.Windows.Forms.DataGridView dgv;
        internal System.Windows.Forms.GroupBox GroupBox2;
        internal VelnoMex.Component.Textbox_rng tbRng;
        internal System.Windows.Forms.Button btnExit;
        private System.Windows.Forms.PictureBox pictureBox1;
        private System.Windows.Forms.GroupBox gbOptions;
        private System.Windows.Forms.CheckBox ckOnlyAns;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.GroupBox groupBox5;
        private System.Windows.Forms.ToolTip toolTip1;
        private System.Windows.Forms.GroupBox groupBox1;
        private VelnoMex.Component.CheckComboBox checkComboBox1;
        private VelnoMex.Component.SplitButton splitButton1;
        private System.Windows.Forms.Button button1;
        private System.Windows.Forms.TextBox tbRng2;
    }
}
