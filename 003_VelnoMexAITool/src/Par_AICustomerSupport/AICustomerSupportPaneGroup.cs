/*
 * Customizes the base pane group so that the task pane for each Excel window is built by the base
 * class and, when already visible, has its hosted control fetched as the support pane type.
 */
using System;

using Microsoft.Office.Core;
using Microsoft.Office.Interop.Excel;
using Microsoft.Office.Tools;
using Office = Microsoft.Office.Core;
using System.Windows.Forms;
using VelnoMex.Component;

namespace VelnoMex.AITool.Par_AICustomerSupport
{
    /// <summary>
    /// AI人工客服消息通知
    /// </summary>
    public class AICustomerSupportPaneGroup : CustomPaneGroup
    {
        /// <summary>
        /// Passes every setting through unchanged; allowMultiPane defaults to false.
        /// </summary>
        public AICustomerSupportPaneGroup(string tglBtnName, Type userControlType, string title, MsoCTPDockPosition position, int width, bool allowMultiPane = false) : base(tglBtnName, userControlType, title, position, width, allowMultiPane)
        {
        }

        protected override Microsoft.Office.Tools.CustomTaskPane CreatePane(Window wnd)
        {
            Microsoft.Office.Tools.CustomTaskPane customPane = base.CreatePane(wnd);

            if (customPane.Visible)
            {
                // The explicit cast throws InvalidCastException if the hosted control is of
                // another type.
                AICustomerSupport_Pane ctrl = (AICustomerSupport_Pane)CustomPanesMag.GetUserControl(customPane);
            }
            return customPane;
        }
    }
}
