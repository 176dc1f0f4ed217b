using Microsoft.Office.Core;
using Microsoft.Office.Interop.Excel;
using Microsoft.Office.Tools;
using Office = Microsoft.Office.Core;


using VelnoMex.Component;
using VelnoMex.Constant;
namespace VelnoMex.AITool.Par_AICustomerSupport
{
    /// <summary>
    /// 人工客服面板管理器
    /// </summary>
    public class AICustomerSupportMag
    {
        #region 私有字段

        /// <summary>
        /// 自定义窗格组件对象
        /// </summary>
        private static AICustomerSupportPaneGroup ctpGroup = new AICustomerSupportPaneGroup("btn_AI_CustomerService", typeof(AICustomerSupport_Pane), "人工客服支持", MsoCTPDockPosition.msoCTPDockPositionRight, 520);
        #endregion
        #region 公共方法

        /// <summary>
        /// 返回按钮是否被按下
        /// </summary>
        /// <returns></returns>
        public static bool RetPressed() => ctpGroup.RetPressed();


        /// <summary>
        /// 打开/关闭窗格
        /// </summary>
        /// <param name="pressed"></param>
        public static void Click(bool pressed) => ctpGroup.ToggleBtn_Click(pressed);
        #endregion
    }
}
