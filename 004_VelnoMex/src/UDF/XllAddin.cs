/*
 * Excel-DNA load and unload hooks. On load, the IntelliSense server is installed unless the Excel
 * window title contains "wps"; on unload, it is uninstalled. Failures in either step are
 * swallowed, so opening and closing the add-in go on.
 */
using ExcelDna.IntelliSense;
using ExcelDna.Integration;
using VelnoMex.UDF.Comm;

namespace VelnoMex.UDF
{
    internal class XllAddin : IExcelAddIn
    {
        public void AutoOpen()
        {
            try
            {
                string tt = WindowTitleApi.GetExcelWindowTitle().ToLower();
                if (tt.IndexOf("wps") < 0)
                {
                    //强制用 Dna原来的提示，而不是系统自带的提示
                    IntelliSenseServer.Install();
                }
            }
            catch
            {

            }
            
        }
        public void AutoClose()
        {

            try
            {
                //需要关闭函数提示，之后再登录后，如果函数的提示界面卡死，需要先经过此处理才能解决
                IntelliSenseServer.Uninstall();
            }
            catch
            { }
            
        }
    }
}
