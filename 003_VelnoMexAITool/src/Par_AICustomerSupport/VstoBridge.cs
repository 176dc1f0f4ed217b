/*
 * Exposes a COM object whose methods page script can call, forwarding each call unchanged to the
 * owning support pane.
 */
using System.Runtime.InteropServices;
using System.Windows.Forms;

namespace VelnoMex.AITool.Par_AICustomerSupport
{
    // ComVisible(true) is required for WebView2 to see this class
    [ComVisible(true)]
    public class VstoBridge
    {
        /// <summary>
        /// Set once by the constructor and never reassigned, so every call reaches the pane it was
        /// built with.
        /// </summary>
        private readonly AICustomerSupport_Pane _pane;

        public VstoBridge(AICustomerSupport_Pane pane)
        {
            _pane = pane;
        }

        public void OpenFilePicker()
        {
            _pane.OpenFilePicker();
        }

        /// <summary>
        /// Both strings pass through without null or format checks; the pane must handle them.
        /// </summary>
        public void SetConversationInfo(string conversationId, string account)
        {
            _pane.SetConversationInfo(conversationId, account);
        }
    }
}
