/*
 * Hosts a chat page in the pane's browser control and relays messages between that page and a
 * streaming reply client. Init must be called after construction: it starts the asynchronous
 * browser setup and creates the client once, subscribing RecvReplyMsg to its replies. Messages
 * from the page are dispatched on their "action" field to send a prompt, run VBA code or trigger a
 * UI function. Streamed replies reach RecvReplyMsg, are moved onto the UI thread, parsed by event
 * type, rendered from Markdown to HTML and posted back to the page as JSON strings. In final
 * replies, known function names are turned into links that carry the data the ShowFunDlg action
 * expects.
 */
using VelnoMex.Component;
using VelnoMex.Constant;
using VelnoMex.Utils;
using Markdig;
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
using TencentAI;
using WebApi.AIComponent.TencentAI.Lke;
using VelnoMex.AI.Toolkit;
using WebApi.v3.Model;

namespace VelnoMex.AITool
{

    public partial class AILKE_Pane : UserControl
    {
        /// <summary>
        /// Stays null until Init runs, so the sendMsg path in Lke_WebMessageReceived depends on
        /// Init having been called.
        /// </summary>
        AILkeForwardClient lk = null;
        /// <summary>
        /// visitorId and sessionId are fixed for the life of the pane and sent with each request,
        /// so all prompts from one pane share one session.
        /// </summary>
        string visitorId = RandomHelper.GetRandomStr(10, "");
        string sessionId = Guid.NewGuid().ToString();
        /// <summary>
        /// Built on the first reply and then reused, so Invoke gets a delegate of a declared type
        /// instead of a new one per event.
        /// </summary>
        RecvContentHandler _recvContentStreamHandler = null;
        private delegate void RecvContentHandler(string evt, string txt);
        public AILKE_Pane()
        {
            InitializeComponent();
        }
        /// <summary>
        /// Each call runs InitializeWebView again, but the null check keeps a single client and a
        /// single event subscription, so repeated calls don't duplicate reply handling.
        /// </summary>
        public void Init()
        {
            InitializeWebView();
            if (lk is null)
            {
                lk = new AILkeForwardClient();
                lk.RecvReplyMsg += RecvReplyMsg;
            }
        }
        /// <summary>
        /// Because this is async void and nothing awaits it, Init returns before navigation
        /// completes, and errors surface only through the catch below.
        /// </summary>
        private async void InitializeWebView()
        {
            try
            {
                // 初始化WebView2
                string tmpFolder = GLB.WebView2TmpPath;
                if (!Directory.Exists(tmpFolder))
                {
                    Directory.CreateDirectory(tmpFolder);
                }
                // 创建并设置自定义的用户数据文件夹路径
                var env = await CoreWebView2Environment.CreateAsync(null, tmpFolder);
                // Event handlers are attached only after this await, because CoreWebView2 is null
                // until the core has been created.
                await webView.EnsureCoreWebView2Async(env);

                webView.CoreWebView2.ContextMenuRequested += webView_ContextMenuRequested;
                webView.CoreWebView2.WebMessageReceived += Lke_WebMessageReceived;
                // 获取HTML页面路径
                string htmlPath = PagePath;

                // PagePath also serves as the reference in the executeVba case when it checks
                // where a message came from.
                webView.CoreWebView2.Navigate("file:///" + htmlPath);
            }
            catch (Exception ex)
            {
                AutoCloseToolTip.ShowError("LKE", "初始化WebView2出错: " + ex.ToString(), 3000);
            }
        }
        /// <summary>
        /// Expects a JSON object with "action" and "text" keys. A missing key or an unknown action
        /// throws, and the outer catch reports it to the page as an error, which also posts the
        /// done status.
        /// </summary>
        private async void Lke_WebMessageReceived(object sender, CoreWebView2WebMessageReceivedEventArgs e)
        {
            try
            {
                string webMessageAsJson = e.WebMessageAsJson;
                // JSON 字符串
                JObject jsonObj = JObject.Parse(webMessageAsJson);
                JToken actionToken = null;
                JToken textToken = null;
                if (!jsonObj.TryGetValue("action", out actionToken))
                {
                    throw new Exception("无法解析Web消息(action)");
                }
                if (!jsonObj.TryGetValue("text", out textToken))
                {
                    throw new Exception("无法解析Web消息(text)");
                }
                string action = actionToken.ToString();
                switch (action)
                {
                    case "sendMsg":
                        //先判断权限
                        if (!VIP.IsToolsPermitAvaible())
                        {
                            // When the permission check fails, the page receives an error plus the
                            // done status, and no request is sent.
                            PostToWeb(Guid.NewGuid().ToString(), "error", "提示：仅限会员使用此功能", false);
                        }
                        else
                        {
                            string certKey = UserCertHelper.GetLocalUserCert();
                            AILkeRequest req = new AILkeRequest();
                            req.prompt = textToken.ToString();
                            req.visitorId = this.visitorId;
                            req.sessionId = this.sessionId;
                            // SendMsg returns an error string, where null or empty means success.
                            // The reply itself does not come back here; it arrives later through
                            // RecvReplyMsg.
                            var msgerr = await lk.SendMsg(certKey, req);
                            if (!string.IsNullOrEmpty(msgerr))
                            {
                                PostToWeb(Guid.NewGuid().ToString(), "error", "出错了：" + msgerr, false);
                            }
                        }
                        break;
                    case "executeVba":
                        // The action is carried out only when the message's source matches the
                        // local page; otherwise it is dropped without notice.
                        if (!CommHelper.IsLocalPage(e.Source, PagePath))
                        {
                            break;
                        }
                        try
                        {
                            // ToString on a string token gives quoted, escaped JSON, and
                            // deserializing it to string unwraps it; for example the token text
                            // "\"MsgBox 1\"" becomes MsgBox 1.
                            string strVBA = JsonConvert.DeserializeObject<string>(textToken.ToString());
                            string errMsg = "";
                            if (!VBAExcuter.ExecVBA(strVBA, ref errMsg))
                            {
                                AutoCloseToolTip.ShowError("LKE", "执行VBA代码时出错：" + errMsg, 3000);
                            }
                            else
                            {
                                GLB.xlApp.StatusBar = "执行VBA代码成功";
                            }
                        }
                        catch (Exception ee)
                        {
                            AutoCloseToolTip.ShowError("LKE", "执行VBA代码时出错：" + ee.Message, 3000);
                        }
                        break;
                    case "ShowFunDlg":
                        try
                        {
                            // Expects "buttonId,action", the same format ReplaceAction writes into
                            // its links. With fewer than two parts the indexing throws and a
                            // tooltip shows the message.
                            string[] arrText = textToken.ToString().Split(',');
                            string btnId = arrText[0];
                            string action2 = arrText[1];
                            GLB.UserUI.ClikControl(btnId, action2);
                        }
                        catch (Exception eee)
                        {
                            AutoCloseToolTip.ShowError("LKE", "调用功能出错了：" + eee.Message, 3000);
                        }
                        break;
                    default:
                        throw new Exception("无法解析Web消息类型");
                }

            }
            catch (Exception ex)
            {
                // Uses a fresh id so the error appears as its own message rather than being joined
                // to a reply.
                PostToWeb(Guid.NewGuid().ToString(), "error", "出错了：" + ex.ToString(), false);
            }
        }
        private static string PagePath => Path.Combine(GLB.AppPath, "Part_AILke\\Pages\\lke.html");
        /// <summary>
        /// "&amp;" is replaced first so the entities made by later replacements aren't encoded a
        /// second time; "&lt;" becomes "&amp;lt;", not "&amp;amp;lt;".
        /// </summary>
        private string HtmlEncode(string text)
        {
            return text.Replace("&", "&amp;")
                      .Replace("<", "&lt;")
                      .Replace(">", "&gt;")
                      .Replace("\"", "&quot;")
                      .Replace("'", "&#39;");
        }
        /// <summary>
        /// Markdown is converted first, and function-name linking runs on the HTML that results, so
        /// its pattern can skip existing &lt;a&gt; and &lt;pre&gt; blocks. Streamed chunks of one
        /// reply are posted with the same request_id as msgId.
        /// </summary>
        private void PostToWeb(string msgId, string type, string txt, bool detectFunName = false)
        {
            string txtHtml = MdToHtml(txt);
            if (detectFunName)
            {
                txtHtml = DealFunctions(txtHtml);
            }
            //由于后面js不是即时执行，所以VBA的那部分代码会丢失。
            var item = new { id = msgId, type = type, text = txtHtml };
            string json = JsonConvert.SerializeObject(item, Formatting.Indented);
            //postmessage+数据
            webView.CoreWebView2.PostWebMessageAsString(json);
            // An error ends the current request, so the done status follows at once.
            if (type == "error")
            {
                PostDoneStatusToWeb();
            }

        }
        /// <summary>
        /// Tells the page that the current request is finished; it is sent after a final reply
        /// chunk or after any error.
        /// </summary>
        private void PostDoneStatusToWeb()
        {
            var item = new { type = "status", text = "done" };
            string json = JsonConvert.SerializeObject(item, Formatting.Indented);
            //postmessage+数据
            webView.CoreWebView2.PostWebMessageAsString(json);
        }
        /// <summary>
        /// Each txt is one streamed event as JSON. An event that lacks "type" or "payload" is
        /// treated as an error body.
        /// </summary>
        private void DealRecvText_Stream(string evt, string txt)
        {
            if (string.IsNullOrEmpty(txt))
            {
                return;
            }
            try
            {
                JObject jsonObj = JObject.Parse(txt);
                JToken type = null;
                JToken payload_Token = null;
                if (!jsonObj.TryGetValue("type", out type) || !jsonObj.TryGetValue("payload", out payload_Token))
                {
                    // Tries to read the text as an error reply; if that gives null, the raw text
                    // is shown in its place.
                    ErrReply errResp = JsonConvert.DeserializeObject<ErrReply>(txt);
                    string msg = "";
                    if (errResp is null)
                    {
                        msg = txt;
                    }
                    else
                    {
                        msg = errResp.error.message;
                    }
                    PostToWeb(Guid.NewGuid().ToString(), "error", "出错了：" + msg, false);
                    return;
                }
                switch (type.ToString())
                {
                    case "reply":
                        Payload_Reply payload_Reply = payload_Token.ToObject<Payload_Reply>();
                        // Replies flagged is_from_self are skipped, so only content from the other
                        // side is shown.
                        if (!payload_Reply.is_from_self)
                        {
                            // Only the final chunk gets function-name linking and the done status;
                            // earlier chunks are posted as plain converted Markdown.
                            if (payload_Reply.is_final)
                            {
                                PostToWeb(payload_Reply.request_id, "reply", payload_Reply.content, true);
                                PostDoneStatusToWeb();//收到最后一个信息时，需要告诉客户端，此次请求已完成。
                            }
                            else
                            {
                                PostToWeb(payload_Reply.request_id, "reply", payload_Reply.content);
                            }
                        }
                        break;
                    case "thought":
                        Payload_Thought thought = payload_Token.ToObject<Payload_Thought>();
                        // Only the first procedure's debugging content is shown, and empty content
                        // is not posted.
                        if (thought.procedures.Count > 0)
                        {
                            string txt2 = thought.procedures.FirstOrDefault().debugging.content;

                            if (!string.IsNullOrEmpty(txt2))
                            {
                                PostToWeb(thought.request_id, "thought", txt2);

                            }
                        }

                        break;
                    // token_stat and reference events are accepted and ignored, while unknown
                    // types go to the error path below.
                    case "token_stat":

                        break;
                    case "reference":

                        break;
                    default:
                        ErrReply errResp2 = JsonConvert.DeserializeObject<ErrReply>(txt);
                        string msg2 = "";
                        if (errResp2 is null)
                        {
                            msg2 = txt;
                        }
                        else
                        {
                            msg2 = errResp2.error.message;
                        }
                        PostToWeb(Guid.NewGuid().ToString(), "error", "出错了：" + msg2, false);
                        break;
                }
            }
            catch (Exception ex)
            {
                // Any parse failure, including text that isn't JSON, shows the raw event text to
                // the user.
                PostToWeb(Guid.NewGuid().ToString(), "error", "无法解析返回内容：" + txt);
            }
        }
        /// <summary>
        /// May be raised off the UI thread. Invoke is synchronous, so events are handled one at a
        /// time in the order they arrive.
        /// </summary>
        void RecvReplyMsg(string evt, string data)
        {
            string rep = data.ToString();
            if (_recvContentStreamHandler is null)
            {
                _recvContentStreamHandler = new RecvContentHandler(DealRecvText_Stream);
            }
            if (this.InvokeRequired)
            {
                // 如果调用发生在不同的线程上，则通过Invoke进行同步调用
                this.Invoke(_recvContentStreamHandler, evt, rep);
            }
            else
            {
                // 如果调用发生在创建控件的线程上，则直接调用方法
                _recvContentStreamHandler(evt, rep);
            }
        }
        /// <summary>
        /// Puts a custom "执行JS" command and a separator ahead of the default menu items. The
        /// defaults are copied into a list first because the collection is cleared before
        /// everything is added back in the new order.
        /// </summary>
        private void webView_ContextMenuRequested(object sender, dynamic e)
        {
            List<CoreWebView2ContextMenuItem> menuItemslist = new List<CoreWebView2ContextMenuItem>();
            var markdownItem = webView.CoreWebView2.Environment.CreateContextMenuItem("执行JS", null, CoreWebView2ContextMenuItemKind.Command);
            markdownItem.CustomItemSelected += ItemClick; // 设置点击处理器
            menuItemslist.Add(markdownItem);

            menuItemslist.Add(webView.CoreWebView2.Environment.CreateContextMenuItem("--------", null, CoreWebView2ContextMenuItemKind.Separator));
            foreach (var item in e.MenuItems)
            {
                menuItemslist.Add(item);
            }

            e.MenuItems.Clear();

            foreach (CoreWebView2ContextMenuItem item in menuItemslist)
            {
                e.MenuItems.Add(item);
            }
        }
        private void ItemClick(object sender, dynamic e)
        {
            // The menu callback may arrive off the UI thread, and the input box must run on it.
            if (this.InvokeRequired)
            {
                this.Invoke(new Action(() => OnExecuteJSClicked()));
            }
            else
            {
                OnExecuteJSClicked();
            }
        }
        private void OnExecuteJSClicked()
        {
            // Blank or whitespace input, including a cancelled dialog, does nothing. The script
            // call is not awaited, so the catch sees only exceptions thrown when the call starts.
            string jsCode = Microsoft.VisualBasic.Interaction.InputBox("请输入要执行的JavaScript代码:", "执行JS代码", "console.log(document.body.innerHTML);");
            if (!string.IsNullOrWhiteSpace(jsCode))
            {
                try
                {
                    // 异步执行JS代码
                    webView.CoreWebView2.ExecuteScriptAsync(jsCode);
                }
                catch (Exception ex)
                {
                    AutoCloseToolTip.ShowError("LKE", "执行JS代码出错: " + ex.Message, 3000);
                }
            }
        }
        /// <summary>
        /// State for InitFunctions: the pattern and the name-to-item map are built once per pane.
        /// </summary>
        bool isInitFunctions = false;
        string regexFunExpress = "";
        Dictionary<string, FunItem> funDic = new Dictionary<string, FunItem>();
        private void InitFunctions()
        {
            try
            {

                if (!isInitFunctions)
                {
                    // The flag is set before building, so a failure is not retried and
                    // regexFunExpress keeps whatever value it had, which is empty if nothing was
                    // built.
                    isInitFunctions = true;
                    Dictionary<string, FunItem> allFuncList = new Dictionary<string, FunItem>();
                    DocHelper.ReadFunsFromUserUI(ref allFuncList);
                    List<string> funListKeys = new List<string>();
                    foreach (var itm in allFuncList)
                    {
                        // Names have "..." removed and are trimmed. When two entries clean to the
                        // same name, the first one wins in funDic, though the name goes into the
                        // key list for both.
                        string funN = itm.Key.Replace("...", "").Trim();
                        var fun_ = itm.Value;
                        funListKeys.Add(funN);
                        if (!funDic.ContainsKey(funN))
                        {
                            funDic.Add(funN, fun_);
                        }
                    }
                    //必须从长至短
                    funListKeys = funListKeys.OrderByDescending(k => k.Length).ToList();

                    // 正则表达式（匹配<a>和<pre>及其内容）
                    string regexExclude = @"(<a\b[^>]*>.*?</a>)|(<pre\b[^>]*>.*?</pre>)";
                    // Longer names come first in the alternation, so a name that contains a
                    // shorter one is matched whole instead of the shorter one matching inside it.
                    StringBuilder sb = new StringBuilder();
                    foreach (string s in funListKeys)
                    {
                        if (s.Length < 3)
                        {
                            continue;
                        }
                        if (!Regex.IsMatch(s, @"[\u4e00-\u9fa5]+"))
                        {
                            continue;
                        }
                        sb.Append(Regex.Escape(s));
                        sb.Append("|");
                    }
                    if (funListKeys.Count > 0)
                    {
                        // Removes the trailing "|" left after the last name.
                        sb.Length -= 1;
                    }
                    // Group 1 is a whole <a> block, group 2 a whole <pre> block, and group 3 a
                    // function name. The exclusions are tried first at each position, so names
                    // inside links or code are taken in as part of those matches and left
                    // unchanged.
                    regexFunExpress = @"" + regexExclude + "|(" + sb.ToString() + ")";
                }
            }
            catch (Exception ex)
            {
                Log.Err(ex.ToString());
            }

        }
        private string DealFunctions(string txt)
        {
            string t = txt;
            try
            {
                // Builds the pattern only on the first call, then returns at once on later calls.
                InitFunctions();
                RegexOptions options = RegexOptions.IgnoreCase | RegexOptions.Compiled;
                Regex rgx = new Regex(regexFunExpress, options);
                t = rgx.Replace(t, ReplaceAction);
                return t;
            }
            catch (Exception ex)
            {
                Log.Err(ex.ToString());
            }
            return t;
        }
        private string ReplaceAction(Match m)
        {
            string funName = m.Value;
            string result = "";
            try
            {
                // A match from group 1 or 2 is an existing link or code block and is returned
                // unchanged.
                if (m.Groups[1].Success || m.Groups[2].Success)
                {
                    result = m.Value;
                }
                else
                {
                    // With IgnoreCase, a match whose casing differs from the stored key is not
                    // found in the dictionary; the catch then returns the matched text unchanged.
                    FunItem funItm = funDic[funName];
                    string btnInfo = funItm.buttonID + "," + funItm.action;
                    // The onclick argument is "buttonID,action", the same string the ShowFunDlg
                    // case splits on its comma.
                    string link_1 = @"<a href=""#"" onclick=""ShowFunDlg('" + btnInfo + @"')"">";
                    string link_1_end = @"</a>";
                    result = link_1 + funName + link_1_end;
                }
                
            }
            catch (Exception ex)
            {
                result = funName;
            }
            return result;
        }
        /// <summary>
        /// Built on first use and then reused for every message.
        /// </summary>
        Markdig.MarkdownPipeline pipeline = null;
        private string MdToHtml(string txt)
        {
            try
            {
                if (pipeline is null)
                {
                    // DisableHtml keeps raw HTML in reply text from being passed through as
                    // markup.
                    pipeline = new MarkdownPipelineBuilder().DisableHtml().Build();
                }
                return Markdown.ToHtml(txt, pipeline);
            }
            catch (Exception ex)
            {
                // On a conversion failure the Markdown text is posted unchanged.
                return txt;
            }
        }
    }
}
