namespace VelnoMex.AITool.Part_AIText
{
    partial class AI_TextTranslate_Form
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

        #region Windows Form Designer generated code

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
            this.GroupBox3 = new System.Windows.Forms.GroupBox();
            this.bubblePanel1 = new VelnoMex.AITool.Controls.BubblePanel();
            this.btnAddType = new System.Windows.Forms.Button();
            this.groupBox4 = new System.Windows.Forms.GroupBox();
            this.rtbLan = new System.Windows.Forms.RichTextBox();
            this.groupBox5 = new System.Windows.Forms.GroupBox();
            this.checkComboBox1 = new VelnoMex.Component.CheckComboBox();
            this.toolTip1 = new System.Windows.Forms.ToolTip(this.components);
            this.splitButton1 = new VelnoMex.Component.SplitButton();
            this.gbPreview.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.dgv)).BeginInit();
            this.GroupBox2.SuspendLayout();
            this.GroupBox3.SuspendLayout();
            this.groupBox4.SuspendLayout();
            this.groupBox5.SuspendLayout();
            this.SuspendLayout();
            // 
            // gbPreview
            // 
            this.gbPreview.Controls.Add(this.pictureBox1);
            this.gbPreview.Controls.Add(this.dgv);
            this.gbPreview.Location = new System.Drawing.Point(385, 13);
            this.gbPreview.Margin = new System.Windows.Forms.Padding(3, 2, 3, 2);
            this.gbPreview.Name = "gbPreview";
            this.gbPreview.Padding = new System.Windows.Forms.Padding(3, 2, 3, 2);
            this.gbPreview.Size = new System.Drawing.Size(367, 448);
            this.gbPreview.TabIndex = 41;
            this.gbPreview.TabStop = false;
            this.gbPreview.Text = "预览";
            // 
            // pictureBox1
            // 
            this.pictureBox1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pictureBox1.Location = new System.Drawing.Point(3, 20);
            this.pictureBox1.Name = "pictureBox1";
            this.pictureBox1.Size = new System.Drawing.Size(361, 426);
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
            this.dgv.Size = new System.Drawing.Size(361, 426);
            this.dgv.TabIndex = 65;
            // 
            // GroupBox2
            // 
            this.GroupBox2.Controls.Add(this.tbRng);
            this.GroupBox2.Location = new System.Drawing.Point(20, 13);
            this.GroupBox2.Margin = new System.Windows.Forms.Padding(4);
            this.GroupBox2.Name = "GroupBox2";
            this.GroupBox2.Padding = new System.Windows.Forms.Padding(4);
            this.GroupBox2.Size = new System.Drawing.Size(352, 101);
            this.GroupBox2.TabIndex = 38;
            this.GroupBox2.TabStop = false;
            this.GroupBox2.Text = "选区";
            // 
            // tbRng
            // 
            this.tbRng.AddressStyle = default(VelnoMex.Component.RangeAddressStyle);
            this.tbRng.AllowOneCell = false;
            this.tbRng.Font = new System.Drawing.Font("宋体", 9F);
            this.tbRng.Location = new System.Drawing.Point(13, 37);
            this.tbRng.Margin = new System.Windows.Forms.Padding(5);
            this.tbRng.Name = "tbRng";
            this.tbRng.Prompt = "选择单元格";
            this.tbRng.Size = new System.Drawing.Size(324, 26);
            this.tbRng.TabIndex = 0;
            this.tbRng.Title = "在Excel中选取";
            this.tbRng.RangeChanged += new VelnoMex.Component.Textbox_rng.RangeChangedEventHandler(this.TbRng_RangeChanged);
            // 
            // btnExit
            // 
            this.btnExit.BackColor = System.Drawing.SystemColors.ButtonHighlight;
            this.btnExit.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.btnExit.Location = new System.Drawing.Point(273, 488);
            this.btnExit.Margin = new System.Windows.Forms.Padding(4);
            this.btnExit.Name = "btnExit";
            this.btnExit.Size = new System.Drawing.Size(100, 38);
            this.btnExit.TabIndex = 39;
            this.btnExit.Text = "退出";
            this.btnExit.UseVisualStyleBackColor = false;
            this.btnExit.Click += new System.EventHandler(this.BtnExit_Click);
            // 
            // GroupBox3
            // 
            this.GroupBox3.Controls.Add(this.bubblePanel1);
            this.GroupBox3.Controls.Add(this.btnAddType);
            this.GroupBox3.Location = new System.Drawing.Point(20, 134);
            this.GroupBox3.Margin = new System.Windows.Forms.Padding(4);
            this.GroupBox3.Name = "GroupBox3";
            this.GroupBox3.Padding = new System.Windows.Forms.Padding(4);
            this.GroupBox3.Size = new System.Drawing.Size(352, 163);
            this.GroupBox3.TabIndex = 40;
            this.GroupBox3.TabStop = false;
            this.GroupBox3.Text = "翻译为";
            // 
            // bubblePanel1
            // 
            this.bubblePanel1.BubbleClickHandler = null;
            this.bubblePanel1.DesignerItems.AddRange(new string[] {
            "英语",
            "简体中文",
            "法语",
            "俄语",
            "德语",
            "西班牙语",
            "葡萄牙语",
            "日语",
            "韩语"});
            this.bubblePanel1.Location = new System.Drawing.Point(12, 20);
            this.bubblePanel1.Name = "bubblePanel1";
            this.bubblePanel1.Size = new System.Drawing.Size(295, 131);
            this.bubblePanel1.TabIndex = 67;
            // 
            // btnAddType
            // 
            this.btnAddType.Location = new System.Drawing.Point(313, 67);
            this.btnAddType.Name = "btnAddType";
            this.btnAddType.Size = new System.Drawing.Size(25, 27);
            this.btnAddType.TabIndex = 8;
            this.btnAddType.Text = "+";
            this.btnAddType.UseVisualStyleBackColor = true;
            this.btnAddType.Click += new System.EventHandler(this.btnAddType_Click);
            // 
            // groupBox4
            // 
            this.groupBox4.Controls.Add(this.rtbLan);
            this.groupBox4.Location = new System.Drawing.Point(20, 317);
            this.groupBox4.Name = "groupBox4";
            this.groupBox4.Size = new System.Drawing.Size(352, 94);
            this.groupBox4.TabIndex = 42;
            this.groupBox4.TabStop = false;
            this.groupBox4.Text = "AI提示词（自动生成，也可手动编辑）";
            // 
            // rtbLan
            // 
            this.rtbLan.Location = new System.Drawing.Point(13, 28);
            this.rtbLan.Name = "rtbLan";
            this.rtbLan.Size = new System.Drawing.Size(324, 45);
            this.rtbLan.TabIndex = 37;
            this.rtbLan.Text = "";
            this.rtbLan.TextChanged += new System.EventHandler(this.RtbLan_TextChanged);
            // 
            // groupBox5
            // 
            this.groupBox5.Controls.Add(this.checkComboBox1);
            this.groupBox5.Location = new System.Drawing.Point(20, 417);
            this.groupBox5.Name = "groupBox5";
            this.groupBox5.Size = new System.Drawing.Size(352, 60);
            this.groupBox5.TabIndex = 43;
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
            this.checkComboBox1.Location = new System.Drawing.Point(15, 25);
            this.checkComboBox1.Name = "checkComboBox1";
            this.checkComboBox1.Size = new System.Drawing.Size(324, 26);
            this.checkComboBox1.TabIndex = 2;
            // 
            // splitButton1
            // 
            this.splitButton1.AutoSize = true;
            this.splitButton1.ItemHeightFactor = 1D;
            this.splitButton1.Location = new System.Drawing.Point(20, 492);
            this.splitButton1.Name = "splitButton1";
            this.splitButton1.ShowMenu = false;
            this.splitButton1.Size = new System.Drawing.Size(100, 38);
            this.splitButton1.SplitMenuStrip = null;
            this.splitButton1.TabIndex = 44;
            this.splitButton1.Text = "预览";
            this.splitButton1.UseVisualStyleBackColor = true;
            this.splitButton1.Click += new System.EventHandler(this.splitButton1_Click_1);
            // 
            // AI_TextTranslate_Form
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(8F, 15F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(771, 542);
            this.Controls.Add(this.splitButton1);
            this.Controls.Add(this.groupBox5);
            this.Controls.Add(this.groupBox4);
            this.Controls.Add(this.gbPreview);
            this.Controls.Add(this.GroupBox2);
            this.Controls.Add(this.btnExit);
            this.Controls.Add(this.GroupBox3);
            this.Name = "AI_TextTranslate_Form";
            this.Text = "AI翻译";
            this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.AI_Translate_Form_FormClosing);
            this.Load += new System.EventHandler(this.AI_TextTranslate_Form_Load);
            this.gbPreview.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.dgv)).EndInit();
            this.GroupBox2.ResumeLayout(false);
            this.GroupBox3.ResumeLayout(false);
            this.groupBox4.ResumeLayout(false);
            this.groupBox5.ResumeLayout(false);
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        #endregion

        internal System.Windows.Forms.GroupBox gbPreview;
        internal System.Windows.Forms.DataGridView dgv;
        internal System.Windows.Forms.GroupBox GroupBox2;
        internal VelnoMex.Component.Textbox_rng tbRng;
        internal System.Windows.Forms.Button btnExit;
        internal System.Windows.Forms.GroupBox GroupBox3;
        private System.Windows.Forms.Button btnAddType;
        private System.Windows.Forms.GroupBox groupBox4;
        private System.Windows.Forms.RichTextBox rtbLan;
        private System.Windows.Forms.PictureBox pictureBox1;
        private System.Windows.Forms.GroupBox groupBox5;
        private VelnoMex.Component.CheckComboBox checkComboBox1;
        private System.Windows.Forms.ToolTip toolTip1;
        private VelnoMex.Component.SplitButton splitButton1;
        private VelnoMex.AITool.Controls.BubblePanel bubblePanel1;
    }
}
