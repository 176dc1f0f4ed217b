/*
 * Hosts a WebView2 browser inside an Excel pane so the user can work with a web-based AI chat and
 * run the VBA code it returns against the current workbook. `Init` starts the browser
 * asynchronously, and `ShowModel` or Enter in the address box sets `serverUrl` and navigates.
 * After each page load, an injected script adds an execute button to VBA code blocks. A click
 * posts the block's text back to the host, which asks for confirmation before handing it to
 * `VBAExcuter`. A custom context-menu entry also lets the user type JavaScript and run it in the
 * page.
 */
using VelnoMex.AITool.AIChat;
using VelnoMex.Component;
using VelnoMex.Constant;
using VelnoMex.Utils;
using Microsoft.Office.Interop.Excel;
using Microsoft.Web.WebView2.Core;
using Microsoft.Web.WebView2.WinForms;
using System;
using System.Collections.Generic;
using System.IO;
using System.Windows.Forms;

namespace VelnoMex.AITool
{
    public partial class AIChat_Pane : UserControl
    {
        public AIChat_Pane()
        {
            InitializeComponent();
        }

        /// <summary>
        /// Returns before the browser is ready, because `InitializeWebView` is `async void` and
        /// reports its own failures in a message box.
        /// </summary>
        public void Init()
        {
            InitializeWebView();
        }

        /// <summary>
        /// These defaults make a pane initialised before any `ShowModel` call open the DeepSeek
        /// address.
        /// </summary>
        private AIChatModelType modelType = AIChatModelType.DeepSeek;
        private string serverUrl = AIChatModelUrl.DeepSeek;

        public void ShowModel(AIChatModelType model)
        {
            modelType = model;
            // Resetting to DeepSeek first means an enum value without a case below still gets a
            // usable address instead of keeping the previous model's URL.
            serverUrl = AIChatModelUrl.DeepSeek;
            switch (model)
            {
                case AIChatModelType.DeepSeek:
                    serverUrl = AIChatModelUrl.DeepSeek;
                    break;
                case AIChatModelType.TongYiQianWen:
                    serverUrl = AIChatModelUrl.TongYiQianWen;
                    break;
                case AIChatModelType.DouBao:
                    serverUrl = AIChatModelUrl.DouBao;
                    break;
                case AIChatModelType.YuanBao:
                    serverUrl = AIChatModelUrl.YuanBao;
                    break;
                case AIChatModelType.Kimi:
                    serverUrl = AIChatModelUrl.Kimi;
                    break;
                case AIChatModelType.MiTa:
                    serverUrl = AIChatModelUrl.MiTa;
                    break;
                case AIChatModelType.WenXinYiYan:
                    serverUrl = AIChatModelUrl.WenXinYiYan;
                    break;
                case AIChatModelType.LingXi:
                    serverUrl = AIChatModelUrl.LingXi;
                    break;
            }

            tbUrl.Text = serverUrl;
            // Before initialisation has finished, `CoreWebView2` is null and this navigation is
            // skipped. `InitializeWebView` later navigates to whatever `serverUrl` holds by then,
            // so the latest choice is still loaded.
            webView?.CoreWebView2?.Navigate(serverUrl);

        }
        private async void InitializeWebView()
        {
            try
            {
                // This folder is passed as the WebView2 user data folder, so cookies and logins
                // persist there between sessions.
                string tmpFolder = GLB.WebView2TmpPath;
                if (!Directory.Exists(tmpFolder))
                {
                    Directory.CreateDirectory(tmpFolder);
                }
                // A null browser folder makes WebView2 use the installed runtime rather than a
                // bundled copy.
                var env = await CoreWebView2Environment.CreateAsync(null, tmpFolder);
                await webView.EnsureCoreWebView2Async(env);
                // These handlers can only be attached after `EnsureCoreWebView2Async` completes,
                // because `CoreWebView2` is null until then.
                webView.CoreWebView2.ContextMenuRequested += webView_ContextMenuRequested;
                webView.CoreWebView2.WebMessageReceived += OnWebMessageReceived;
                // 在加载内容后执行 JavaScript 代码
                webView.CoreWebView2.DOMContentLoaded += OnDOMContentLoaded;
                webView.CoreWebView2.Navigate(serverUrl);
            }
            catch (Exception ex)
            {
                MessageBox.Show("初始化WebView2 出错: " + ex.ToString());
            }
        }

