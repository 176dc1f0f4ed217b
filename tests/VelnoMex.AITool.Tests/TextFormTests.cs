/*
 * Tests drive the AI text forms end to end against local test servers. Cells are read into a
 * MultiAreaDatar, the form's private task manager is started, and the form's processing method is
 * called through Env's reflection helpers. Results are then checked in the datar's rectData or on
 * the sheet. Export handles the forms that are opened from the ribbon: it fills A1:A2, opens the
 * form through Main.Btn_Action, clicks the split button twice, and pumps messages while the task
 * manager reports processing.
 */
using System.Linq;
using System.Windows.Forms;
using VelnoMex.AI.Toolkit;
using VelnoMex.AITool.Comm;
using VelnoMex.AITool.Part_AIText;
using VelnoMex.Component;
using Xunit;
using Excel = Microsoft.Office.Interop.Excel;

namespace VelnoMex.AITool.Tests
{
    /// <summary>
    /// The text forms, answered by the v3 stand-in (015's workflow, the vendor stand-in).
    /// </summary>
    public class TextFormTests
    {
        /// <summary>
        /// The datar is filled from the range with the two flags as given; its rectData is later
        /// indexed from 1, so data[1, 1] is the range's first cell.
        /// </summary>
        static MultiAreaDatar Read(Excel.Range r)
        {
            var mdr = new MultiAreaDatar();
            mdr.Read(r, false, true);
            return mdr;
        }

        static int Start(Form form)
        {
            // StartTask must run before a processing method is called; the private fields are
            // reached by name, so renaming them breaks these tests.
            Env.Get<TaskManager>(form, "_taskManager").StartTask();
            // First throws when no model is selected, so the registry must hold at least one
            // selected model.
            return Env.Get<IModelRegistry>(form, "_modelRegistry").GetSelectedModelIds().First();
        }

        /// <summary>A1:A2 in the form its ribbon control opens: 预览, then 导出 to C1.</summary>
        static Excel.Worksheet Export<T>(string control, string box, string text, string a1, string a2) where T : Form
        {
            var ws = Env.NewSheet();
            ws.Range["A1:A2"].Value2 = new object[,] { { a1 }, { a2 } };
            new Main().Btn_Action("", new Ctl(control));
            var form = Application.OpenForms.OfType<T>().Single();
            Env.Get<Textbox_rng>(form, "tbRng").Init(ws.Range["A1:A2"]); // shown under Mono, its text at times reads A1
            Env.Get<RichTextBox>(form, box).Text = text;
            // The input box is answered with C1 without a prompt; the handler is static and stays
            // set after this method returns.
            Excel.ApplicationClass.InputBoxHandler = (p, t, d) => "C1";
            var task = Env.Get<TaskManager>(form, "_taskManager");
            var shown = Env.Dismissing(() =>
            {
                // Each pass clicks once and then pumps messages until IsProcessing clears, so the
                // second click (export) only starts after the first run (preview) has finished.
                for (int i = 0; i < 2; i++)
                    for (Env.Call(Env.Get<Control>(form, "splitButton1"), "OnClick", System.EventArgs.Empty); task.IsProcessing;) Application.DoEvents();
            });
            form.Close();
            // Dismissing returns the dialogs shown during the clicks, so an empty list means
            // neither run raised a message.
            Assert.Empty(shown);
            return ws;
        }

        [Fact]
        public void Ask_WritesEachAnswerToEveryCellOfItsQuestion()
        {
            var ws = Env.NewSheet();
            ws.Range["A1:A3"].Value2 = new object[,] { { "为什么天是蓝的" }, { "1+1" }, { "为什么天是蓝的" } };
            using (var form = new AI_TextAsk_Form())
            {
                var mdr = Read(ws.Range["A1:A3"]);
                var model = Start(form);
                // A1 and A3 hold the same question, and the check on row 3 confirms that the one
                // answer reached both cells; the answer starts with the prompt, a blank line, then
                // the question.
                Assert.True((bool)Env.Call(form, "AskProcess", UserCertHelper.GetLocalUserCert(), true, model, mdr, "简答", AiFuncHelper.BuildValueLocationMap(mdr)));
                var data = (object[,])mdr.rectData;
                Assert.Equal("简答\n\n为什么天是蓝的", data[1, 1]);
                Assert.Equal(data[1, 1], data[3, 1]);
            }
        }

        [Fact]
        public void Translate_ExportsEachRowsTranslation()
        {
            var ws = Export<AI_TextTranslate_Form>("btn_AI_Translate", "rtbLan", "英文", "你好", "谢谢");
            // The expected translations equal the source rows, so C1:C2 must hold each row's own
            // text in row order.
            Assert.Equal(new object[] { "你好", "谢谢" }, ((object[,])ws.Range["C1:C2"].Value2).Cast<object>());
        }

        [Fact]
        public void Split_ExportsEveryPartOfEveryRow()
        {
            var ws = Export<AI_TextSplit_Form>("btn_AI_Split", "rtbRule", "姓名,电话", "张三,138", "李四 139");
            // Row 1 is split at a comma and row 2 at a space; the numeric parts read back as
            // doubles because Value2 stores numbers as double.
            Assert.Equal(new object[] { "张三", 138d, "李四", 139d }, ((object[,])ws.Range["C1:D2"].Value2).Cast<object>());
        }

        [Fact]
        public void Similar_FindsTheClosestCandidateForEachTarget()
        {
            var ws = Env.NewSheet();
            ws.Range["A1"].Value2 = "北京市朝阳区";
            ws.Range["B1:B3"].Value2 = new object[,] { { "上海市" }, { "北京朝阳" }, { "广州" } };
            using (var form = new AI_TextSimilar_Form())
            {
                var tar = Read(ws.Range["A1"]);
                var find = Read(ws.Range["B1:B3"]);
                var model = Start(form);
                // The closest candidate is written back into the target datar at A1's place,
                // replacing the target text.
                Assert.True((bool)Env.Call(form, "FindSimilarityProcess", UserCertHelper.GetLocalUserCert(), tar, find, model, AiFuncHelper.BuildValueLocationMap(tar)));
                Assert.Equal("北京朝阳", ((object[,])tar.rectData)[1, 1]);
            }
        }
    }
}
