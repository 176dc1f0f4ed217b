using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using VelnoMex.Component;

namespace VelnoMex.Component
{
    /// <summary>One short text shown as a clickable label (the forms name it beside 010's controls).</summary>
    public class Bubble : Label
    {
        public Bubble()
        {
            AutoSize = true;
            Padding = new Padding(6, 3, 6, 3);
            Margin = new Padding(3);
            BackColor = Color.FromArgb(232, 240, 254);
            Cursor = Cursors.Hand;
        }
    }
}

namespace VelnoMex.AITool.Controls
{
    /// <summary>
    /// A flowing panel of bubbles: the designer's items, or the list saved in the settings, newest first;
    /// a click hands the bubble to BubbleClickHandler and the context menu removes one.
    /// </summary>
    public class BubblePanel : FlowLayoutPanel
    {
        private readonly ContextMenuStrip _menu = new ContextMenuStrip();

        public BubblePanel()
        {
            AutoScroll = true;
            _menu.Items.Add("删除", null, (s, e) =>
            {
                if (_menu.SourceControl is Bubble b) { Controls.Remove(b); b.Dispose(); }
            });
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public List<string> DesignerItems { get; } = new List<string>();

        [Browsable(false)]
        public Action<Bubble> BubbleClickHandler { get; set; }

        public IEnumerable<string> Items => Controls.OfType<Bubble>().Select(b => b.Text);

        public void AddItem(string text)
        {
            if (string.IsNullOrEmpty(text) || Items.Contains(text)) return;
            var bubble = new Bubble { Text = text, ContextMenuStrip = _menu };
            bubble.Click += (s, e) => BubbleClickHandler?.Invoke(bubble);
            Controls.Add(bubble);
            Controls.SetChildIndex(bubble, 0);
        }

        /// <summary>Shows the saved list, or the designer's items when nothing is saved yet.</summary>
        public void LoadFromSetting(string appName, string section, string key, string separator)
        {
            string saved = AppSettingHelper.GetValue(appName, section, key, "");
            var items = string.IsNullOrEmpty(saved) ? DesignerItems.ToArray() : saved.Split(new[] { separator }, StringSplitOptions.RemoveEmptyEntries);
            foreach (var b in Controls.OfType<Bubble>().ToList()) { Controls.Remove(b); b.Dispose(); }
            foreach (var item in Enumerable.Reverse(items)) AddItem(item);
        }

        public void SaveToSetting(string appName, string section, string key, string separator)
        {
            AppSettingHelper.SetValue(appName, section, key, string.Join(separator, Items));
        }
    }
}
