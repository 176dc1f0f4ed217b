/*
 * Hosts a local chat page in a WebView2 control and links it to an AI forwarding client and the
 * host workbook. Init must run first: it starts WebView2 without waiting for it, attaches the page
 * message and context menu handlers, and creates the client whose RecvReplyMsg callback streams
 * replies back on the UI thread. Each page message carries an action and a text. Depending on the
 * action, it sends a prompt under this pane's fixed session id, runs VBA after a confirmation,
 * clicks a control through GLB.UserUI, or raises FormulaReadyToSend. Replies are turned from
 * Markdown into HTML. On the final reply, known function names are wrapped in links that call back
 * into ShowFunDlg.
 */
using AliAI;
using Markdig;
using Markdig.Renderers;
using Microsoft.VisualBasic;
using Microsoft.Web.WebView2.Core;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Text;
using System.Text.RegularExpressions;
using System.Windows.Forms;
using VelnoMex.Component;
using VelnoMex.Constant;
using VelnoMex.Utils;
using NewMem;
using WebApi.AIComponent.AliAI.App;
using VelnoMex.AI.Toolkit;
using WebApi.v3.Model;

namespace VelnoMex.AITool.AIGenFormula
{
    public partial class AIFormulaAssistant_Pane: UserControl
    {
        /// <summary>
        /// Created once by Init. The null check there also keeps RecvReplyMsg from being subscribed
        /// twice when Init is called again.
        /// </summary>
        private AIAssistantForwardClient assis = null;
        /// <summary>
        /// Fixed for the lifetime of the pane, so every prompt sent from this pane carries the same
        /// session id.
        /// </summary>
        private string sessionId = Guid.NewGuid().ToString();
        /// <summary>
        /// Together with the two fields below, this is filled once by InitFunctions. funDic maps
        /// trimmed function captions to their FunItem, and regexFunExpress holds the pattern built
        /// from the same captions.
        /// </summary>
        private bool isInitFunctions = false;
        private string regexFunExpress = "";
        private Dictionary<string, FunItem> funDic = new Dictionary<string, FunItem>();

        /// <summary>
        /// Built once in RecvReplyMsg and reused for every Invoke, so DealRecvText_Stream always
        /// runs on the UI thread.
        /// </summary>
        private delegate void RecvContentHandler(string evt, string txt);
        private RecvContentHandler _recvContentStreamHandler = null;
        /// <summary>
        /// Built lazily by MdToHtml and then reused for every message.
        /// </summary>
        private MarkdownPipeline pipeline = null;

        public AIFormulaAssistant_Pane()
        {
            InitializeComponent();
            
        }


        /// <summary>
        /// Safe to call repeatedly for the client, but WebView setup is started again on each call.
        /// InitializeWebView is async void, so Init returns before the page has loaded.
        /// </summary>
        public void Init()
        {
            InitializeWebView();
            if (assis == null)
            {
                assis = new AIAssistantForwardClient();
                assis.RecvReplyMsg += RecvReplyMsg;
            }

        }

        private async void InitializeWebView()
        {
            try
            {
                // CoreWebView2Environment uses this folder as its user-data folder, so it is
                // created first if it is missing.
                var tmpFolder = GLB.WebView2TmpPath;
                if (!Directory.Exists(tmpFolder))
                {
                    Directory.CreateDirectory(tmpFolder);
                }
                var env = await CoreWebView2Environment.CreateAsync(userDataFolder: tmpFolder);
                await webView.EnsureCoreWebView2Async(env);

                // CoreWebView2 is null until EnsureCoreWebView2Async completes, so the handlers
                // can only be attached here, and they are attached before navigation so that no
                // early message is missed.
                webView.CoreWebView2.ContextMenuRequested += webView_ContextMenuRequested;
                webView.CoreWebView2.WebMessageReceived += Assistant_WebMessageReceived;


                var htmlPath = PagePath;
                webView.CoreWebView2.Navigate("file:///" + htmlPath);
            }
            catch (Exception ex)
            {
                AutoCloseToolTip.ShowError("Assistant", $"初始化AIGenFormula_WebView2出错: {ex.ToString()}", 3000);
            }

        }

