/*
 * Defines a store that loads and saves the last dock position of a custom task pane.
 */
using Microsoft.Office.Core;

namespace VelnoMex.AITool.Part_AILke
{
    public interface IAILkeDockPositionStore
    {
        /// <summary>
        /// 获取上次保存的停靠位置
        /// </summary>
        MsoCTPDockPosition Load();

        /// <summary>
        /// 保存当前停靠位置
        /// </summary>
        void Save(MsoCTPDockPosition position);
    }
}
