/*
 * Manages clickable text bubbles inside flow panels and mirrors their order in a per-panel list of
 * texts that the caller owns. Each bubble created or adopted here gets the caller's click action
 * and a shared context menu whose single item deletes the bubble that opened it. Bubbles come from
 * three paths: adopting ones already in a panel, loading a string array, or typing text into a
 * temporary input box placed under a button. Every panel passed in must already be a key in
 * PanelBubbleOrderDic, because the list is looked up with the indexer.
 */
using VelnoMex.Component;
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace VelnoMex.AITool.Comm
{
    /// <summary>
    /// 助手类，用于添加“示例提问”和“历史记录提问”
    /// </summary>
    class BubbleHelper
    {
        public Form Form { get; set; }
        /// <summary>
        /// 一个泡泡被单击时执行的操作
        /// 具体实现这个Action方法时可自定义操作，<br/>
        /// 但应包含下面两句话，一是改变该泡泡顺序，<br/>
        /// 二是初始化AI对话聊天
        /// 1：改变排序：将本次选中的泡泡，如果不是第一位，则提升为第一位，<br/>
        /// 总之要让最后选择的那一项在此容器的最前面<br/>
        /// swapList.Remove(clickedButton.Text); <br/>
        /// swapList.Insert(0, clickedButton.Text);<br/>
        /// 2：将聊天项文本写入输入框并执行聊天<br/>
        /// preInputContainer.Text = clickedButton.Text.Trim(); <br/>
        /// aiExamplesFuncbtn.PerformClick(); <br/>
        /// 3: 将聊天历史拼接到输入框文本前
        /// preInputContainer.Text = prevcontent+Environment.NewLine+clickedButton.Text.Trim(); <br/>
        /// </summary>
        public Action<Bubble, FlowLayoutPanel> BubbleClickHandler { get; set; }
        public Dictionary<FlowLayoutPanel, List<string>> PanelBubbleOrderDic { get; set; }
        /// <summary>
        /// One menu serves all bubbles. OnBubbleDelete finds the clicked bubble through the menu's
        /// SourceControl.
        /// </summary>
        private ContextMenuStrip BubbleMenu { get; set; }

        /// <summary>
        /// 泡泡控件通用事件绑定，<br/>
        /// 在泡泡控件初始化时应调用此方法，以绑定单击与删除事件
        /// </summary>
        /// <param name="form">对话框窗口，在泡泡控件中加入示例文本时，</param>
        /// <param name="action">泡泡控件被单击时执行的操作</param>
        /// <param name="dic">泡泡控件顺序记录，临时存储控件顺序，<br/>方便后续保存等操作</param>
        public BubbleHelper(Form form, Action<Bubble, FlowLayoutPanel> action, Dictionary<FlowLayoutPanel, List<string>> dic)
        {
            BubbleMenu = new ContextMenuStrip();
            BubbleMenu.Items.Add("删除", null, OnBubbleDelete);
            Form = form;
            BubbleClickHandler = action;
            PanelBubbleOrderDic = dic;
        }
        /// <summary>
        /// 为容器添加所有泡泡的事件，初始化的泡泡
        /// （在用户界面直接创建的泡泡）
        /// </summary>
        /// <param name="panel">需要操作的目标容器</param>
        public void AttachHandlers(FlowLayoutPanel panel)
        {
            foreach (var kv in panel.Controls)
            {
                if (kv is Bubble bubble)
                {
                    bubble.Click += (s, e) => BubbleClickHandler(bubble, panel);
                    bubble.ContextMenuStrip = BubbleMenu;
                    // Texts are appended in the panel's current control order. Calling this twice
                    // on the same panel adds every text and click handler again.
                    PanelBubbleOrderDic[panel].Add(bubble.Text);
                }
            }
        }
        /// <summary>
        /// 泡泡删除操作
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void OnBubbleDelete(object sender, EventArgs e)
        {
            if (sender is ToolStripItem menuItem && menuItem.Owner is ContextMenuStrip cms
                && cms.SourceControl is Bubble bubble)
            {
                FlowLayoutPanel panel = bubble.Parent as FlowLayoutPanel;
                string bubbleContent = bubble.Text;
                // A bubble not parented to a flow panel is still disposed, but no order list is
                // touched.
                panel?.Controls.Remove(bubble);
                bubble.Dispose();
                // List.Remove drops only the first matching text, so with duplicate bubbles one
                // entry remains for the others.
                if (panel != null) PanelBubbleOrderDic[panel].Remove(bubbleContent);
            }
        }
        /// <summary>
        /// 为容器加载历史记录对话
        /// </summary>
        /// <param name="targetButton">添加对话按钮</param>
        /// <param name="targetPanel">存储对话历史记录的容器</param>
        public void CreateInputControls(Button targetButton, FlowLayoutPanel targetPanel)
        {
            // 计算控件位置
            Point screenLocation = targetButton.PointToScreen(Point.Empty);
            // Converts the button's corner through screen coordinates into form coordinates, so
            // the input box sits 5 pixels below the button even when the button is nested in other
            // containers. A button at form (100, 50) with height 30 puts the box at (100, 85).
            Point formLocation = Form.PointToClient(screenLocation);
            int x = formLocation.X;
            int y = formLocation.Y+targetButton.Height+5;
            // 创建富文本框
            RichTextBox rtbInput = new RichTextBox
            {
                Width = 200,
                Height = 80,
                Location = new Point(x, y),
                Anchor = AnchorStyles.Top | AnchorStyles.Left
            };
            // 添加富文本框
            Form.Controls.Add(rtbInput);
            rtbInput.BringToFront();
            rtbInput.Focus();
            // 创建确定按钮
            Button btnOk = new Button
            {
                Size = new Size(24, 24),
                Image = Properties.Resources.yes01,
                Location = new Point(x + rtbInput.Width - 24, y + rtbInput.Height - 24),
                Anchor = AnchorStyles.Bottom | AnchorStyles.Right
            };
            // 添加确定按钮
            Form.Controls.Add(btnOk);
            // The 24-pixel OK button overlaps the box's bottom-right corner. With the box at (100,
            // 85), it sits at (276, 141). Bringing both to the front keeps them above the existing
            // form controls.
            btnOk.BringToFront();
            // 为确定按钮添加事件：将输入的文本加载到 fpnlHistory 容器中
            btnOk.Click += (s, e) =>
            {
                string kw = rtbInput.Text.Trim();
                // Blank or whitespace-only text adds nothing, but the input controls are still
                // removed below.
                if (!string.IsNullOrEmpty(kw))
                {
                    Bubble bubble = new Bubble
                    {
                        Text = kw,
                        AutoSize = true,
                        Margin = new Padding(3)
                    };
                    bubble.Click += (s2, e2) => BubbleClickHandler(bubble, targetPanel);
                    bubble.ContextMenuStrip = BubbleMenu;
                    targetPanel.Controls.Add(bubble);
                    // The new bubble goes first both on screen and in the order list, keeping the
                    // two in step.
                    targetPanel.Controls.SetChildIndex(bubble, 0); //将该聊天项移动至 Panel 容器最前
                    PanelBubbleOrderDic[targetPanel].Insert(0, kw);
                }
                // 移除输入控件
                Form.Controls.Remove(rtbInput);
                Form.Controls.Remove(btnOk);
                rtbInput.Dispose();
                btnOk.Dispose();
            };
        }
        /// <summary>
        /// 向容器加载泡泡
        /// </summary>
        /// <param name="panel">需要加载泡泡的容器</param>
        /// <param name="arr">需要被加载的内容</param>
        public void AddBubblesToPanelFromArray(FlowLayoutPanel panel, string[] arr)
        {
            // ToList takes a snapshot, because removing from panel.Controls while enumerating it
            // would break the loop. Only Bubble controls are removed, and other children stay.
            foreach (Bubble bub in panel.Controls.OfType<Bubble>().ToList())
            {
                PanelBubbleOrderDic[panel].Remove(bub.Text);
                panel.Controls.Remove(bub);
                bub.Dispose();
            }
            foreach (var lt in arr)
            {
                // Null or empty entries are skipped, and the rest are appended in array order.
                if (string.IsNullOrEmpty(lt))
                {
                    continue;
                }
                Bubble bubble = new Bubble
                {
                    Text = lt,
                    AutoSize = true,
                    Margin = new Padding(3)
                };
                bubble.Click += (s, e) => BubbleClickHandler(bubble, panel);
                bubble.ContextMenuStrip = BubbleMenu;
                panel.Controls.Add(bubble);
                PanelBubbleOrderDic[panel].Add(lt);
            }
        }
    }
}
