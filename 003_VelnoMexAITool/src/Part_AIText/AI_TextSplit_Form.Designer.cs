using VelnoMex.Component;

namespace VelnoMex.AITool.Part_AIText
{
    partial class AI_TextSplit_Form
    {
        /// <summary>
        /// 必需的設計器變數。
        /// </summary>
        private System.ComponentModel.IContainer components = null;
        internal System.Windows.Forms.GroupBox gbPreview;
        internal System.Windows.Forms.DataGridView dgv;
        internal System.Windows.Forms.GroupBox GroupBox2;
        internal Textbox_rng tbRng;
        internal System.Windows.Forms.Button btnExit;
        private System.Windows.Forms.GroupBox groupBox3;
        private System.Windows.Forms.RichTextBox rtbRule;
        private System.Windows.Forms.PictureBox pictureBox1;
        private System.Windows.Forms.Label label4;
        private System.Windows.Forms.GroupBox groupBox5;
        private CheckComboBox checkComboBox1;
        private System.Windows.Forms.ToolTip toolTip1;
        private SplitButton splitButton1;

        /// <summary>
        /// 清除任何使用中的資源。
        /// </summary>
        /// <param name="disposing">如果應該處置 Managed 資源則為 true，否則為 false。</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows Form 設計器產生的程式碼

