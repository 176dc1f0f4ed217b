/*
 * Keeps one right-docked, 520-wide pane group for the formula assistant in a static field, and
 * forwards the ribbon button's pressed-state query and click toggle to it. The group subclass
 * delegates pane creation to its base class and returns that pane unchanged.
 */
using VelnoMex.AITool.Part_AIGenFormula;
using VelnoMex.Component;
using Microsoft.Office.Core;
using System;
using Excel = Microsoft.Office.Interop.Excel;

namespace VelnoMex.AITool.AIGenFormula
{
    public class AIAssistantMag
    {
        /// <summary>
        /// Created once, when the class is first used, so every call shares the same group; the
        /// last argument is allowMultiPane.
        /// </summary>
        private static AIAssiatantPaneGroup ctpGroup = new AIAssiatantPaneGroup("btn_AI_GenFormula",
            typeof(VelnoMex.AITool.Part_AIGenFormula.AIAssistant_Pane),
            title: "AI公式助手",
            position: MsoCTPDockPosition.msoCTPDockPositionRight,
            width: 520, false);

        public static bool RetPressed()
        {
            return ctpGroup.RetPressed();
        }

        public static void Click(bool pressed)
        {
            ctpGroup.ToggleBtn_Click(pressed);
        }
    }

    public class AIAssiatantPaneGroup : CustomPaneGroup
    {
        public AIAssiatantPaneGroup(string tglBtnName,
            Type userControlType,
            string title,
            MsoCTPDockPosition position,
            int width,
            bool allowMultiPane) : base(tglBtnName, userControlType, title, position, width, allowMultiPane)
        { }

        /// <summary>
        /// The base class builds the pane for the given window; the override hands it back as is.
        /// </summary>
        protected override Microsoft.Office.Tools.CustomTaskPane CreatePane(Excel.Window wnd)
        {
            var ctp = base.CreatePane(wnd);
            if (ctp.Visible)
            {
                var uc = (AIAssistant_Pane)CustomPanesMag.GetUserControl(ctp);
            }
            return ctp;
        }
    }
}
