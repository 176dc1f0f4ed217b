/*
 * Loads the built add-in into an ExcelHost host, checks that the ribbon has the AI tab and that
 * clicking the translate button opens its form, then unloads the add-in.
 */
using System.Linq;
using System.Windows.Forms;
using VelnoMex.AITool.Part_AIText;
using VelnoMex.Constant;
using Xunit;

namespace VelnoMex.AITool.Tests
{
    public class HostTests
    {
        [Fact]
        public void AddInsRibbon_HasTheAITab_AndItsButtonOpensTheFormThroughPluginInvoker()
        {
            Env.NewSheet();
            var before = GLB.xlApp;
            var host = new ExcelHost.Host();
            host.App.Workbooks.Add();
            try
            {
                host.LoadAddIn(typeof(global::VelnoMex.ThisAddIn).Assembly.Location);
                Assert.Equal("AI工具", (string)host.Ribbon.Find("tabVelnoMexAI").Attribute("label"));
                host.Click("btn_AI_Translate");
                var form = Application.OpenForms.OfType<AI_TextTranslate_Form>().Single();
                form.Close();
            }
            finally
            {
                host.Unload();
                // Restores the shared GLB.xlApp saved at the start, so later tests keep Env's
                // Excel even if this test fails.
                GLB.xlApp = before;
            }
        }
    }
}