        /// <summary>
        /// Every failure falls through to the outer catch and is posted to the page as an error,
        /// which also posts the done status. That includes a non-object message, a missing action
        /// or text field, or an unknown action. Example: {"action":"sendMsg","text":"..."}.
        /// </summary>
        private async void Assistant_WebMessageReceived(object sender, CoreWebView2WebMessageReceivedEventArgs e)
        {
            
            try
            {
                // 解析来自网页的消息。
                var webMessageJson = e.WebMessageAsJson;
                var j = JObject.Parse(webMessageJson);

                JToken actionToken = null;
                JToken textToken = null;
                
                if(!j.TryGetValue("action", out actionToken))
                {
                    throw new Exception("无法解析Web消息(action)");
                }
                if(!j.TryGetValue("text", out textToken))
                {
                    throw new Exception("无法解析Web消息(text)");
                }
                var action = actionToken.ToString();
                switch(action)
                {
                    case "sendMsg":
                        // Membership is checked before anything is sent, so non-members only see
                        // the hint message.
                        if (!VIP.IsToolsPermitAvaible())
                        {
                            PostToWeb(Guid.NewGuid().ToString(), "error", "提示：仅限会员使用此功能");
                            return;
                        }


                        var token = UserCertHelper.GetLocalUserCert();
                        var req = new AIFormulaRequest();
                        req.prompt = textToken.ToString();
                        req.sessionId = this.sessionId;                        
                        //回复内容
                        var errMsg=await assis.SendMsg(token, req);

                        if (!string.IsNullOrEmpty(errMsg))
                        {
                            PostToWeb(Guid.NewGuid().ToString(), "error", "出错了：" + errMsg);
                        }

                        req = null;

                        break;

                        

                    case "executeVba":
                        {
                            try
                            {
                                // VBA runs only for messages whose source is the local page at
                                // PagePath.
                                if (!CommHelper.IsLocalPage(e.Source, PagePath))
                                {
                                    AutoCloseToolTip.ShowError("AIAssistant", "不允许来自此页面的执行请求", 3000);
                                    return;
                                }
                                // JToken.ToString on a string value yields the raw text. The page
                                // must therefore send the code already encoded as a JSON string
                                // literal; unquoted text throws here and is reported by the catch
                                // below.
                                var vba = JsonConvert.DeserializeObject<string>(textToken.ToString());
                                // The full code is shown in the dialog, and any answer other than
                                // Yes cancels the run.
                                if (MessageBox.Show("确定要执行以下VBA代码吗？\n\n" + vba, "执行VBA代码", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) != DialogResult.Yes)
                                {
                                    return;
                                }
                                var sMsg="";

                                // On failure, ExecVBA returns false and puts the reason in sMsg.
                                // On success, only the status bar is updated.
                                if (!VBAExcuter.ExecVBA(vba, ref sMsg))
                                {
                                    AutoCloseToolTip.ShowError("AIAssistant", $"执行VBA代码时出错：{sMsg}", 3000);
                                }
                                else
                                {
                                    GLB.xlApp.StatusBar = "执行VBA代码成功";
                                }
                                vba = null;
                                sMsg = null;
                            }
                            catch (Exception ex)
                            {

                                AutoCloseToolTip.ShowError("AIAssistant", $"执行VBA代码时出错：{ex.Message}", 3000);
                            }
                        }
                        break;

                    case "ShowFunDlg":
                        {
                            try
                            {
                                // The text is expected in the form "buttonId,action", which is
                                // exactly what ReplaceAction writes into the onclick. A text
                                // without a comma makes param[1] throw, and the catch shows the
                                // error. Any parts after the second are ignored.
                                var param = textToken.ToString().Split(new char[] { ',' });
                                var btnId = param[0];
                                var action1 = param[1];

                                GLB.UserUI.ClikControl(btnId, action1);
                                param = null;
                                btnId = null;
                                action1 = null;
                            }
                            catch (Exception ex)
                            {
                                AutoCloseToolTip.ShowError("AIAssistant", $"调用功能出错了：{ex.Message}", 3000);
                            }
                        }
                        break;

                    case "sendFormulaToPane":                         
                        {
                            try
                            {
                                var formula = textToken.ToString();


                                // With no subscribers the formula is simply dropped.
                                FormulaReadyToSend?.Invoke(formula);
                                formula = null;
                            }
                            catch (Exception ex)
                            {
                                AutoCloseToolTip.ShowError("AIAssistant", $"复制公式出错了：{ex.Message}", 3000);
                            }
                        }
                        break;

                    default: throw new Exception("无法解析Web消息类型");

                }
                

            }
            catch (Exception ex)
            {
                PostToWeb(Guid.NewGuid().ToString(), "error", "出错了："+ex.ToString());
            }
        }

