/*
 * Plugin entry point that the host calls for lifecycle events and ribbon callbacks. Lifecycle,
 * hotkey and right-bar hooks are empty. Button, toggle, image and visibility callbacks are
 * delegated to CallBack without the callback name, while the enabled, label, content and supertip
 * callbacks return fixed values.
 */
using VelnoMex.Constant;
using Microsoft.Office.Core;
using System.Drawing;

namespace VelnoMex.AITool
{
    public class Main : IRibbonPlugin, IPlugin
    {
        public void Startup()
        {

        }

        public void Shutdown()
        {

        }

        public void HotKey_Action(string funName, string tag)
        {

        }

        public void RightBar_Action(string funName)
        {

        }

        #region 操作区域
        //这是按钮触发的动作，需要elseif判断不同按钮
        public void Btn_Action(string callbackName, IRibbonControl control)
        {
            // callbackName is ignored here and in every forwarding method; CallBack tells controls
            // apart by control.Id alone.
            CallBack.Btn_Action(control);
        }

        //这是按钮的初始状态
        public bool GetPressed_Action(string callbackName, IRibbonControl control)
        {
            return CallBack.GetPressed_Action(control);
        }
        public void TglBtn_Action(string callbackName, IRibbonControl control, bool pressed)
        {
            CallBack.TglBtn_Action(control, pressed);
        }
        #endregion

        #region 属性操作区域
        //下面这三个是按钮的属性：打开、显示、图标
        public Bitmap GetImage_Action(string callbackName, IRibbonControl control)
        {
            return CallBack.GetImage_Action(control);
        }
        public bool GetVisible_Action(string callbackName, IRibbonControl control)
        {
            return CallBack.GetVisible_Action(control);
        }

        //下面这两个没开放
        public bool GetEnabled_Action(string callbackName, IRibbonControl control)
        {
            // Fixed true, so no control is disabled through this callback.
            return true;
        }
        public string GetLabel_Action(string callbackName, IRibbonControl control)
        {
            // Fixed empty string for every control, whatever its id.
            return string.Empty;
        }

        //下面这两个二级文字菜单的，只能读取，不能设置，所以无视
        public string GetContent_Action(string callbackName, IRibbonControl control)
        {
            return string.Empty;
        }
        public string GetSupertip_Action(string callbackName, IRibbonControl control)
        {
            return string.Empty;
        }
        #endregion
    }
}
