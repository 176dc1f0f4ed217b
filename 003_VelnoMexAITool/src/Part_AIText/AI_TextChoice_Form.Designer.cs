using VelnoMex.Component;

namespace VelnoMex.AITool.Part_AIText
{
    partial class AI_TextChoice_Form
    {
        private System.ComponentModel.IContainer components = null;

        protected override void Dispose(bool disposing)
        {
            if (disposing && components != null)
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows 窗体设计器生成的代码

        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle1 = new System.Windows.Forms.DataGridViewCellStyle();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(AI_TextChoice_Form));
            this.gbPreview = new System.Windows.Forms.GroupBox();
            this.pictureBox1 = new System.Windows.Forms.PictureBox();
            this.dgv = new System.Windows.Forms.DataGridView();
            this.GroupBox2 = new System.Windows.Forms.GroupBox();
            this.lblAns = new System.Windows.Forms.Label();
            this.lblQue = new System.Windows.Forms.Label();
            this.label3 = new System.Windows.Forms.Label();
            this.PictureInfo1 = new VelnoMex.Component.PictureInfo();
            this.tbRngAnswer = new VelnoMex.Component.Textbox_rng();
            this.label2 = new System.Windows.Forms.Label();
            this.label1 = new System.Windows.Forms.Label();
            this.tbRngQuestion = new VelnoMex.Component.Textbox_rng();
            this.btnExit = new System.Windows.Forms.Button();
            this.label4 = new System.Windows.Forms.Label();
            this.groupBox5 = new System.Windows.Forms.GroupBox();
            this.checkComboBox1 = new VelnoMex.Component.CheckComboBox();
            this.toolTip1 = new System.Windows.Forms.ToolTip(this.components);
            this.splitButton1 = new VelnoMex.Component.SplitButton();
            this.gbPreview.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.dgv)).BeginInit();
            this.GroupBox2.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.PictureInfo1)).BeginInit();
            this.groupBox5.SuspendLayout();
            this.SuspendLayout();
            // 
            // gbPreview
            // 
            this.gbPreview.Controls.Add(this.pictureBox1);
            this.gbPreview.Controls.Add(this.dgv);
            this.gbPreview.Location = new System.Drawing.Point(364, 14);
            this.gbPreview.Margin = new System.Windows.Forms.Padding(3, 2, 3, 2);
            this.gbPreview.Name = "gbPreview";
            this.gbPreview.Padding = new System.Windows.Forms.Padding(3, 2, 3, 2);
            this.gbPreview.Size = new System.Drawing.Size(402, 530);
            this.gbPreview.TabIndex = 55;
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
            this.GroupBox2.Controls.Add(this.lblAns);
            this.GroupBox2.Controls.Add(this.lblQue);
            this.GroupBox2.Controls.Add(this.label3);
            this.GroupBox2.Controls.Add(this.PictureInfo1);
            this.GroupBox2.Controls.Add(this.tbRngAnswer);
            this.GroupBox2.Controls.Add(this.label2);
            this.GroupBox2.Controls.Add(this.label1);
            this.GroupBox2.Controls.Add(this.tbRngQuestion);
            this.GroupBox2.Location = new System.Drawing.Point(20, 14);
            this.GroupBox2.Margin = new System.Windows.Forms.Padding(4);
            this.GroupBox2.Name = "GroupBox2";
            this.GroupBox2.Padding = new System.Windows.Forms.Padding(4);
            this.GroupBox2.Size = new System.Drawing.Size(328, 224);
            this.GroupBox2.TabIndex = 53;
            this.GroupBox2.TabStop = false;
            this.GroupBox2.Text = "区域";
            // 
            // lblAns
            // 
            this.lblAns.AutoSize = true;
            this.lblAns.ForeColor = System.Drawing.Color.DarkRed;
            this.lblAns.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.lblAns.Location = new System.Drawing.Point(110, 150);
            this.lblAns.Margin = new System.Windows.Forms.Padding(4, 0, 4, 0);
            this.lblAns.Name = "lblAns";
            this.lblAns.Size = new System.Drawing.Size(143, 15);
            this.lblAns.TabIndex = 23;
            this.lblAns.Text = "有效区域行数： 0行";
            // 
            // lblQue
            // 
            this.lblQue.AutoSize = true;
            this.lblQue.ForeColor = System.Drawing.Color.DarkRed;
            this.lblQue.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.lblQue.Location = new System.Drawing.Point(110, 71);
            this.lblQue.Margin = new System.Windows.Forms.Padding(4, 0, 4, 0);
            this.lblQue.Name = "lblQue";
            this.lblQue.Size = new System.Drawing.Size(143, 15);
            this.lblQue.TabIndex = 22;
            this.lblQue.Text = "有效区域行数： 0行";
            // 
            // label3
            // 
            this.label3.AutoSize = true;
            this.label3.ForeColor = System.Drawing.Color.DarkGreen;
            this.label3.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.label3.Location = new System.Drawing.Point(62, 192);
            this.label3.Margin = new System.Windows.Forms.Padding(4, 0, 4, 0);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(157, 15);
            this.label3.TabIndex = 11;
            this.label3.Text = "两个区域的行数须一样";
            // 
            // PictureInfo1
            // 
            this.PictureInfo1.Image = ((System.Drawing.Image)(resources.GetObject("PictureInfo1.Image")));
            this.PictureInfo1.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.PictureInfo1.Location = new System.Drawing.Point(33, 189);
            this.PictureInfo1.Margin = new System.Windows.Forms.Padding(4);
            this.PictureInfo1.Name = "PictureInfo1";
            this.PictureInfo1.Size = new System.Drawing.Size(23, 19);
            this.PictureInfo1.TabIndex = 10;
            this.PictureInfo1.TabStop = false;
            // 
            // tbRngAnswer
            // 
            this.tbRngAnswer.AddressStyle = VelnoMex.Component.RangeAddressStyle.Absolute;
            this.tbRngAnswer.AllowOneCell = false;
            this.tbRngAnswer.Font = new System.Drawing.Font("宋体", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.tbRngAnswer.Location = new System.Drawing.Point(108, 118);
            this.tbRngAnswer.Margin = new System.Windows.Forms.Padding(4);
            this.tbRngAnswer.Name = "tbRngAnswer";
            this.tbRngAnswer.Prompt = "选择单元格";
            this.tbRngAnswer.Size = new System.Drawing.Size(196, 26);
            this.tbRngAnswer.TabIndex = 3;
            this.tbRngAnswer.Title = "在Excel中选取";
            this.tbRngAnswer.RangeChanged += new VelnoMex.Component.Textbox_rng.RangeChangedEventHandler(this.tbRngAnswer_RangeChanged);
            // 
            // label2
            // 
            this.label2.AutoSize = true;
            this.label2.Location = new System.Drawing.Point(19, 123);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(82, 15);
            this.label2.TabIndex = 2;
            this.label2.Text = "答案区域：";
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Location = new System.Drawing.Point(19, 45);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(82, 15);
            this.label1.TabIndex = 1;
            this.label1.Text = "问题区域：";
            // 
            // tbRngQuestion
            // 
            this.tbRngQuestion.AddressStyle = VelnoMex.Component.RangeAddressStyle.Absolute;
            this.tbRngQuestion.AllowOneCell = false;
            this.tbRngQuestion.Font = new System.Drawing.Font("宋体", 9F);
            this.tbRngQuestion.Location = new System.Drawing.Point(109, 40);
            this.tbRngQuestion.Margin = new System.Windows.Forms.Padding(5);
            this.tbRngQuestion.Name = "tbRngQuestion";
            this.tbRngQuestion.Prompt = "选择单元格";
            this.tbRngQuestion.Size = new System.Drawing.Size(195, 26);
            this.tbRngQuestion.TabIndex = 0;
            this.tbRngQuestion.Title = "在Excel中选取";
            this.tbRngQuestion.RangeChanged += new VelnoMex.Component.Textbox_rng.RangeChangedEventHandler(this.tbRngQuestion_RangeChanged);
            // 
            // btnExit
            // 
            this.btnExit.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.btnExit.Location = new System.Drawing.Point(250, 504);
            this.btnExit.Margin = new System.Windows.Forms.Padding(4);
            this.btnExit.Name = "btnExit";
            this.btnExit.Size = new System.Drawing.Size(100, 38);
            this.btnExit.TabIndex = 54;
            this.btnExit.Text = "退出";
            this.btnExit.UseVisualStyleBackColor = true;
            this.btnExit.Click += new System.EventHandler(this.BtnExit_Click);
            // 
            // label4
            // 
            this.label4.AutoSize = true;
            this.label4.ForeColor = System.Drawing.Color.DarkRed;
            this.label4.Location = new System.Drawing.Point(19, 462);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(248, 15);
            this.label4.TabIndex = 56;
            this.label4.Text = "声明：隐私数据请勿使用此AI功能。";
            // 
            // groupBox5
            // 
            this.groupBox5.Controls.Add(this.checkComboBox1);
            this.groupBox5.Location = new System.Drawing.Point(20, 280);
            this.groupBox5.Name = "groupBox5";
            this.groupBox5.Size = new System.Drawing.Size(328, 92);
            this.groupBox5.TabIndex = 57;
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
            // splitButton1
            // 
            this.splitButton1.AutoSize = true;
            this.splitButton1.ItemHeightFactor = 1D;
            this.splitButton1.Location = new System.Drawing.Point(22, 504);
            this.splitButton1.Name = "splitButton1";
            this.splitButton1.ShowMenu = false;
            this.splitButton1.Size = new System.Drawing.Size(100, 38);
            this.splitButton1.SplitMenuStrip = null;
            this.splitButton1.TabIndex = 58;
            this.splitButton1.Text = "预览";
            this.splitButton1.UseVisualStyleBackColor = true;
            this.splitButton1.Click += new System.EventHandler(this.splitButton1_Click);
            // 
            // AI_TextChoice_Form
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(8F, 15F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(784, 561);
            this.Controls.Add(this.splitButton1);
            this.Controls.Add(this.groupBox5);
            this.Controls.Add(this.label4);
            this.Controls.Add(this.gbPreview);
            this.Controls.Add(this.GroupBox2);
            this.Controls.Add(this.btnExit);
            this.Name = "AI_TextChoice_Form";
            this.Text = "AI选择题";
            this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.AI_TextChoice_Form_FormClosing);
            this.Load += new System.EventHandler(this.AI_TextChoice_Form_Load);
            this.gbPreview.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.dgv)).EndInit();
            this.GroupBox2.ResumeLayout(false);
            this.GroupBox2.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.PictureInfo1)).EndInit();
            this.groupBox5.ResumeLayout(false);
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        #endregion

        internal System.Windows.Forms.GroupBox gbPreview;
        internal System.Windows.Forms.DataGridView dgv;
        internal System.Windows.Forms.GroupBox GroupBox2;
        internal VelnoMex.Component.Textbox_rng tbRngQuestion;
        internal System.Windows.Forms.Button btnExit;
        private VelnoMex.Component.Textbox_rng tbRngAnswer;
        private System.Windows.Forms.Label label2;
        private System.Windows.Forms.Label label1;
        internal System.Windows.Forms.Label label3;
        internal VelnoMex.Component.PictureInfo PictureInfo1;
        internal System.Windows.Forms.Label lblAns;
        internal System.Windows.Forms.Label lblQue;
        private System.Windows.Forms.PictureBox pictureBox1;
        private System.Windows.Forms.Label label4;
        private System.Windows.Forms.GroupBox groupBox5;
        private VelnoMex.Component.CheckComboBox checkComboBox1;
        private System.Windows.Forms.ToolTip toolTip1;
        private VelnoMex.Component.SplitButton splitButton1;
    }
}
