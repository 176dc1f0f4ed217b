/*
 * Stores the AILke pane's dock position as plain text in the config directory. Other stores can be
 * plugged in through the interface. The file store parses the saved enum name case-insensitively.
 * It falls back to the default given to its constructor when the file is missing, unreadable or
 * unparsable. Saving creates the directory if needed and swallows any I/O error.
 */
using System;
using System.IO;
using VelnoMex.Constant;
using Microsoft.Office.Core;

namespace VelnoMex.AITool.Part_AILke
{
    /// <summary>
    /// VelnoMex.AI.Toolkit 无法引用 VelnoMex.Constant 时，通过本接口把持久化逻辑交给外部实现。
    /// </summary>
    public interface IAILkeDockPositionStore
    {
        MsoCTPDockPosition Load();
        void Save(MsoCTPDockPosition position);
    }

    /// <summary>
    /// 默认实现：与项目 Config 目录下的文本文件交互（文件名由本类自定义）。
    /// </summary>
    public class FileDockPositionStore : IAILkeDockPositionStore
    {
        private const string CONFIG_FILENAME = "AILkePaneDockPosition.config";

        /// <summary>
        /// Built from GLB.ConfigPath when each instance is constructed.
        /// </summary>
        private readonly string _filePath =
            Path.Combine(GLB.ConfigPath, CONFIG_FILENAME);

        private readonly MsoCTPDockPosition _fallback;

        public FileDockPositionStore(MsoCTPDockPosition fallback)
        {
            _fallback = fallback;
        }

        public MsoCTPDockPosition Load()
        {
            try
            {
                if (!File.Exists(_filePath)) return _fallback;
                string raw = File.ReadAllText(_filePath).Trim();
                // Enum.TryParse also accepts numeric strings, so a file holding a number parses as
                // well.
                if (Enum.TryParse(raw, true, out MsoCTPDockPosition value))
                    return value;
            }
            catch { /* 读失败回退默认值 */ }
            return _fallback;
        }

        public void Save(MsoCTPDockPosition position)
        {
            try
            {
                string dir = Path.GetDirectoryName(_filePath);
                if (!string.IsNullOrEmpty(dir) && !Directory.Exists(dir))
                    Directory.CreateDirectory(dir);
                // Writes the enum name, for example msoCTPDockPositionRight, which Load parses
                // back.
                File.WriteAllText(_filePath, position.ToString());
            }
            catch { /* 静默吞掉，避免影响主流程 */ }
        }
    }
}