        /// <summary>
        /// Runs on every DOM content load, so each navigation gets the script again. The script
        /// marks a code block as VBA when its language label reads 'vba', ignoring case and
        /// surrounding spaces. It skips action areas that already hold an execute button, so
        /// repeated calls add no duplicates. The `MutationObserver` re-runs the scan whenever nodes
        /// are added anywhere in the body, which catches answers that appear after the initial
        /// load.
        /// </summary>
        private async void OnDOMContentLoaded(object sender, CoreWebView2DOMContentLoadedEventArgs e)
        {
            // 注入 JavaScript 脚本
            string script = @"
            // 查找所有代码块
            function addExecuteButtons() {
                const codeBlocks = document.querySelectorAll('.md-code-block');

                codeBlocks.forEach(block => {
                    // 检查代码块的语言是否为 VBA
                    const infoString = block.querySelector('.d813de27');
                    if (infoString && infoString.innerText.trim().toLowerCase() === 'vba') {
                        // 获取操作区域
                        const actionArea = block.querySelector('.efa13877');

                        // 如果操作区域存在且没有执行按钮
                        if (actionArea && !actionArea.querySelector('.execute-button')) {
                            // 创建执行按钮
                            const executeButton = document.createElement('div');
                            executeButton.className = 'execute-button';
                            executeButton.innerText = '运行';
                            executeButton.innerHTML = `
                                <span style=""
                                    display: inline-block;
                                    width: 0;
                                    height: 0;
                                    border-top:  5px solid transparent;
                                    border-bottom:  5px solid transparent;
                                    border-left: 10px solid white;
                                    margin-right: 5px;
                                ""></span>
                                执行
                            `;
                            executeButton.style.marginRight = '10px';
                            executeButton.style.padding = '5px 10px';
                            executeButton.style.backgroundColor = '#28a745';
                            executeButton.style.color = 'white';
                            executeButton.style.border = 'none';
                            executeButton.style.borderRadius = '5px';
                            executeButton.style.cursor = 'pointer';
                            executeButton.style.display = 'flex';
                            executeButton.style.alignItems = 'center';

                            // 绑定点击事件
                            executeButton.addEventListener('click', function() {
                                // 动态获取代码内容
                                const codeContent = block.querySelector('pre').innerText;
                                // 将 VBA 代码发送到宿主程序
                                window.chrome.webview.postMessage(codeContent);
                            });

                            // 将执行按钮插入到操作区域的最前面
                            actionArea.insertBefore(executeButton, actionArea.firstChild);
                        }
                    }
                });
            }

            // 初始查找并添加按钮
            addExecuteButtons();

            // 监听 DOM 变化，动态添加按钮
            const observer = new MutationObserver(function(mutationsList) {
                for (let mutation of mutationsList) {
                    if (mutation.type === 'childList') {
                        addExecuteButtons();
                    }
                }
            });

            observer.observe(document.body, {
                childList: true,
                subtree: true
            });
        ";

            // 执行 JavaScript 脚本
            await webView.CoreWebView2.ExecuteScriptAsync(script);
        }

