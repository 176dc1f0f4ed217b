using VelnoMex.Component;
using VelnoMex.Constant;
using System;
using System.Windows.Forms;

namespace VelnoMex.AITool.Part_Analysis
{
    partial class AI_ChartReport_Form
    {
        /// <summary>
        /// 必需的设计器变量。
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// 清理所有正在使用的资源。
        /// </summary>
        /// <param name="disposing">如果应释放托管资源，为 true；否则为 false。</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows 窗体设计器生成的代码

        /// <summary>
        /// 设计器支持所需的方法 - 不要修改
        /// 使用代码编辑器修改此方法的内容。
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(AI_ChartReport_Form));
            this.tabControl1 = new System.Windows.Forms.TabControl();
            this.tabPage1 = new System.Windows.Forms.TabPage();
            this.groupBox4 = new System.Windows.Forms.GroupBox();
            this.tbRngSingleSheet = new VelnoMex.Component.Textbox_rng();
            this.ckEmbedSingle = new System.Windows.Forms.CheckBox();
            this.rdChart = new System.Windows.Forms.RadioButton();
            this.rdTxt = new System.Windows.Forms.RadioButton();
            this.groupBox3 = new System.Windows.Forms.GroupBox();
            this.rtbNeed = new System.Windows.Forms.RichTextBox();
            this.label2 = new System.Windows.Forms.Label();
            this.GroupBox2 = new System.Windows.Forms.GroupBox();
            this.label1 = new System.Windows.Forms.Label();
            this.pictureInfo1 = new VelnoMex.Component.PictureInfo();
            this.tbRng = new VelnoMex.Component.Textbox_rng();
            this.btnOk = new System.Windows.Forms.Button();
            this.btnExit = new System.Windows.Forms.Button();
            this.tabPage2 = new System.Windows.Forms.TabPage();
            this.groupBox6 = new System.Windows.Forms.GroupBox();
            this.tbRngMul = new VelnoMex.Component.Textbox_rng();
            this.ckEnbedMul = new System.Windows.Forms.CheckBox();
            this.rdChartMul = new System.Windows.Forms.RadioButton();
            this.rdTxtMul = new System.Windows.Forms.RadioButton();
            this.groupBox5 = new System.Windows.Forms.GroupBox();
            this.rtbNeedMul = new System.Windows.Forms.RichTextBox();
            this.label3 = new System.Windows.Forms.Label();
            this.gbAreaMul = new System.Windows.Forms.GroupBox();
            this.btnAddArea = new System.Windows.Forms.Button();
            this.lvArea = new System.Windows.Forms.ListView();
            this.contextMenuStrip1 = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.toolStripMenuItemDelete = new System.Windows.Forms.ToolStripMenuItem();
            this.label4 = new System.Windows.Forms.Label();
            this.pictureInfo2 = new VelnoMex.Component.PictureInfo();
            this.btnOkMul = new System.Windows.Forms.Button();
            this.btnExitMul = new System.Windows.Forms.Button();
            this.GroupBox1 = new System.Windows.Forms.GroupBox();
            this.pictureBox1 = new System.Windows.Forms.PictureBox();
            this.tabControl1.SuspendLayout();
            this.tabPage1.SuspendLayout();
            this.groupBox4.SuspendLayout();
            this.groupBox3.SuspendLayout();
            this.GroupBox2.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.pictureInfo1)).BeginInit();
            this.tabPage2.SuspendLayout();
            this.groupBox6.SuspendLayout();
            this.groupBox5.SuspendLayout();
            this.gbAreaMul.SuspendLayout();
            this.contextMenuStrip1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.pictureInfo2)).BeginInit();
            this.GroupBox1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox1)).BeginInit();
            this.SuspendLayout();
            // 
            // tabControl1
            // 
            this.tabControl1.Controls.Add(this.tabPage1);
            this.tabControl1.Controls.Add(this.tabPage2);
            this.tabControl1.Location = new System.Drawing.Point(20, 15);
            this.tabControl1.Name = "tabControl1";
            this.tabControl1.SelectedIndex = 0;
            this.tabControl1.Size = new System.Drawing.Size(408, 483);
            this.tabControl1.TabIndex = 59;
            this.tabControl1.SelectedIndexChanged += new System.EventHandler(this.tabControl1_SelectedIndexChanged);
            // 
            // tabPage1
            // 
            this.tabPage1.Controls.Add(this.groupBox4);
            this.tabPage1.Controls.Add(this.groupBox3);
            this.tabPage1.Controls.Add(this.GroupBox2);
            this.tabPage1.Controls.Add(this.btnOk);
            this.tabPage1.Controls.Add(this.btnExit);
            this.tabPage1.Location = new System.Drawing.Point(4, 25);
            this.tabPage1.Name = "tabPage1";
            this.tabPage1.Padding = new System.Windows.Forms.Padding(3);
            this.tabPage1.Size = new System.Drawing.Size(400, 454);
            this.tabPage1.TabIndex = 0;
            this.tabPage1.Text = "单表分析";
            this.tabPage1.UseVisualStyleBackColor = true;
            // 
            // groupBox4
            // 
            this.groupBox4.Controls.Add(this.tbRngSingleSheet);
            this.groupBox4.Controls.Add(this.ckEmbedSingle);
            this.groupBox4.Controls.Add(this.rdChart);
            this.groupBox4.Controls.Add(this.rdTxt);
            this.groupBox4.Location = new System.Drawing.Point(21, 303);
            this.groupBox4.Name = "groupBox4";
            this.groupBox4.Size = new System.Drawing.Size(359, 96);
            this.groupBox4.TabIndex = 56;
            this.groupBox4.TabStop = false;
            this.groupBox4.Text = "报告类型";
            // 
            // tbRngSingleSheet
            // 
            this.tbRngSingleSheet.AddressStyle = VelnoMex.Component.RangeAddressStyle.A1_Row_Column;
            this.tbRngSingleSheet.AllowOneCell = false;
            this.tbRngSingleSheet.Font = new System.Drawing.Font("宋体", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.tbRngSingleSheet.Location = new System.Drawing.Point(175, 60);
            this.tbRngSingleSheet.Margin = new System.Windows.Forms.Padding(4);
            this.tbRngSingleSheet.Name = "tbRngSingleSheet";
            this.tbRngSingleSheet.Prompt = "请选择用于嵌入报告的单元格区域";
            this.tbRngSingleSheet.Size = new System.Drawing.Size(152, 26);
            this.tbRngSingleSheet.TabIndex = 5;
            this.tbRngSingleSheet.Title = "在Excel中选取";
            this.tbRngSingleSheet.Visible = false;
            // 
            // ckEmbedSingle
            // 
            this.ckEmbedSingle.AutoSize = true;
            this.ckEmbedSingle.Location = new System.Drawing.Point(25, 65);
            this.ckEmbedSingle.Name = "ckEmbedSingle";
            this.ckEmbedSingle.Size = new System.Drawing.Size(134, 19);
            this.ckEmbedSingle.TabIndex = 2;
            this.ckEmbedSingle.Text = "报告嵌入到表格";
            this.ckEmbedSingle.UseVisualStyleBackColor = true;
            this.ckEmbedSingle.CheckedChanged += new System.EventHandler(this.checkBox1_CheckedChanged);
            // 
            // rdChart
            // 
            this.rdChart.AutoSize = true;
            this.rdChart.Location = new System.Drawing.Point(203, 28);
            this.rdChart.Name = "rdChart";
            this.rdChart.Size = new System.Drawing.Size(88, 19);
            this.rdChart.TabIndex = 1;
            this.rdChart.Text = "图表报告";
            this.rdChart.UseVisualStyleBackColor = true;
            this.rdChart.CheckedChanged += new System.EventHandler(this.rdChart_CheckedChanged);
            // 
            // rdTxt
            // 
            this.rdTxt.AutoSize = true;
            this.rdTxt.Checked = true;
            this.rdTxt.Location = new System.Drawing.Point(25, 28);
            this.rdTxt.Name = "rdTxt";
            this.rdTxt.Size = new System.Drawing.Size(88, 19);
            this.rdTxt.TabIndex = 0;
            this.rdTxt.TabStop = true;
            this.rdTxt.Text = "文字报告";
            this.rdTxt.UseVisualStyleBackColor = true;
            this.rdTxt.CheckedChanged += new System.EventHandler(this.rdTxt_CheckedChanged);
            // 
            // groupBox3
            // 
            this.groupBox3.Controls.Add(this.rtbNeed);
            this.groupBox3.Controls.Add(this.label2);
            this.groupBox3.Location = new System.Drawing.Point(21, 123);
            this.groupBox3.Margin = new System.Windows.Forms.Padding(4);
            this.groupBox3.Name = "groupBox3";
            this.groupBox3.Padding = new System.Windows.Forms.Padding(4);
            this.groupBox3.Size = new System.Drawing.Size(359, 173);
            this.groupBox3.TabIndex = 55;
            this.groupBox3.TabStop = false;
            this.groupBox3.Text = "需求";
            // 
            // rtbNeed
            // 
            this.rtbNeed.Location = new System.Drawing.Point(25, 47);
            this.rtbNeed.Name = "rtbNeed";
            this.rtbNeed.Size = new System.Drawing.Size(313, 114);
            this.rtbNeed.TabIndex = 1;
            this.rtbNeed.Text = "";
            // 
            // label2
            // 
            this.label2.AutoSize = true;
            this.label2.Location = new System.Drawing.Point(22, 26);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(112, 15);
            this.label2.TabIndex = 0;
            this.label2.Text = "输入您的需求：";
            // 
            // GroupBox2
            // 
            this.GroupBox2.Controls.Add(this.label1);
            this.GroupBox2.Controls.Add(this.pictureInfo1);
            this.GroupBox2.Controls.Add(this.tbRng);
            this.GroupBox2.Location = new System.Drawing.Point(21, 15);
            this.GroupBox2.Margin = new System.Windows.Forms.Padding(4);
            this.GroupBox2.Name = "GroupBox2";
            this.GroupBox2.Padding = new System.Windows.Forms.Padding(4);
            this.GroupBox2.Size = new System.Drawing.Size(359, 100);
            this.GroupBox2.TabIndex = 53;
            this.GroupBox2.TabStop = false;
            this.GroupBox2.Text = "区域";
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.ForeColor = System.Drawing.Color.DarkGreen;
            this.label1.Location = new System.Drawing.Point(57, 69);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(172, 15);
            this.label1.TabIndex = 2;
            this.label1.Text = "区域中至少包含一行标题";
            // 
            // pictureInfo1
            // 
            this.pictureInfo1.Image = ((System.Drawing.Image)(resources.GetObject("pictureInfo1.Image")));
            this.pictureInfo1.Location = new System.Drawing.Point(30, 66);
            this.pictureInfo1.Name = "pictureInfo1";
            this.pictureInfo1.Size = new System.Drawing.Size(22, 19);
            this.pictureInfo1.TabIndex = 1;
            this.pictureInfo1.TabStop = false;
            // 
            // tbRng
            // 
            this.tbRng.AddressStyle = VelnoMex.Component.RangeAddressStyle.A1;
            this.tbRng.AllowOneCell = false;
            this.tbRng.Font = new System.Drawing.Font("宋体", 9F);
            this.tbRng.Location = new System.Drawing.Point(30, 29);
            this.tbRng.Margin = new System.Windows.Forms.Padding(5);
            this.tbRng.Name = "tbRng";
            this.tbRng.Prompt = "选择单元格";
            this.tbRng.Size = new System.Drawing.Size(308, 26);
            this.tbRng.TabIndex = 0;
            this.tbRng.Title = "在Excel中选取";
            // 
            // btnOk
            // 
            this.btnOk.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.btnOk.Location = new System.Drawing.Point(21, 406);
            this.btnOk.Margin = new System.Windows.Forms.Padding(4);
            this.btnOk.Name = "btnOk";
            this.btnOk.Size = new System.Drawing.Size(100, 38);
            this.btnOk.TabIndex = 52;
            this.btnOk.Text = "确定";
            this.btnOk.UseVisualStyleBackColor = true;
            this.btnOk.Click += new System.EventHandler(this.btnOk_Click);
            // 
            // btnExit
            // 
            this.btnExit.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.btnExit.Location = new System.Drawing.Point(279, 406);
            this.btnExit.Margin = new System.Windows.Forms.Padding(4);
            this.btnExit.Name = "btnExit";
            this.btnExit.Size = new System.Drawing.Size(100, 38);
            this.btnExit.TabIndex = 54;
            this.btnExit.Text = "退出";
            this.btnExit.UseVisualStyleBackColor = true;
            this.btnExit.Click += new System.EventHandler(this.btnExit_Click);
            // 
            // tabPage2
            // 
            this.tabPage2.Controls.Add(this.groupBox6);
            this.tabPage2.Controls.Add(this.groupBox5);
            this.tabPage2.Controls.Add(this.gbAreaMul);
            this.tabPage2.Controls.Add(this.btnOkMul);
            this.tabPage2.Controls.Add(this.btnExitMul);
            this.tabPage2.Location = new System.Drawing.Point(4, 25);
            this.tabPage2.Name = "tabPage2";
            this.tabPage2.Padding = new System.Windows.Forms.Padding(3);
            this.tabPage2.Size = new System.Drawing.Size(400, 454);
            this.tabPage2.TabIndex = 1;
            this.tabPage2.Text = "多表分析";
            this.tabPage2.UseVisualStyleBackColor = true;
            // 
            // groupBox6
            // 
            this.groupBox6.Controls.Add(this.tbRngMul);
            this.groupBox6.Controls.Add(this.ckEnbedMul);
            this.groupBox6.Controls.Add(this.rdChartMul);
            this.groupBox6.Controls.Add(this.rdTxtMul);
            this.groupBox6.Location = new System.Drawing.Point(21, 308);
            this.groupBox6.Name = "groupBox6";
            this.groupBox6.Size = new System.Drawing.Size(359, 92);
            this.groupBox6.TabIndex = 64;
            this.groupBox6.TabStop = false;
            this.groupBox6.Text = "报告类型";
            // 
            // tbRngMul
            // 
            this.tbRngMul.AddressStyle = VelnoMex.Component.RangeAddressStyle.A1_Row_Column;
            this.tbRngMul.AllowOneCell = false;
            this.tbRngMul.Font = new System.Drawing.Font("宋体", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.tbRngMul.Location = new System.Drawing.Point(172, 58);
            this.tbRngMul.Margin = new System.Windows.Forms.Padding(4);
            this.tbRngMul.Name = "tbRngMul";
            this.tbRngMul.Prompt = "请选择用于嵌入报告的单元格区域";
            this.tbRngMul.Size = new System.Drawing.Size(152, 26);
            this.tbRngMul.TabIndex = 4;
            this.tbRngMul.Title = "在Excel中选取";
            this.tbRngMul.Visible = false;
            // 
            // ckEnbedMul
            // 
            this.ckEnbedMul.AutoSize = true;
            this.ckEnbedMul.Location = new System.Drawing.Point(25, 62);
            this.ckEnbedMul.Name = "ckEnbedMul";
            this.ckEnbedMul.Size = new System.Drawing.Size(134, 19);
            this.ckEnbedMul.TabIndex = 3;
            this.ckEnbedMul.Text = "报告嵌入到表格";
            this.ckEnbedMul.UseVisualStyleBackColor = true;
            this.ckEnbedMul.CheckedChanged += new System.EventHandler(this.checkBox2_CheckedChanged);
            // 
            // rdChartMul
            // 
            this.rdChartMul.AutoSize = true;
            this.rdChartMul.Checked = true;
            this.rdChartMul.Location = new System.Drawing.Point(203, 27);
            this.rdChartMul.Name = "rdChartMul";
            this.rdChartMul.Size = new System.Drawing.Size(88, 19);
            this.rdChartMul.TabIndex = 1;
            this.rdChartMul.TabStop = true;
            this.rdChartMul.Text = "图表报告";
            this.rdChartMul.UseVisualStyleBackColor = true;
            this.rdChartMul.CheckedChanged += new System.EventHandler(this.rdChartMul_CheckedChanged);
            // 
            // rdTxtMul
            // 
            this.rdTxtMul.AutoSize = true;
            this.rdTxtMul.Location = new System.Drawing.Point(25, 27);
            this.rdTxtMul.Name = "rdTxtMul";
            this.rdTxtMul.Size = new System.Drawing.Size(88, 19);
            this.rdTxtMul.TabIndex = 0;
            this.rdTxtMul.TabStop = true;
            this.rdTxtMul.Text = "文字报告";
            this.rdTxtMul.UseVisualStyleBackColor = true;
            this.rdTxtMul.CheckedChanged += new System.EventHandler(this.rdTxtMul_CheckedChanged);
            // 
            // groupBox5
            // 
            this.groupBox5.Controls.Add(this.rtbNeedMul);
            this.groupBox5.Controls.Add(this.label3);
            this.groupBox5.Location = new System.Drawing.Point(21, 172);
            this.groupBox5.Margin = new System.Windows.Forms.Padding(4);
            this.groupBox5.Name = "groupBox5";
            this.groupBox5.Padding = new System.Windows.Forms.Padding(4);
            this.groupBox5.Size = new System.Drawing.Size(359, 129);
            this.groupBox5.TabIndex = 63;
            this.groupBox5.TabStop = false;
            this.groupBox5.Text = "需求";
            // 
            // rtbNeedMul
            // 
            this.rtbNeedMul.Location = new System.Drawing.Point(25, 44);
            this.rtbNeedMul.Name = "rtbNeedMul";
            this.rtbNeedMul.Size = new System.Drawing.Size(327, 70);
            this.rtbNeedMul.TabIndex = 1;
            this.rtbNeedMul.Text = "";
            // 
            // label3
            // 
            this.label3.AutoSize = true;
            this.label3.Location = new System.Drawing.Point(22, 22);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(112, 15);
            this.label3.TabIndex = 0;
            this.label3.Text = "输入您的需求：";
            // 
            // gbAreaMul
            // 
            this.gbAreaMul.Controls.Add(this.btnAddArea);
            this.gbAreaMul.Controls.Add(this.lvArea);
            this.gbAreaMul.Controls.Add(this.label4);
            this.gbAreaMul.Controls.Add(this.pictureInfo2);
            this.gbAreaMul.Location = new System.Drawing.Point(21, 13);
            this.gbAreaMul.Margin = new System.Windows.Forms.Padding(4);
            this.gbAreaMul.Name = "gbAreaMul";
            this.gbAreaMul.Padding = new System.Windows.Forms.Padding(4);
            this.gbAreaMul.Size = new System.Drawing.Size(359, 152);
            this.gbAreaMul.TabIndex = 61;
            this.gbAreaMul.TabStop = false;
            this.gbAreaMul.Text = "区域";
            // 
            // btnAddArea
            // 
            this.btnAddArea.Image = global::VelnoMex.AITool.Properties.Resources.add;
            this.btnAddArea.Location = new System.Drawing.Point(323, 47);
            this.btnAddArea.Name = "btnAddArea";
            this.btnAddArea.Size = new System.Drawing.Size(29, 28);
            this.btnAddArea.TabIndex = 4;
            this.btnAddArea.UseVisualStyleBackColor = true;
            this.btnAddArea.Click += new System.EventHandler(this.btnAddArea_Click);
            // 
            // lvArea
            // 
            this.lvArea.ContextMenuStrip = this.contextMenuStrip1;
            this.lvArea.FullRowSelect = true;
            this.lvArea.HideSelection = false;
            this.lvArea.Location = new System.Drawing.Point(25, 21);
            this.lvArea.Name = "lvArea";
            this.lvArea.Size = new System.Drawing.Size(292, 97);
            this.lvArea.TabIndex = 3;
            this.lvArea.UseCompatibleStateImageBehavior = false;
            this.lvArea.View = System.Windows.Forms.View.Details;
            // 
            // contextMenuStrip1
            // 
            this.contextMenuStrip1.ImageScalingSize = new System.Drawing.Size(20, 20);
            this.contextMenuStrip1.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.toolStripMenuItemDelete});
            this.contextMenuStrip1.Name = "contextMenuStrip1";
            this.contextMenuStrip1.Size = new System.Drawing.Size(109, 28);
            // 
            // toolStripMenuItemDelete
            // 
            this.toolStripMenuItemDelete.Name = "toolStripMenuItemDelete";
            this.toolStripMenuItemDelete.Size = new System.Drawing.Size(108, 24);
            this.toolStripMenuItemDelete.Text = "删除";
            this.toolStripMenuItemDelete.Click += new System.EventHandler(this.toolStripMenuItemDelete_Click);
            // 
            // label4
            // 
            this.label4.AutoSize = true;
            this.label4.ForeColor = System.Drawing.Color.DarkGreen;
            this.label4.Location = new System.Drawing.Point(64, 125);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(172, 15);
            this.label4.TabIndex = 2;
            this.label4.Text = "区域中至少包含一行标题";
            // 
            // pictureInfo2
            // 
            this.pictureInfo2.Image = ((System.Drawing.Image)(resources.GetObject("pictureInfo2.Image")));
            this.pictureInfo2.Location = new System.Drawing.Point(36, 122);
            this.pictureInfo2.Name = "pictureInfo2";
            this.pictureInfo2.Size = new System.Drawing.Size(22, 19);
            this.pictureInfo2.TabIndex = 1;
            this.pictureInfo2.TabStop = false;
            // 
            // btnOkMul
            // 
            this.btnOkMul.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.btnOkMul.Location = new System.Drawing.Point(21, 405);
            this.btnOkMul.Margin = new System.Windows.Forms.Padding(4);
            this.btnOkMul.Name = "btnOkMul";
            this.btnOkMul.Size = new System.Drawing.Size(100, 38);
            this.btnOkMul.TabIndex = 60;
            this.btnOkMul.Text = "确定";
            this.btnOkMul.UseVisualStyleBackColor = true;
            this.btnOkMul.Click += new System.EventHandler(this.btnOkMul_Click);
            // 
            // btnExitMul
            // 
            this.btnExitMul.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.btnExitMul.Location = new System.Drawing.Point(287, 405);
            this.btnExitMul.Margin = new System.Windows.Forms.Padding(4);
            this.btnExitMul.Name = "btnExitMul";
            this.btnExitMul.Size = new System.Drawing.Size(100, 38);
            this.btnExitMul.TabIndex = 62;
            this.btnExitMul.Text = "退出";
            this.btnExitMul.UseVisualStyleBackColor = true;
            this.btnExitMul.Click += new System.EventHandler(this.btnExitMul_Click);
            // 
            // GroupBox1
            // 
            this.GroupBox1.Controls.Add(this.pictureBox1);
            this.GroupBox1.Location = new System.Drawing.Point(435, 19);
            this.GroupBox1.Margin = new System.Windows.Forms.Padding(3, 2, 3, 2);
            this.GroupBox1.Name = "GroupBox1";
            this.GroupBox1.Padding = new System.Windows.Forms.Padding(3, 2, 3, 2);
            this.GroupBox1.Size = new System.Drawing.Size(402, 475);
            this.GroupBox1.TabIndex = 58;
            this.GroupBox1.TabStop = false;
            this.GroupBox1.Text = "示例";
            // 
            // pictureBox1
            // 
            this.pictureBox1.BackColor = System.Drawing.Color.White;
            this.pictureBox1.Image = Samples.Report_txt;
            this.pictureBox1.Location = new System.Drawing.Point(7, 21);
            this.pictureBox1.Name = "pictureBox1";
            this.pictureBox1.Size = new System.Drawing.Size(389, 442);
            this.pictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage;
            this.pictureBox1.TabIndex = 0;
            this.pictureBox1.TabStop = false;
            // 
            // AI_ChartReport_Form
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(8F, 15F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(853, 510);
            this.Controls.Add(this.tabControl1);
            this.Controls.Add(this.GroupBox1);
            this.Name = "AI_ChartReport_Form";
            this.Text = "AI图文报告";
            this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.AI_ChartReport_Form_FormClosing);
            this.Load += new System.EventHandler(this.AI_ChartReport_Form_Load);
            this.tabControl1.ResumeLayout(false);
            this.tabPage1.ResumeLayout(false);
            this.groupBox4.ResumeLayout(false);
            this.groupBox4.PerformLayout();
            this.groupBox3.ResumeLayout(false);
            this.groupBox3.PerformLayout();
            this.GroupBox2.ResumeLayout(false);
            this.GroupBox2.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.pictureInfo1)).EndInit();
            this.tabPage2.ResumeLayout(false);
            this.groupBox6.ResumeLayout(false);
            this.groupBox6.PerformLayout();
            this.groupBox5.ResumeLayout(false);
            this.groupBox5.PerformLayout();
            this.gbAreaMul.ResumeLayout(false);
            this.gbAreaMul.PerformLayout();
            this.contextMenuStrip1.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.pictureInfo2)).EndInit();
            this.GroupBox1.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox1)).EndInit();
            this.ResumeLayout(false);

        }

        #endregion

        private System.Windows.Forms.TabControl tabControl1;
        private System.Windows.Forms.TabPage tabPage1;
        internal System.Windows.Forms.GroupBox groupBox3;
        private System.Windows.Forms.RichTextBox rtbNeed;
        private System.Windows.Forms.Label label2;
        internal System.Windows.Forms.GroupBox GroupBox2;
        private System.Windows.Forms.Label label1;
        private PictureInfo pictureInfo1;
        internal Textbox_rng tbRng;
        internal System.Windows.Forms.Button btnOk;
        internal System.Windows.Forms.Button btnExit;
        private System.Windows.Forms.TabPage tabPage2;
        internal System.Windows.Forms.GroupBox GroupBox1;
        private System.Windows.Forms.GroupBox groupBox4;
        private System.Windows.Forms.RadioButton rdChart;
        private System.Windows.Forms.RadioButton rdTxt;
        private System.Windows.Forms.GroupBox groupBox6;
        private System.Windows.Forms.RadioButton rdChartMul;
        private System.Windows.Forms.RadioButton rdTxtMul;
        internal System.Windows.Forms.GroupBox groupBox5;
        private System.Windows.Forms.RichTextBox rtbNeedMul;
        private System.Windows.Forms.Label label3;
        internal System.Windows.Forms.GroupBox gbAreaMul;
        private System.Windows.Forms.Button btnAddArea;
        private System.Windows.Forms.ListView lvArea;
        private System.Windows.Forms.Label label4;
        private PictureInfo pictureInfo2;
        internal System.Windows.Forms.Button btnOkMul;
        internal System.Windows.Forms.Button btnExitMul;
        private System.Windows.Forms.ContextMenuStrip contextMenuStrip1;
        private System.Windows.Forms.ToolStripMenuItem toolStripMenuItemDelete;

        private System.Windows.Forms.PictureBox pictureBox1;

        private CheckBox ckEmbedSingle;
        private CheckBox ckEnbedMul;
        private Textbox_rng tbRngSingleSheet;
        private Textbox_rng tbRngMul;
    }
}
