using System;
using Microsoft.Office.Core;
using Microsoft.Office.Interop.Excel;
using Microsoft.Office.Tools;
using VelnoMex.Component;
using VelnoMex.Constant;

namespace VelnoMex.AITool.Part_AILke
{
    /// <summary>
    /// 小卡乐面板组管理项。
    ///
    /// 目标：
    /// - 用户从工作表 A 打开小卡乐；
    /// - 用户拖动小卡乐到工作表 B 的 Left / Right；
    /// - 返回工作表 A、切到别的软件、关闭再打开时，应恢复用户自己拖出的位置；
    /// - 不在 ExcelChat_Update / 资源更新覆盖的业务类里硬写。
    ///
    /// 因此这里覆盖 CustomPaneGroup 的 ToggleBtn_Click/CreatePane 生命周期，
    /// 按钮按下前先从本地存储读取上次位置，按钮弹起时抓取用户拖拽后的位置并回存。
    /// </summary>
    public class AILkePaneGroup : CustomPaneGroup
    {
        /// <summary>
        /// May be null. Loading and saving then do nothing, and the constructor's position is kept.
        /// </summary>
        private readonly IAILkeDockPositionStore _dockPositionStore;
        private MsoCTPDockPosition _currentDockPosition;

        public AILkePaneGroup(
            string tglBtnName,
            Type userControlType,
            string title,
            MsoCTPDockPosition position,
            int width,
            bool allowMultiPane,
            IAILkeDockPositionStore dockPositionStore)
            : base(tglBtnName, userControlType, title, position, width, allowMultiPane)
        {
            _dockPositionStore = dockPositionStore;
            // Normalized before loading, so a valid side stands even when the store is null or
            // Load throws.
            _currentDockPosition = NormalizeDockPosition(position);

            ReloadDockPosition();
        }

        /// <summary>
        /// Only the four docked sides pass through. Any other value, such as a floating pane,
        /// becomes Right, so a floated pane is saved and restored as Right.
        /// </summary>
        public static MsoCTPDockPosition NormalizeDockPosition(MsoCTPDockPosition pos)
        {
            switch (pos)
            {
                case MsoCTPDockPosition.msoCTPDockPositionLeft:
                case MsoCTPDockPosition.msoCTPDockPositionRight:
                case MsoCTPDockPosition.msoCTPDockPositionTop:
                case MsoCTPDockPosition.msoCTPDockPositionBottom:
                    return pos;

                default:
                    return MsoCTPDockPosition.msoCTPDockPositionRight;
            }
        }

        /// <summary>
        /// 从本地配置重新读取小卡乐 Dock 位置。
        ///
        /// 启动插件时、按钮按下前各调用一次，保证页面已经打开但本地配置刚更新时也能尽量生效。
        /// </summary>
        public void ReloadDockPosition()
        {
            if (_dockPositionStore == null)
                return;

            try
            {
                // If Load throws, the previous position is kept.
                _currentDockPosition = NormalizeDockPosition(_dockPositionStore.Load());
            }
            catch
            {
                // 配置读取失败不影响 AILKE 显示。
            }
        }

        /// <summary>
        /// 按钮生命周期接口。
        /// </summary>
        public override object ToggleBtn_Click(bool pressed)
        {
            if (pressed)
            {
                // 打开前读一次最新位置。
                ReloadDockPosition();
            }
            else
            {
                // 关闭前保存当前位置。用户如果拖到了左/右侧，这里记下来。
                CaptureAndSaveDockPosition();
            }

            // 保留原有 CustomPaneGroup 逻辑。
            object result = base.ToggleBtn_Click(pressed);

            // Capture runs both before and after the base call. If no pane is found afterwards,
            // the second capture returns early and the first saved value stands.
            if (pressed)
            {
                // 创建/显示之后再套用一次，兼容宿主软件内部恢复 DockPosition 的情况。
                ApplyCurrentDockPositionToActivePane();
            }
            else
            {
                // 弹起时也保存一次，兼容用户拖动后立即关闭按钮的场景。
                CaptureAndSaveDockPosition();
            }

            return result;
        }

        /// <summary>
        /// AILKE 这里覆盖创建点，统一改为使用配置中保存的位置，并初始化可见的 Pane。
        /// </summary>
        protected override CustomTaskPane CreatePane(Window wnd)
        {
            ReloadDockPosition();

            CustomTaskPane ctp = base.CreatePane(wnd);
            if (ctp != null)
            {
                ctp.DockPosition = _currentDockPosition;
            }

            // A visible pane is initialized here, a hidden one the first time it is shown. The cast
            // relies on the group being built with AILKE_Pane as its control type, as AILKEMag does.
            if (ctp != null)
            {
                WhenShown(ctp, () => ((AILKE_Pane)CustomPanesMag.GetUserControl(ctp)).Init());
            }

            return ctp;
        }

        /// <summary>
        /// 从当前 Excel 窗口对应的小卡乐 Pane 中读取用户实际拖拽后的位置，并保存。
        /// </summary>
        private void CaptureAndSaveDockPosition()
        {
            if (_dockPositionStore == null)
                return;

            try
            {
                // Only the active window's pane is read. A side chosen in another window is
                // captured only while that window is active.
                Window wnd = GLB.xlApp.ActiveWindow;
                if (wnd == null)
                    return;

                CustomTaskPane ctp = GetPane(wnd);
                if (ctp == null)
                    return;

                _currentDockPosition = NormalizeDockPosition(ctp.DockPosition);
                _dockPositionStore.Save(_currentDockPosition);
            }
            catch
            {
                // 保存配置失败不影响当前会话。
            }
        }

        private void ApplyCurrentDockPositionToActivePane()
        {
            try
            {
                Window wnd = GLB.xlApp.ActiveWindow;
                if (wnd == null)
                    return;

                CustomTaskPane ctp = GetPane(wnd);
                if (ctp != null)
                {
                    ctp.DockPosition = _currentDockPosition;
                }
            }
            catch
            {
                // 某些宿主软件对 CustomTaskPane 的 DockPosition 设置可能受限；此时静默忽略。
            }
        }
    }

}
