/*
 * Tests the formula-guide, choice, extraction and chart-report forms. Each test fills the form's
 * private controls through Env.Get and invokes its private handlers through Env.Call, then checks
 * the resulting cells, grid or file. The guide tests also run the OK handler inside
 * Env.Dismissing, so any message box it raises is closed and its text becomes the failure message.
 */
using System;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using VelnoMex.AI.Toolkit;
using VelnoMex.AITool.Comm;
using VelnoMex.AITool.Part_AIText;
using VelnoMex.AITool.Part_Analysis;
using VelnoMex.AITool.Part_FormulaGuide;
using VelnoMex.Component;
using Xunit;
using Excel = Microsoft.Office.Interop.Excel;

namespace VelnoMex.AITool.Tests
{
    public class FormTests
    {
        [Fact]
        public void AskGuide_WritesTheFormulaIntoTheResultCell()
        {
            var ws = Env.NewSheet();
            ws.Range["A1"].Value2 = "这段话的主旨是什么？";
            using (var form = new AI_TextAsk_Guide_Form())
            {
                Env.Get<Textbox_rng>(form, "tbrQuestion").Init(ws.Range["A1"]);
                Env.Get<Textbox_rng>(form, "tbrFormula").Init(ws.Range["C2"]);
                // The index chosen here reappears as the formula's second argument, 2, in the
                // assertion below.
                Env.Get<ComboBox>(form, "cbModelSelect").SelectedIndex = 2;
                var shown = Env.Dismissing(() => Env.Call(form, "btnOk_Click", form, EventArgs.Empty));
                Assert.True(shown.Count == 0, string.Join(" | ", shown));
            }
            // The question cell is referenced relatively as A1 and the third argument is left
            // empty.
            Assert.Equal("=FF.AIAsk(A1,2,)", (string)ws.Range["C2"].Formula);
        }

        [Fact]
        public void TranslateGuide_WritesTheFormulaWithItsLanguage()
        {
            var ws = Env.NewSheet();
            ws.Range["B2"].Value2 = "你好";
            using (var form = new AI_TextTranslate_Guide_Form())
            {
                Env.Get<Textbox_rng>(form, "tbrText").Init(ws.Range["B2"]);
                Env.Get<TextBox>(form, "tbArg").Text = "英文";
                Env.Get<Textbox_rng>(form, "tbrFormula").Init(ws.Range["C2"]);
                var shown = Env.Dismissing(() => Env.Call(form, "btnOk_Click", form, EventArgs.Empty));
                Assert.True(shown.Count == 0, string.Join(" | ", shown));
            }
            // The language typed into tbArg is written as a quoted string literal, followed by a
            // trailing 0.
            Assert.Equal("=FF.AITranslate(B2,\"英文\",0)", (string)ws.Range["C2"].Formula);
            // 004's worksheet function evaluates it through the v3 stand-in (whose vendor answers with the text given).
            ExcelDna.Integration.XllLoader.Load((Excel.ApplicationClass)VelnoMex.Constant.GLB.xlApp, Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "VelnoMex.UDF.Dna.dna"));
            // The helper is private to that assembly, so its BaseUrl is set by reflection; passing
            // true to Type.GetType makes a missing type fail the test at once.
            Type.GetType("VelnoMex.UDF.Subform.HttpClientHelper, VelnoMex.UDF.Dna", true).GetField("BaseUrl").SetValue(null, Env.V3.BaseUrl);
            // Assigning the formula again makes the cell evaluate it now that the function is
            // loaded.
            ws.Range["C2"].Formula = ws.Range["C2"].Formula;
            Assert.Equal("你好", ws.Range["C2"].Value2);
        }

