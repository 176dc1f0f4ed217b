/*
 * Tests the AI command, sheet-analysis and common-phrase forms on a fresh sheet from Env, calling
 * each form's own methods and checking the text it shows or the cells it writes.
 */
using System.Linq;
using VelnoMex.AITool.Part_AIText;
using VelnoMex.AITool.Part_Analysis;
using Xunit;

namespace VelnoMex.AITool.Tests
{
    public class AnalysisTests
    {
        [Fact]
        public void Command_ShowsTheStreamedReply_AndFindsItsVbaBlock()
        {
            Env.NewSheet();
            using (var form = new AI_Command_Form())
            {
                Env.Get<System.Windows.Forms.TextBox>(form, "tbCommand").Text = "```vba\nRange(\"A1\").Value = 1\n```";
                // Creating the form installs WinForms' synchronization context on the test thread,
                // so blocking on SendAsync there would deadlock awaits that resume on it; running
                // it on the pool avoids that.
                System.Threading.Tasks.Task.Run(() => form.SendAsync()).Wait();
                Assert.Contains("Range(\"A1\")", form.ReplyText);
                // The fence lines are stripped and the code's trailing newline is kept.
                Assert.Equal("Range(\"A1\").Value = 1\n", form.VbaCode());
            }
        }

        [Fact]
        public void SheetAnalysis_SendsTheUsedRange_AndShowsTheAnswer()
        {
            var ws = Env.NewSheet();
            ws.Range["A1:B2"].Value2 = new object[,] { { "地区", "销售额" }, { "华东", 10 } };
            using (var form = new AI_SheetAnalsis_Form())
            {
                System.Threading.Tasks.Task.Run(() => form.AnalyseAsync()).Wait();
                Assert.Contains("华东", form.ResultText);
            }
        }

        [Fact]
        public void CommonPhrase_IsKept_AndWrittenIntoTheSelection()
        {
            var ws = Env.NewSheet();
            ws.Range["B2:B3"].Select();
            using (var form = new CommonPhrasesDemo_Form())
            {
                form.AddPhrase("问候", "您好，请问有什么可以帮您？");
                var item = form.Phrases.Single(p => p.Phrase.StartsWith("您好"));
                form.WritePhrase(item);
            }
            Assert.Equal("您好，请问有什么可以帮您？", ws.Range["B3"].Value2);
            // A new form still lists the category, so the phrase is kept past the form that added
            // it.
            using (var again = new CommonPhrasesDemo_Form())
                Assert.Contains(again.Phrases, p => p.Category == "问候");
        }
    }
}
