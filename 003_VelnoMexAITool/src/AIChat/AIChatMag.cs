/*
 * Shows a right-docked Excel task pane for a chosen chat model, one pane per Excel window.
 * AIChatMag holds one shared pane group, and ShowModel looks up the active window's pane, creates
 * and registers it under the window handle if absent, makes it visible and then passes the model
 * to the hosted AIChat_Pane.
 */
using VelnoMex.Component;
using VelnoMex.Constant;
using VelnoMex.Utils;
using Microsoft.Office.Interop.Excel;
using Microsoft.Office.Core;
using Microsoft.Office.Tools;
using System;
using System.Windows.Forms;

namespace VelnoMex.AITool.AIChat
{
    /// <summary>
    /// Start-page address for each chat service, one field per service.
    /// </summary>
    public static class AIChatModelUrl
    {
        public static string DeepSeek = "https://chat.deepseek.com/";
        public static string TongYiQianWen = "https://chat.qwen.ai/";
        public static string DouBao = "https://www.doubao.com/chat/";
        public static string YuanBao = "https://yuanbao.tencent.com/chat/";
        public static string Kimi = "https://www.kimi.com/";
        public static string MiTa = "https://metaso.cn/?s=buk";
        public static string WenXinYiYan = "https://yiyan.baidu.com/agreement";
        public static string LingXi = "https://lingxi.wps.cn/";
    }
    internal class AIChatMag
    {
        /// <summary>
        /// One static group serves every call, so all windows share its pane registry; it is built
        /// with width 520 and multi-pane set to false.
        /// </summary>
        private static AIChatPaneGroup ctpGroup = new AIChatPaneGroup("btn_AI_DeepSeek",
            typeof(AIChat_Pane), "AI对话", MsoCTPDockPosition.msoCTPDockPositionRight, 520,false);

        public static void ShowModel(AIChatModelType model)
        {
            ctpGroup.ShowModel(model);
        }
    }

    public class AIChatPaneGroup : CustomPaneGroup
    {
        public AIChatPaneGroup(
            string tglBtnName, Type userControlType,
            string title, MsoCTPDockPosition position,
            int width, bool allowMultiPane)
            : base(tglBtnName, userControlType, title, position, width, allowMultiPane) { }

        protected override CustomTaskPane CreatePane(Window wnd)
        {
            CustomTaskPane ctp = base.CreatePane(wnd);
            // Init runs at creation when the base returns an already visible pane; a hidden
            // new pane is initialised the first time it is shown. The cast throws
            // InvalidCastException if the hosted control is not an AIChat_Pane.
            WhenShown(ctp, () => ((AIChat_Pane)CustomPanesMag.GetUserControl(ctp)).Init());
            return ctp;
        }

        public void ShowModel(AIChatModelType model)
        {
            // Uses whichever Excel window is active at call time, so the pane appears in that
            // window only.
            Window window = GLB.xlApp.ActiveWindow;
            CommHelper.PR("窗体句柄："+window.Hwnd.ToString());
            CustomTaskPane ctp = GetPane(window);
            if (ctp == null)
            {
                ctp = this.CreatePane(window);
                // Registering under Hwnd lets a later call for the same window reuse this pane
                // instead of creating another.
                m_Panes.Add(window.Hwnd, ctp);
            }
            // A pane the user closed is still registered, so it is shown again rather than
            // recreated.
            if (!ctp.Visible)
            {
                ctp.Visible = true;
            }
            AIChat_Pane pane = (AIChat_Pane)CustomPanesMag.GetUserControl(ctp);
            pane.ShowModel(model);
        }
    }
}
