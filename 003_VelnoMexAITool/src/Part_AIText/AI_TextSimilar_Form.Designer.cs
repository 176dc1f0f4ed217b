namespace VelnoMex.AITool.Part_AIText
{
    partial class AI_TextSimilar_Form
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
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(AI_TextSimilar_Form));
            this.gbPreview = new System.Windows.Forms.GroupBox();
            this.pictureBox1 = new System.Windows.Forms.PictureBox();
            this.dgv = new System.Windows.Forms.DataGridView();
            this.GroupBox2 = new System.Windows.Forms.GroupBox();
            this.label1 = new System.Windows.Forms.Label();
            this.pictureInfo1 = new VelnoMex.Component.PictureInfo();
            this.tbRngTar = new VelnoMex.Component.Textbox_rng();
            this.btnExit = new System.Windows.Forms.Button();
            this.groupBox3 = new System.Windows.Forms.GroupBox();
            this.label2 = new System.Windows.Forms.Label();
            this.pictureInfo2 = new VelnoMex.Component.PictureInfo();
            this.tbRngFind = new VelnoMex.Component.Textbox_rng();
            this.label4 = new System.Windows.Forms.Label();
            this.groupBox5 = new System.Windows.Forms.GroupBox();
            this.checkComboBox1 = new VelnoMex.Component.CheckComboBox();
            this.toolTip1 = new System.Windows.Forms.ToolTip(this.components);
            this.splitButton1 = new VelnoMex.Component.SplitButton();
            this.gbPreview.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.dgv)).BeginInit();
            this.GroupBox2.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.pictureInfo1)).BeginInit();
            this.groupBox3.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.pictureInfo2)).BeginInit();
            this.groupBox5.SuspendLayout();
            this.SuspendLayout();
            // 
            // gbPreview
            // 
            this.gbPreview.Controls.Add(this.pictureBox1);
            this.gbPreview.Controls.Add(this.dgv);
            this.gbPreview.Location = new System.Drawing.Point(376, 9);
            this.gbPreview.Margin = new System.Windows.Forms.Padding(3, 2, 3, 2);
            this.gbPreview.Name = "gbPreview";
            this.gbPreview.Padding = new System.Windows.Forms.Padding(3, 2, 3, 2);
            this.gbPreview.Size = new System.Drawing.Size(402, 530);
            this.gbPreview.TabIndex = 50;
            this.gbPreview.TabStop = false;
            this.gbPreview.Text = "预览";
            // 
            // pictureBox1
            // 
            this.pictureBox1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pictureBox1.Location = new System.Drawing.Point(3, 20);
            this.pictureBox1.Name = "pictureBox1";
            this.pictureBox1.Size = new System.Drawing.Size(396, 508);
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
            this.dgv.Size = new System.Drawing.Size(396, 508);
            this.dgv.TabIndex = 65;
            // 
            // GroupBox2
            // 
            this.GroupBox2.Controls.Add(this.label1);
            this.GroupBox2.Controls.Add(this.pictureInfo1);
            this.GroupBox2.Controls.Add(this.tbRngTar);
            this.GroupBox2.Location = new System.Drawing.Point(20, 16);
            this.GroupBox2.Margin = new System.Windows.Forms.Padding(4);
            this.GroupBox2.Name = "GroupBox2";
            this.GroupBox2.Padding = new System.Windows.Forms.Padding(4);
            this.GroupBox2.Size = new System.Drawing.Size(345, 124);
            this.GroupBox2.TabIndex = 48;
            this.GroupBox2.TabStop = false;
            this.GroupBox2.Text = "目标文本";
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.ForeColor = System.Drawing.Color.DarkGreen;
            this.label1.Location = new System.Drawing.Point(57, 84);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(271, 15);
            this.label1.TabIndex = 2;
            this.label1.Text = "找出与此最相似文本，最多100个单元格";
            // 
            // pictureInfo1
            // 
            this.pictureInfo1.Image = ((System.Drawing.Image)(resources.GetObject("pictureInfo1.Image")));
            this.pictureInfo1.Location = new System.Drawing.Point(30, 81);
            this.pictureInfo1.Name = "pictureInfo1";
            this.pictureInfo1.Size = new System.Drawing.Size(22, 19);
            this.pictureInfo1.TabIndex = 1;
            this.pictureInfo1.TabStop = false;
            // 
            // tbRngTar
            // 
            this.tbRngTar.AddressStyle = default(VelnoMex.Component.RangeAddressStyle);
            this.tbRngTar.AllowOneCell = false;
            this.tbRngTar.Font = new System.Drawing.Font("宋体", 9F);
            this.tbRngTar.Location = new System.Drawing.Point(30, 37);
            this.tbRngTar.Margin = new System.Windows.Forms.Padding(5);
            this.tbRngTar.Name = "tbRngTar";
            this.tbRngTar.Prompt = "选择单元格";
            this.tbRngTar.Size = new System.Drawing.Size(267, 26);
            this.tbRngTar.TabIndex = 0;
            this.tbRngTar.Title = "在Excel中选取";
            this.tbRngTar.RangeChanged += new VelnoMex.Component.Textbox_rng.RangeChangedEventHandler(this.TbRngTar_RangeChanged);
            // 
            // btnExit
            // 
            this.btnExit.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.btnExit.Location = new System.Drawing.Point(260, 499);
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
            this.groupBox3.Controls.Add(this.label2);
            this.groupBox3.Controls.Add(this.pictureInfo2);
            this.groupBox3.Controls.Add(this.tbRngFind);
            this.groupBox3.Location = new System.Drawing.Point(20, 157);
            this.groupBox3.Margin = new System.Windows.Forms.Padding(4);
            this.groupBox3.Name = "groupBox3";
            this.groupBox3.Padding = new System.Windows.Forms.Padding(4);
            this.groupBox3.Size = new System.Drawing.Size(345, 124);
            this.groupBox3.TabIndex = 51;
            this.groupBox3.TabStop = false;
            this.groupBox3.Text = "查找区域";
            // 
            // label2
            // 
            this.label2.AutoSize = true;
            this.label2.ForeColor = System.Drawing.Color.DarkGreen;
            this.label2.Location = new System.Drawing.Point(57, 88);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(234, 15);
            this.label2.TabIndex = 2;
            this.label2.Text = "在此区域查找，最多1000个单元格";
            // 
            // pictureInfo2
            // 
            this.pictureInfo2.Image = ((System.Drawing.Image)(resources.GetObject("pictureInfo2.Image")));
            this.pictureInfo2.Location = new System.Drawing.Point(30, 85);
            this.pictureInfo2.Name = "pictureInfo2";
            this.pictureInfo2.Size = new System.Drawing.Size(22, 19);
            this.pictureInfo2.TabIndex = 1;
            this.pictureInfo2.TabStop = false;
            // 
            // tbRngFind
            // 
            this.tbRngFind.AddressStyle = default(VelnoMex.Component.RangeAddressStyle);
            this.tbRngFind.AllowOneCell = false;
            this.tbRngFind.Font = new System.Drawing.Font("宋体", 9F);
            this.tbRngFind.Location = new System.Drawing.Point(30, 38);
            this.tbRngFind.Margin = new System.Windows.Forms.Padding(5);
            this.tbRngFind.Name = "tbRngFind";
            this.tbRngFind.Prompt = "选择单元格";
            this.tbRngFind.Size = new System.Drawing.Size(267, 26);
            this.tbRngFind.TabIndex = 0;
            this.tbRngFind.Title = "在Excel中选取";
            this.tbRngFind.RangeChanged += new VelnoMex.Component.Textbox_rng.RangeChangedEventHandler(this.TbRngFind_RangeChanged);
            // 
            // label4
            // 
            this.label4.AutoSize = true;
            this.label4.ForeColor = System.Drawing.Color.DarkRed;
            this.label4.Location = new System.Drawing.Point(30, 465);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(248, 15);
            this.label4.TabIndex = 57;
            this.label4.Text = "声明：隐私数据请勿使用此AI功能。";
            // 
            // groupBox5
            // 
            this.groupBox5.Controls.Add(this.checkComboBox1);
            this.groupBox5.Location = new System.Drawing.Point(20, 298);
            this.groupBox5.Name = "groupBox5";
            this.groupBox5.Size = new System.Drawing.Size(345, 92);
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
            this.checkComboBox1.Location = new System.Drawing.Point(28, 30);
            this.checkComboBox1.Name = "checkComboBox1";
            this.checkComboBox1.Size = new System.Drawing.Size(288, 26);
            this.checkComboBox1.TabIndex = 2;
            // 
            // splitButton1
            // 
            this.splitButton1.AutoSize = true;
            this.splitButton1.ItemHeightFactor = 1D;
            this.splitButton1.Location = new System.Drawing.Point(20, 499);
            this.splitButton1.Name = "splitButton1";
            this.splitButton1.ShowMenu = false;
            this.splitButton1.Size = new System.Drawing.Size(100, 38);
            this.splitButton1.SplitMenuStrip = null;
            this.splitButton1.TabIndex = 59;
            this.splitButton1.Text = "预览";
            this.splitButton1.UseVisualStyleBackColor = true;
            this.splitButton1.Click += new System.EventHandler(this.splitButton1_Click);
            // 
            // AI_TextSimilar_Form
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(8F, 15F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(793, 557);
            this.Controls.Add(this.splitButton1);
            this.Controls.Add(this.groupBox5);
            this.Controls.Add(this.label4);
            this.Controls.Add(this.groupBox3);
            this.Controls.Add(this.gbPreview);
            this.Controls.Add(this.GroupBox2);
            this.Controls.Add(this.btnExit);
            this.Name = "AI_TextSimilar_Form";
            this.Text = "AI找相似文本";
            this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.AI_TextSimilar_Form_FormClosing);
            this.Load += new System.EventHandler(this.AI_TextSimilar_Form_Load);
            this.gbPreview.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.dgv)).EndInit();
            this.GroupBox2.ResumeLayout(false);
            this.GroupBox2.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.pictureInfo1)).EndInit();
            this.groupBox3.ResumeLayout(false);
            this.groupBox3.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.pictureInfo2)).EndInit();
            this.groupBox5.ResumeLayout(false);
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        #endregion

        internal System.Windows.Forms.GroupBox gbPreview;
        internal System.Windows.Forms.DataGridView dgv;
        internal System.Windows.Forms.GroupBox GroupBox2;
        internal VelnoMex.Component.Textbox_rng tbRngTar;
        internal System.Windows.Forms.Button btnExit;
        private VelnoMex.Component.PictureInfo pictureInfo1;
        private System.Windows.Forms.Label label1;
        internal System.Windows.Forms.GroupBox groupBox3;
        private System.Windows.Forms.Label label2;
        private VelnoMex.Component.PictureInfo pictureInfo2;
        internal VelnoMex.Component.Textbox_rng tbRngFind;
        private System.Windows.Forms.PictureBox pictureBox1;
        private System.Windows.Forms.Label label4;
        private System.Windows.Forms.GroupBox groupBox5;
        private VelnoMex.Component.CheckComboBox checkComboBox1;
        private System.Windows.Forms.ToolTip toolTip1;
        private VelnoMex.Component.SplitButton splitButton1;
    }
}