        /// <summary>
        /// Used both for navigation and for the source check in executeVba, so the two always
        /// agree.
        /// </summary>
        private static string PagePath => Path.Combine(GLB.AppPath, "Part_AIGenFormula", "AIFormulaAssistant", "Pages", "Assistant.html");

        /// <summary>
        /// Every text goes through MdToHtml first. detectFunName is true only for a reply whose
        /// finish_reason is stop. The payload is posted as a JSON string, so the page has to parse
        /// it itself.
        /// </summary>
        private void PostToWeb(string msgId, string type, string txt, bool detectFunName = false)
        {
            if (txt == null)
                return;
            var txtHtml = MdToHtml(txt);
            if (detectFunName)
            {
                txtHtml = DealFunctions(txtHtml);
            }
            var msg = new { id = msgId, type = type, text = txtHtml };

            string jsonMessage = JsonConvert.SerializeObject(msg, Formatting.Indented);
            webView.CoreWebView2.PostWebMessageAsString(jsonMessage);
            // An error ends the current turn, so the page also gets the done status.
            if (type == "error")
            {
                PostDoneStatusToWeb();
            }

        }

        /// <summary>
        /// This status message has no id; it only tells the page that the current turn is over.
        /// </summary>
        private void PostDoneStatusToWeb()
        {
            var msgId = "";
            var msg = new { type = "status", text = "done" };

            string jsonMessage = JsonConvert.SerializeObject(msg, Formatting.Indented);
            webView.CoreWebView2.PostWebMessageAsString(jsonMessage);

        }


        /// <summary>
        /// Any failure, including an invalid pattern, is logged and the HTML is returned unchanged.
        /// </summary>
        private string DealFunctions(string txt)
        {
            var txt1 = txt;
            try
            {
                InitFunctions();
                RegexOptions options = RegexOptions.IgnoreCase | RegexOptions.Compiled;
                Regex rx = new Regex(regexFunExpress, options);
                txt1 = rx.Replace(txt1, ReplaceAction);
                return txt1;
            }
            catch (Exception ex)
            {
                Log.Err(ex.ToString());
                return txt1;
            }
        }
        /// <summary>
        /// isInitFunctions is set before the build starts, so a failure is logged once and never
        /// retried. Later calls then reuse whatever pattern was left.
        /// </summary>
        private void InitFunctions()
        {
            try
            {
                if (!isInitFunctions)
                {
                    isInitFunctions = true;
                    var funs = new Dictionary<string, FunItem>();
                    DocHelper.ReadFunsFromUserUI(ref funs);
                    List<string> funKeyList = new List<string>();
                    foreach (var f in funs)
                    {
                        // A trailing "..." is stripped, so "Name..." is stored as "Name". For a
                        // duplicate name the first FunItem is kept.
                        var funName = f.Key.Replace("...", "").Trim();
                        var OnClick = f.Value;
                        funKeyList.Add(funName);
                        if (!funDic.ContainsKey(funName))
                        {
                            funDic.Add(funName, OnClick);
                        }
                    }
                    //根据长度排序
                    funKeyList = funKeyList.OrderByDescending(k => k.Length).ToList();


                    // The first two groups consume whole anchor and pre elements. Names that
                    // already sit inside a link or a code block are therefore matched as part of
                    // those groups and left unchanged.
                    var regexFunGContent = "(<a\\b[^>]*>.*?</a>)|(<pre\\b[^>]*>.*?</pre>)";
                    var regexFun = new StringBuilder();
                    foreach (string funName in funKeyList)
                    {
                        // Only names of three or more characters that contain a CJK ideograph in
                        // U+4E00 to U+9FA5 become part of the pattern.
                        if(funName.Length < 3)
                        {
                            continue;
                        }
                        if (!Regex.IsMatch(funName, "[\u4e00-\u9fa5]+"))
                        {
                            continue;
                        }
                        regexFun.Append(Regex.Escape(funName));
                        regexFun.Append("|");
                    }
                    // Removes the trailing "|". If no name qualifies, the last group is "()" and
                    // matches the empty string; ReplaceAction then finds no such key and returns
                    // the empty match, so the text does not change.
                    if (funKeyList.Count > 0)
                    {
                        if (regexFun.Length >= 1)
                            regexFun.Length -= 1;
                    }
                    regexFunExpress = regexFunGContent + "|(" + regexFun.ToString() + ")";

                }

            }
            catch (Exception ex)
            {
                Log.Err(ex.ToString());
            }

            return;
        }

