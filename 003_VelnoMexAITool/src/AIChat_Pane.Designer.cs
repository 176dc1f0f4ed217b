namespace VelnoMex.AITool
{
    partial class AIChat_Pane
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

        #region 组件设计器生成的代码

        /// <summary> 
        /// 设计器支持所需的方法 - 不要修改
        /// 使用代码编辑器修改此方法的内容。
        /// </summary>
        private void InitializeComponent()
        {
            this.tbUrl = new System.Windows.Forms.TextBox();
            this.pnlTop = new System.Windows.Forms.Panel();
            this.lineControl1 = new VelnoMex.Component.LineControl();
            this.webView = new Microsoft.Web.WebView2.WinForms.WebView2();
            this.pnlTop.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.webView)).BeginInit();
            this.SuspendLayout();
            // 
            // tbUrl
            // 
            this.tbUrl.BorderStyle = System.Windows.Forms.BorderStyle.None;
            this.tbUrl.Dock = System.Windows.Forms.DockStyle.Top;
            this.tbUrl.ForeColor = System.Drawing.Color.DimGray;
            this.tbUrl.Location = new System.Drawing.Point(4, 4);
            this.tbUrl.Name = "tbUrl";
            this.tbUrl.Size = new System.Drawing.Size(352, 18);
            this.tbUrl.TabIndex = 3;
            this.tbUrl.KeyDown += new System.Windows.Forms.KeyEventHandler(this.tbUrl_KeyDown);
            // 
            // pnlTop
            // 
            this.pnlTop.Controls.Add(this.lineControl1);
            this.pnlTop.Controls.Add(this.tbUrl);
            this.pnlTop.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlTop.Location = new System.Drawing.Point(0, 0);
            this.pnlTop.Name = "pnlTop";
            this.pnlTop.Padding = new System.Windows.Forms.Padding(4);
            this.pnlTop.Size = new System.Drawing.Size(360, 30);
            this.pnlTop.TabIndex = 8;
            // 
            // lineControl1
            // 
            this.lineControl1.Dock = System.Windows.Forms.DockStyle.Top;
            this.lineControl1.LineColor = System.Drawing.Color.LightGray;
            this.lineControl1.LineHeight = 1;
            this.lineControl1.Location = new System.Drawing.Point(4, 22);
            this.lineControl1.Margin = new System.Windows.Forms.Padding(4);
            this.lineControl1.Name = "lineControl1";
            this.lineControl1.Size = new System.Drawing.Size(352, 4);
            this.lineControl1.TabIndex = 0;
            // 
            // webView
            // 
            this.webView.AllowExternalDrop = true;
            this.webView.CreationProperties = null;
            this.webView.DefaultBackgroundColor = System.Drawing.Color.White;
            this.webView.Dock = System.Windows.Forms.DockStyle.Fill;
            this.webView.Location = new System.Drawing.Point(0, 30);
            this.webView.Name = "webView";
            this.webView.Size = new System.Drawing.Size(360, 450);
            this.webView.TabIndex = 9;
            this.webView.ZoomFactor = 1D;
            // 
            // AIChat_Pane
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(8F, 15F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.webView);
            this.Controls.Add(this.pnlTop);
            this.Name = "AIChat_Pane";
            this.Size = new System.Drawing.Size(360, 480);
            this.pnlTop.ResumeLayout(false);
            this.pnlTop.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.webView)).EndInit();
            this.ResumeLayout(false);

        }

        #endregion

        private System.Windows.Forms.TextBox tbUrl;
        internal Microsoft.Web.WebView2.WinForms.WebView2 webView;
        private System.Windows.Forms.Panel pnlTop;
        private VelnoMex.Component.LineControl lineControl1;
    }
}
