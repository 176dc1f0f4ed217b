/*
 * Declares an abstract source that maps report row and column indexes to a cell address, a file
 * path and a ReportCellInfo record.
 */
namespace VelnoMex.Utils
{
    public abstract class ReportAreaDatar
    {
        public abstract string GetReportWsCellAddress(int rowIndex, int colIndex);

        public abstract string GetReportFilePath();

        public abstract ReportCellInfo GetReportCellInfo(int rowIndex, int colIndex);
    }

    public class ReportCellInfo
    { 
        public string FilePath;

        public string WsName="";

        public string CellAddress="";

        /// <summary>
        /// Every field starts as an empty string, so a freshly built record has no null members.
        /// </summary>
        public ReportCellInfo()
        {
            FilePath = "";
            WsName = "";
            CellAddress = "";
        }
    }
}