        //公式 替换回调
        private string ReplaceAction(Match m)
        {
            // Group 1 or 2 means an anchor or pre block, which is returned as is. Any other match
            // is a name looked up in funDic, and a lookup miss keeps the text. Example: buttonID
            // "btnSum" with action "click" gives <a href="#"
            // onclick="ShowFunDlg('btnSum,click')">name</a>.
            string matchValue = m.Value;
            try
            {
                if (m.Groups[1].Success || m.Groups[2].Success)
                {
                    return m.Value;
                }
                FunItem fun = funDic[matchValue];
                var btnId = fun.buttonID;
                var action = fun.action;
                string onClick = "<a href=\"#\" onclick=\"ShowFunDlg('" + btnId + "," + action + "')\">";
                string end = "</a>";
                string result = onClick + matchValue + end;

                return result;

            }
            catch (Exception)
            {
            }
            return matchValue;
        }

        /// <summary>
        /// Runs on the UI thread. For "result", chunks are posted with the reply's request_id, and
        /// only the stop chunk adds function links and the done status. For "error" or "interrupt",
        /// the message comes from ErrReply and falls back to the raw text. Any other event is
        /// ignored.
        /// </summary>
        private void DealRecvText_Stream(string evt,string txt)
        {
            if (string.IsNullOrEmpty(txt))
                return;



            try
            {
                // Deserialization happens before the event check. An error payload that does not
                // fit Reply therefore ends in the catch, and the raw text is shown there.
                var reply = JsonConvert.DeserializeObject<Reply>(txt);
                if (evt == "result")
                {
                    var msg = reply.output.text;

                    var finish_reason = reply.output.finish_reason;
                    var id = reply.request_id;
                    if (finish_reason == "stop")
                    {
                        PostToWeb(id, "reply", msg, true);
                        PostDoneStatusToWeb();
                    }
                    else
                    {
                        PostToWeb(id, "reply", msg);
                    }


                }else if(evt=="error" || evt == "interrupt")
                {
                    var err = JsonConvert.DeserializeObject<ErrReply>(txt);
                    var msg = err?.message??txt;
                    PostToWeb(Guid.NewGuid().ToString(), "error", "AI服务返回错误：" + msg);
                    PostDoneStatusToWeb();
                }
            }
            catch (Exception ex)
            {
                PostToWeb(Guid.NewGuid().ToString(), "error", "无法解析返回内容：" + txt);
            }


        }

        /// <summary>
        /// The client may raise this event off the UI thread. WebView2 calls must run on the UI
        /// thread, so the work is marshalled there with a synchronous Invoke.
        /// </summary>
        private void RecvReplyMsg(string evt, string data)
        {
            var txt = data.ToString();
            if (_recvContentStreamHandler == null)
            {
                _recvContentStreamHandler = new RecvContentHandler(DealRecvText_Stream);
            }

            if (this.InvokeRequired)
            {
                this.Invoke(_recvContentStreamHandler, new object[] { evt, txt });

            }
            else
            {
                _recvContentStreamHandler(evt, txt);

            }
        }

