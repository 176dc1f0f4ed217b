/*
 * Keeps one static pane group for AILKE_Pane, tied to the tglBtn_AIChat toggle button, and
 * forwards reload, press-state and click calls to it.
 */
using Microsoft.Office.Core;
using VelnoMex.Component;
using System.Timers;
using Timer = System.Timers.Timer;
using VelnoMex.Constant;
using Microsoft.Office.Interop.Excel;
using System.Windows.Forms;
using static System.Diagnostics.Debug;
using System.Diagnostics.Eventing.Reader;
using VelnoMex.AITool.Part_AILke;

namespace VelnoMex.AITool
{
    /// <summary>
    /// AILKE的Pane管理
    /// </summary>
    public class AILKEMag
    {
        private static readonly MsoCTPDockPosition DefaultDockPosition = MsoCTPDockPosition.msoCTPDockPositionRight;

        /// <summary>
        /// Declared before ctpGroup because static fields initialize in order and the group's
        /// constructor already loads from this store; a null store would make the group skip every
        /// load and save.
        /// </summary>
        private static readonly IAILkeDockPositionStore DockPositionStore = new FileDockPositionStore(DefaultDockPosition);

        private static readonly AILkePaneGroup ctpGroup = new AILkePaneGroup("tglBtn_AIChat", typeof(AILKE_Pane), "Lke", DefaultDockPosition, 520, false, DockPositionStore);

        public static void SetDockPositionConfig()
        {
            ctpGroup.ReloadDockPosition();
        }

        public static bool RetPressed()
        {
            return ctpGroup.RetPressed();
        }

        public static void Click(bool pressed)
        {
            ctpGroup.ToggleBtn_Click(pressed);
        }
    }
}