        [Fact]
        public void Choice_AnswersLandOnTheirQuestionRows_AcrossBlankRows()
        {
            var ws = Env.NewSheet();
            ws.Range["A1"].Value2 = "1+1?";
            ws.Range["A3"].Value2 = "天空的颜色?";
            ws.Range["B1"].Value2 = "2"; ws.Range["C1"].Value2 = "3";
            ws.Range["B3"].Value2 = "蓝"; ws.Range["C3"].Value2 = "红";
            using (var form = new AI_TextChoice_Form())
            {
                // The question range A1:A3 includes the blank row 2, which the answers have to
                // skip.
                var questions = new MultiAreaDatar(); questions.Read(ws.Range["A1:A3"], false, true);
                var answers = new MultiAreaDatar(); answers.Read(ws.Range["B1:C3"], false, true);
                Env.Get<TaskManager>(form, "_taskManager").StartTask();
                var modelId = Env.Get<IModelRegistry>(form, "_modelRegistry").GetSelectedModelIds().First();
                // ChoiceProcess is private and takes the signed-in user's certificate, the two
                // data sets and the first selected model id; it returns true on success.
                Assert.True((bool)Env.Call(form, "ChoiceProcess", UserCertHelper.GetLocalUserCert(), questions, answers, modelId));
                // The answers are written back into the questions' data, which is 1-based like an
                // Excel array: rows 1 and 3 now hold the first option of their row, and blank row
                // 2 stays null.
                var data = (object[,])questions.rectData;
                Assert.Equal("2", data[1, 1]);
                Assert.Null(data[2, 1]);
                Assert.Equal("蓝", data[3, 1]);
            }
        }

        [Fact]
        public void ExtractForm_PreviewsTheServicesAnswers_AndExportsThem()
        {
            var ws = Env.NewSheet();
            ws.Range["A1"].Value2 = "订单123";
            ws.Range["A2"].Value2 = "订单456";
            using (var form = new AI_TextExtract_Form())
            {
                Env.Get<Textbox_rng>(form, "tbRng").Init(ws.Range["A1:A2"]);
                Env.Get<TextBox>(form, "tbRule").Text = "订单号";
                // PreviewAsync runs on the pool for the same reason as the other async calls: the
                // form's context would deadlock an await on the test thread.
                System.Threading.Tasks.Task.Run(() => form.PreviewAsync()).Wait();
                var dgv = Env.Get<DataGridView>(form, "dgv");
                // Row 1 holds the second cell's result, so the grid keeps the source order.
                Assert.Equal("订单456", dgv.Rows[1].Cells[0].Value);
                // Answers Export's range prompt with C1. Env.NewSheet clears this handler, so it
                // cannot leak into later tests.
                Excel.ApplicationClass.InputBoxHandler = (p, t, d) => "$C$1";
                Env.Call(form, "Export");
            }
            // The export writes downward from the chosen cell, one row per source cell.
            Assert.Equal("订单123", ws.Range["C1"].Value2);
            Assert.Equal("订单456", ws.Range["C2"].Value2);
        }

        [Fact]
        public void ChartReport_SavesTheServicesAnalysisAsHtml()
        {
            Env.NewSheet();
            using (var form = new AI_ChartReport_Form())
            {
                // The arguments are the certificate, the question and the table as a JSON array of
                // rows, header first; the result is the path of the saved HTML report.
                var path = (string)Env.Call(form, "Query", UserCertHelper.GetLocalUserCert(), "按地区汇总销售额", "[[\"地区\",\"销售额\"],[\"华东\",\"10\"]]");
                Assert.True(File.Exists(path), path);
                Assert.Contains("按地区汇总销售额", File.ReadAllText(path));
                var ws = (Excel.Worksheet)VelnoMex.Constant.GLB.xlApp.ActiveSheet;
                Env.Call(form, "ShowReport", path, true, ws.Range["E1:H10"]);
                // With true, ShowReport places a hyperlink to the report file in the first cell of
                // the given range.
                Assert.Equal(path, ws.Range["E1"].Hyperlinks[1].Address);
            }
        }
    }
}
