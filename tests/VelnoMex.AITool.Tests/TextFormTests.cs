using System.Collections.Generic;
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
    /// Each text form's worker, as its preview runs it for one model: the range's texts go to the v3 stand-in
    /// (015's workflow, the vendor stand-in) and the answers land in the cells that held them.
    /// </summary>
    public class TextFormTests
    {
        static MultiAreaDatar Read(Excel.Range r)
        {
            var mdr = new MultiAreaDatar();
            mdr.Read(r, false, true);
            return mdr;
        }

        static int Start(Form form)
        {
            Env.Get<TaskManager>(form, "_taskManager").StartTask();
            return Env.Get<IModelRegistry>(form, "_modelRegistry").GetSelectedModelIds().First();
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
                Assert.True((bool)Env.Call(form, "AskProcess", UserCertHelper.GetLocalUserCert(), true, model, mdr, "", AiFuncHelper.BuildValueLocationMap(mdr)));
                var data = (object[,])mdr.rectData;
                Assert.Equal("1+1", data[2, 1]);
                Assert.Equal("为什么天是蓝的", data[3, 1]);
            }
        }

        [Fact]
        public void Translate_WritesTheTranslations()
        {
            var ws = Env.NewSheet();
            ws.Range["A1:A2"].Value2 = new object[,] { { "你好" }, { "谢谢" } };
            using (var form = new AI_TextTranslate_Form())
            {
                var mdr = Read(ws.Range["A1:A2"]);
                var model = Start(form);
                Assert.True((bool)Env.Call(form, "TranslateProcess", UserCertHelper.GetLocalUserCert(), "英文", model, mdr, AiFuncHelper.BuildValueLocationMap(mdr)));
                Assert.Equal("谢谢", ((object[,])mdr.rectData)[2, 1]);
            }
        }

        [Fact]
        public void Split_WritesEachTextsParts()
        {
            var ws = Env.NewSheet();
            ws.Range["A1"].Value2 = "张三,13800000000";
            using (var form = new AI_TextSplit_Form())
            {
                var mdr = Read(ws.Range["A1"]);
                var model = Start(form);
                Assert.True((bool)Env.Call(form, "SplitProcess", UserCertHelper.GetLocalUserCert(), "姓名和电话", mdr, model));
                Assert.Equal(new List<string> { "张三", "13800000000" }, ((object[,])mdr.rectData)[1, 1]);
            }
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
                Assert.True((bool)Env.Call(form, "FindSimilarityProcess", UserCertHelper.GetLocalUserCert(), tar, find, model, AiFuncHelper.BuildValueLocationMap(tar)));
                Assert.Equal("北京朝阳", ((object[,])tar.rectData)[1, 1]);
            }
        }
    }
}
