using System;
using System.IO;
using System.Windows.Forms;
using Microsoft.Web.WebView2.Core;
using Microsoft.Web.WebView2.WinForms;
using Newtonsoft.Json;
using VelnoMex.Component;
using VelnoMex.Constant;

namespace VelnoMex.AITool.Par_AICustomerSupport
{
    /// <summary>
    /// The customer-support pane: the support page in a browser, with VstoBridge handed to its script as
    /// window.chrome.webview.hostObjects.vsto, so the page can pick a file and report its conversation.
    /// </summary>
    public class AICustomerSupport_Pane : UserControl
    {
        private readonly WebView2 webView = new WebView2 { Dock = DockStyle.Fill };

        public string ConversationId { get; private set; } = "";
        public string Account { get; private set; } = "";

        public AICustomerSupport_Pane()
        {
            Controls.Add(webView);
            Load += (s, e) => InitializeWebView();
        }

        private async void InitializeWebView()
        {
            try
            {
                Directory.CreateDirectory(GLB.WebView2TmpPath);
                var env = await CoreWebView2Environment.CreateAsync(null, GLB.WebView2TmpPath);
                await webView.EnsureCoreWebView2Async(env);
                webView.CoreWebView2.AddHostObjectToScript("vsto", new VstoBridge(this));
                webView.CoreWebView2.Navigate("file:///" + Path.Combine(GLB.AppPath, "Par_AICustomerSupport\\Pages\\support.html"));
            }
            catch (Exception ex)
            {
                AutoCloseToolTip.ShowError("客服", "初始化WebView2出错: " + ex.Message, 3000);
            }
        }

        /// <summary>The user picks a file to send; its path and name go to the page as {type:"file",path,name}.</summary>
        public void OpenFilePicker()
        {
            using (var dlg = new OpenFileDialog { Title = "选择要发送的文件" })
            {
                if (dlg.ShowDialog(this) != DialogResult.OK) return;
                webView.CoreWebView2?.PostWebMessageAsString(JsonConvert.SerializeObject(new { type = "file", path = dlg.FileName, name = Path.GetFileName(dlg.FileName) }));
            }
        }

        public void SetConversationInfo(string conversationId, string account)
        {
            ConversationId = conversationId ?? "";
            Account = account ?? "";
        }
    }
}