        /// <summary>
        /// Receives the raw text of a code block's `pre` element, posted by the injected button.
        /// </summary>
        private void OnWebMessageReceived(object sender, CoreWebView2WebMessageReceivedEventArgs e)
        {
            try
            {
                // 获取从 JavaScript 发送过来的 VBA 代码
                string vbaCode = e.TryGetWebMessageAsString();

                // 执行前由用户确认来源页面及代码内容
                DialogResult confirm = MessageBox.Show(
                    "是否在当前工作簿中执行来自以下页面的VBA代码？\r\n" + e.Source + "\r\n\r\n" + vbaCode,
                    "执行VBA代码",
                    MessageBoxButtons.YesNo,
                    MessageBoxIcon.Warning,
                    MessageBoxDefaultButton.Button2);
                // The dialog defaults to No (Button2), so pressing Enter declines. Showing
                // `e.Source` lets the user see which page sent the code.
                if (confirm != DialogResult.Yes)
                {
                    return;
                }

                // 执行 VBA 代码
                string error = "";
                // `ExecVBA` reports failure by returning false and filling `error` through the
                // `ref` parameter. Any exception thrown while reading or running the message falls
                // to the catch below.
                if (!VBAExcuter.ExecVBA(vbaCode, ref error))
                {
                    MessageBox.Show("执行VBA代码时出错：" + error);
                }
                else
                {
                    // Success is shown only in Excel's status bar, with no dialog.
                    GLB.xlApp.StatusBar = @"执行VBA代码成功";
                }
            }
            catch (Exception ex)
            {
                MessageBox.Show("执行VBA代码时出错：" + ex.Message);
            }
        }

        /// <summary>
        /// Rebuilds the menu so the custom "执行JS" command and a separator come first, followed by
        /// the browser's own items.
        /// </summary>
        private void webView_ContextMenuRequested(object sender, dynamic e)
        {
            List<CoreWebView2ContextMenuItem> itemList = new List<CoreWebView2ContextMenuItem>();
            CoreWebView2ContextMenuItem item;
            item = webView.CoreWebView2.Environment.CreateContextMenuItem("执行JS", null, CoreWebView2ContextMenuItemKind.Command);
            item.CustomItemSelected += ItemClick;
            itemList.Add(item);
            itemList.Add(webView.CoreWebView2.Environment.CreateContextMenuItem("--------", null, CoreWebView2ContextMenuItemKind.Separator));
            //添加原始菜单
            foreach (var menuItem in e.MenuItems)
            {
                itemList.Add(menuItem);
            }

            e.MenuItems.Clear();

            foreach (var menuItem in itemList)
            {
                item = menuItem;
                e.MenuItems.Add(item);
            }

        }

        private void ItemClick(object sender, dynamic e)
        {
            // `InputBox` and the WebView must be used on the thread that owns this control, so a
            // call arriving on another thread is marshalled there with `Invoke`.
            if (this.InvokeRequired)
            {
                this.Invoke(new System.Action(() => OnExecuteJSClicked()));
            }
            else
            {
                OnExecuteJSClicked();
            }
        }

        private void OnExecuteJSClicked()
        {
            // `InputBox` returns an empty string on Cancel, so the blank check below also covers a
            // cancelled prompt.
            string vbaCode = Microsoft.VisualBasic.Interaction.InputBox("请输入要执行的JavaScript代码:", "执行JS代码", "console.log(document.body.innerHTML);");

            if (!string.IsNullOrWhiteSpace(vbaCode))
            {
                try
                {
                    // The script result is not read. The catch covers only exceptions raised while
                    // starting the call.
                    webView.CoreWebView2.ExecuteScriptAsync(vbaCode);
                }
                catch (Exception ex)
                {
                    AutoCloseToolTip.ShowError("LKE", "执行JS代码出错: " + ex.Message, 3000);
                }
            }
        }

        private void tbUrl_KeyDown(object sender, KeyEventArgs e)
        {
            if (e.KeyCode == Keys.Enter)
            {
                // Suppressing the key press stops the Enter character from reaching the
                // single-line text box.
                e.SuppressKeyPress = true;
                // `serverUrl` is updated even if navigation then fails, so a later
                // `InitializeWebView` navigation uses this text.
                serverUrl = tbUrl.Text;
                try
                {
                    // Only `ArgumentException` from `Navigate` is caught here; any other exception
                    // propagates out of the handler.
                    webView?.CoreWebView2?.Navigate(serverUrl);
                }
                catch (ArgumentException ex)
                {
                    AutoCloseToolTip.ShowError("LKE", "打开网址出错: " + ex.Message, 3000);
                }
            }
        }


    }
}