        /// <summary>
        /// DisableHtml makes raw HTML in the AI output come out as escaped text instead of markup
        /// in the page. If conversion fails, the Markdown text is returned as it came in.
        /// </summary>
        private string MdToHtml(string txt)
        {
            try
            {
                if (pipeline == null)
                {
                    pipeline = new MarkdownPipelineBuilder().DisableHtml().Build();
                }
                return Markdown.ToHtml(txt, pipeline);
            }
            catch (Exception ex)
            {
                return txt;
            }
        }



        //在Web上预览的右键菜单逻辑
        private void webView_ContextMenuRequested(object sender, dynamic e)
        {
            // Puts a custom "执行JS" command and a separator ahead of the default items. The
            // defaults are copied out first because the collection is cleared before the new list
            // is added.
            List<CoreWebView2ContextMenuItem> menuList = new List<CoreWebView2ContextMenuItem>();

            var newItem = webView.CoreWebView2.Environment.CreateContextMenuItem("执行JS", null, CoreWebView2ContextMenuItemKind.Command);
            newItem.CustomItemSelected += ItemClick;
            menuList.Add(newItem);
            menuList.Add(webView.CoreWebView2.Environment.CreateContextMenuItem("--------", null, CoreWebView2ContextMenuItemKind.Separator));

            foreach (var item in e.MenuItems)
            {
                menuList.Add(item);
            }

            //弹出预览  右键菜单
            e.MenuItems.Clear();
            foreach (var item in menuList)
            {
                e.MenuItems.Add(item);
            }
        }

        /// <summary>
        /// The menu event can arrive off the UI thread, and the input box and WebView2 call need
        /// it, so the call is marshalled there.
        /// </summary>
        void ItemClick(object sender, object e)
        {
            if (this.InvokeRequired)
            {
                this.Invoke(new Action(OnExecuteJSClicked));
            }
            else
            {
                OnExecuteJSClicked();
            }

        }
        private void OnExecuteJSClicked()
        {
            // InputBox returns an empty string when cancelled, which the whitespace check treats
            // as nothing to run. The script result is not awaited.
            string script = Interaction.InputBox("请输入要执行的JavaScript代码:", "执行JS代码", "console.log(document.body.innerHTML);");

            if (!string.IsNullOrWhiteSpace(script))
            {
                try
                {
                    webView.CoreWebView2.ExecuteScriptAsync(script);
                }
                catch (Exception ex)
                {
                    AutoCloseToolTip.ShowError("LKE", $"执行JS代码出错: {ex.Message}", 3000);
                }
            }
        }
        /// <summary>
        /// Only text starting with "=" is accepted. The prompt is serialized with JSON so that
        /// quotes and newlines form a valid JavaScript literal. It is then typed into the page's
        /// "input" element and sent with a click on "send", so it goes through the normal sendMsg
        /// path, including the membership check. The page must already have loaded.
        /// </summary>
        public async void AskAIForFormula(string formula)
        {
            if (string.IsNullOrWhiteSpace(formula) || !formula.StartsWith("="))
            {
                MessageBox.Show("请输入一个有效的Excel公式。");
                return;
            }

            if (string.IsNullOrWhiteSpace(formula) || !formula.StartsWith("="))
            {
                MessageBox.Show("请输入一个有效的Excel公式。");
                return;
            }

            // ✨ 构建新的、更具针对性的Prompt ✨
            // 不再是简单地问 "是什么"，而是明确要求AI进行解释
            string newPrompt = $"请详细解释一下我的这个Excel公式：`{formula}`。如果其中包含自定义函数，请重点说明该自定义函数的用法、参数和示例。";

            // 将C#字符串安全地转换为JavaScript字符串
            string promptAsJsString = JsonConvert.SerializeObject(newPrompt);

            // 准备要执行的JS脚本
            string scriptToExecute = $"document.getElementById('input').value = {promptAsJsString};" +
                                     "document.getElementById('send').click();";

            // 通过JS执行自动提问
            await webView.CoreWebView2.ExecuteScriptAsync(scriptToExecute);
        }

        /// <summary>
        /// Raised with the formula text from the page's sendFormulaToPane action.
        /// </summary>
        public event Action<string> FormulaReadyToSend;
    }
}
