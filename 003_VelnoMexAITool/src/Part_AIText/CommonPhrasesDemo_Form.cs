/*
 * Phrases load from a JSON list in the settings when the form is built, and an empty list is used
 * when nothing is stored. They live in Phrases while the form is open. Adding or deleting a phrase
 * changes Phrases, then Save writes the whole list back and Fill redraws the list view from it.
 * Each list item carries its PhraseItem in Tag, which is how deletion and double-click find the
 * phrase.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using common_phrases.CommonPhrasesControl;
using Newtonsoft.Json;
using VelnoMex.Component;
using VelnoMex.Constant;
using VelnoMex.Utils;
using WinExcel = Microsoft.Office.Interop.Excel;

namespace VelnoMex.AITool.Part_AIText
{
    /// <summary>
    /// Common phrases, grouped by category and kept in the settings (VelnoMex/AICommonPhrases/items):
    /// add or delete one; a double-click writes the phrase into the selected cells (with Backup).
    /// </summary>
    public class CommonPhrasesDemo_Form : MyForm
    {
        private readonly ListView lv = new ListView { View = View.Details, FullRowSelect = true, Location = new Point(12, 12), Size = new Size(420, 300) };
        private readonly TextBox tbCategory = new TextBox { Location = new Point(12, 322), Width = 100 };
        private readonly TextBox tbPhrase = new TextBox { Location = new Point(118, 322), Width = 220 };
        private readonly Button btnAdd = new Button { Text = "添加", Location = new Point(344, 320), Width = 40 };
        private readonly Button btnDel = new Button { Text = "删除", Location = new Point(390, 320), Width = 42 };
        public List<PhraseItem> Phrases { get; private set; } = new List<PhraseItem>();

        public CommonPhrasesDemo_Form()
        {
            Text = "AI常用语";
            Name = "CommonPhrasesDemo_Form";
            ClientSize = new Size(444, 356);
            lv.Columns.Add("分类", 100);
            lv.Columns.Add("常用语", 300);
            Controls.AddRange(new Control[] { lv, tbCategory, tbPhrase, btnAdd, btnDel });
            btnAdd.Click += (s, e) => AddPhrase(tbCategory.Text.Trim(), tbPhrase.Text.Trim());
            btnDel.Click += (s, e) =>
            {
                // Items are removed by the reference stored in Tag, so phrases that look the same
                // are still told apart.
                foreach (ListViewItem item in lv.SelectedItems) Phrases.Remove((PhraseItem)item.Tag);
                Save();
            };
            lv.DoubleClick += (s, e) => { if (lv.SelectedItems.Count > 0) WritePhrase((PhraseItem)lv.SelectedItems[0].Tag); };
            Phrases = JsonConvert.DeserializeObject<List<PhraseItem>>(AppSettingHelper.GetValue("VelnoMex", "AICommonPhrases", "items", "[]")) ?? new List<PhraseItem>();
            Fill();
        }

        public void AddPhrase(string category, string phrase)
        {
            // An empty phrase is ignored; the same text may appear under different categories, but
            // not twice in one category.
            if (string.IsNullOrEmpty(phrase) || Phrases.Any(p => p.Phrase == phrase && p.Category == category)) return;
            Phrases.Add(new PhraseItem { Category = category, Phrase = phrase });
            Save();
        }

        private void Save()
        {
            AppSettingHelper.SetValue("VelnoMex", "AICommonPhrases", "items", JsonConvert.SerializeObject(Phrases));
            Fill();
        }

        private void Fill()
        {
            lv.Items.Clear();
            // OrderBy is stable, so the phrases in one category keep the order in which they were
            // added.
            foreach (var p in Phrases.OrderBy(p => p.Category))
                lv.Items.Add(new ListViewItem(new[] { p.Category, p.Phrase }) { Tag = p });
        }

        public void WritePhrase(PhraseItem item)
        {
            var sel = GLB.xlApp.Selection as WinExcel.Range;
            if (sel == null) return;
            Backup.Backup_RngValue(sel);
            // A single value assigned to a multi-cell range fills every selected cell with the
            // phrase; the old values are backed up first.
            sel.Value2 = item.Phrase;
            Backup.Backup_DoOK();
        }
    }
}