        /// <summary>
        /// 此為設計工具支援所需的方法 - 請勿使用程式碼編輯器修改
        /// 這個方法的內容。
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle1 = new System.Windows.Forms.DataGridViewCellStyle();
            this.gbPreview = new System.Windows.Forms.GroupBox();
            this.pictureBox1 = new System.Windows.Forms.PictureBox();
            this.dgv = new System.Windows.Forms.DataGridView();
            this.GroupBox2 = new System.Windows.Forms.GroupBox();
            this.tbRng = new VelnoMex.Component.Textbox_rng();
            this.btnExit = new System.Windows.Forms.Button();
            this.groupBox3 = new System.Windows.Forms.GroupBox();
            this.rtbRule = new System.Windows.Forms.RichTextBox();
            this.label4 = new System.Windows.Forms.Label();
            this.groupBox5 = new System.Windows.Forms.GroupBox();
            this.checkComboBox1 = new VelnoMex.Component.CheckComboBox();
            this.toolTip1 = new System.Windows.Forms.ToolTip(this.components);
            this.splitButton1 = new VelnoMex.Component.SplitButton();
            this.button1 = new System.Windows.Forms.Button();
            this.gbPreview.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.dgv)).BeginInit();
            this.GroupBox2.SuspendLayout();
            this.groupBox3.SuspendLayout();
            this.groupBox5.SuspendLayout();
            this.SuspendLayout();
            // 
            // gbPreview
            // 
            this.gbPreview.Controls.Add(this.pictureBox1);
            this.gbPreview.Controls.Add(this.dgv);
            this.gbPreview.Location = new System.Drawing.Point(366, 15);
            this.gbPreview.Margin = new System.Windows.Forms.Padding(3, 2, 3, 2);
            this.gbPreview.Name = "gbPreview";
            this.gbPreview.Padding = new System.Windows.Forms.Padding(3, 2, 3, 2);
            this.gbPreview.Size = new System.Drawing.Size(402, 488);
            this.gbPreview.TabIndex = 50;
            this.gbPreview.TabStop = false;
            this.gbPreview.Text = "预览";
            // 
            // pictureBox1
            // 
            this.pictureBox1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pictureBox1.Location = new System.Drawing.Point(3, 20);
            this.pictureBox1.Name = "pictureBox1";
            this.pictureBox1.Size = new System.Drawing.Size(396, 466);
            this.pictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom;
            this.pictureBox1.TabIndex = 66;
            this.pictureBox1.TabStop = false;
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
            this.dgv.Size = new System.Drawing.Size(396, 466);
            this.dgv.TabIndex = 65;
            // 
            // GroupBox2
            // 
            this.GroupBox2.Controls.Add(this.tbRng);
            this.GroupBox2.Location = new System.Drawing.Point(20, 15);
            this.GroupBox2.Margin = new System.Windows.Forms.Padding(4);
            this.GroupBox2.Name = "GroupBox2";
            this.GroupBox2.Padding = new System.Windows.Forms.Padding(4);
            this.GroupBox2.Size = new System.Drawing.Size(328, 124);
            this.GroupBox2.TabIndex = 48;
            this.GroupBox2.TabStop = false;
            this.GroupBox2.Text = "区域";
            // 
            // tbRng
            // 
            this.tbRng.AddressStyle = VelnoMex.Component.RangeAddressStyle.Absolute;
            this.tbRng.AllowOneCell = false;
            this.tbRng.Font = new System.Drawing.Font("宋体", 9F);
            this.tbRng.Location = new System.Drawing.Point(26, 41);
            this.tbRng.Margin = new System.Windows.Forms.Padding(5);
            this.tbRng.Name = "tbRng";
            this.tbRng.Prompt = "选择单元格";
            this.tbRng.Size = new System.Drawing.Size(276, 26);
            this.tbRng.TabIndex = 0;
            this.tbRng.Title = "在Excel中选取";
            this.tbRng.RangeChanged += new VelnoMex.Component.Textbox_rng.RangeChangedEventHandler(this.TbRng_RangeChanged);
            // 
            // btnExit
            // 
            this.btnExit.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.btnExit.Location = new System.Drawing.Point(251, 465);
            this.btnExit.Margin = new System.Windows.Forms.Padding(4);
            this.btnExit.Name = "btnExit";
            this.btnExit.Size = new System.Drawing.Size(100, 38);
            this.btnExit.TabIndex = 49;
            this.btnExit.Text = "退出";
            this.btnExit.UseVisualStyleBackColor = true;
            this.btnExit.Click += new System.EventHandler(this.BtnExit_Click);
            // 
            // groupBox3
            // 
            this.groupBox3.Controls.Add(this.button1);
            this.groupBox3.Controls.Add(this.rtbRule);
            this.groupBox3.Location = new System.Drawing.Point(20, 155);
            this.groupBox3.Name = "groupBox3";
            this.groupBox3.Size = new System.Drawing.Size(327, 114);
            this.groupBox3.TabIndex = 51;
            this.groupBox3.TabStop = false;
            this.groupBox3.Text = "拆分规则";
            // 
            // rtbRule
            // 
            this.rtbRule.Location = new System.Drawing.Point(26, 24);
            this.rtbRule.Name = "rtbRule";
            this.rtbRule.Size = new System.Drawing.Size(268, 84);
            this.rtbRule.TabIndex = 0;
            this.rtbRule.Text = "";
            this.rtbRule.TextChanged += new System.EventHandler(this.RtbRule_TextChanged);
            // 
            // label4
            // 
            this.label4.AutoSize = true;
            this.label4.ForeColor = System.Drawing.Color.DarkRed;
            this.label4.Location = new System.Drawing.Point(28, 432);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(248, 15);
            this.label4.TabIndex = 57;
            this.label4.Text = "声明：隐私数据请勿使用此AI功能。";
            // 
            // groupBox5
            // 
            this.groupBox5.Controls.Add(this.checkComboBox1);
            this.groupBox5.Location = new System.Drawing.Point(20, 287);
            this.groupBox5.Name = "groupBox5";
            this.groupBox5.Size = new System.Drawing.Size(327, 73);
            this.groupBox5.TabIndex = 58;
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
            this.checkComboBox1.Location = new System.Drawing.Point(26, 30);
            this.checkComboBox1.Name = "checkComboBox1";
            this.checkComboBox1.Size = new System.Drawing.Size(276, 26);
            this.checkComboBox1.TabIndex = 2;
            // 
            // splitButton1
            // 
            this.splitButton1.AutoSize = true;
            this.splitButton1.ItemHeightFactor = 1D;
            this.splitButton1.Location = new System.Drawing.Point(20, 465);
            this.splitButton1.Name = "splitButton1";
            this.splitButton1.ShowMenu = false;
            this.splitButton1.Size = new System.Drawing.Size(100, 38);
            this.splitButton1.SplitMenuStrip = null;
            this.splitButton1.TabIndex = 59;
            this.splitButton1.Text = "预览";
            this.splitButton1.UseVisualStyleBackColor = true;
            this.splitButton1.Click += new System.EventHandler(this.splitButton1_Click);
            // 
            // button1
            // 
            this.button1.Location = new System.Drawing.Point(296, 24);
            this.button1.Name = "button1";
            this.button1.Size = new System.Drawing.Size(27, 27);
            this.button1.TabIndex = 60;
            this.button1.Text = "+";
            this.button1.UseVisualStyleBackColor = true;
            this.button1.Click += new System.EventHandler(this.button1_Click);
            // 
            // AI_TextSplit_Form
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(8F, 15F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(786, 523);
            this.Controls.Add(this.splitButton1);
            this.Controls.Add(this.groupBox5);
            this.Controls.Add(this.label4);
            this.Controls.Add(this.groupBox3);
            this.Controls.Add(this.gbPreview);
            this.Controls.Add(this.GroupBox2);
            this.Controls.Add(this.btnExit);
            this.Name = "AI_TextSplit_Form";
            this.Text = "AI拆分";
            this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.AI_TextSplit_Form_FormClosing);
            this.Load += new System.EventHandler(this.AI_TextSplit_Form_Load);
            this.gbPreview.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.dgv)).EndInit();
            this.GroupBox2.ResumeLayout(false);
            this.groupBox3.ResumeLayout(false);
            this.groupBox5.ResumeLayout(false);
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        private System.Windows.Forms.Button button1;
    }
}
