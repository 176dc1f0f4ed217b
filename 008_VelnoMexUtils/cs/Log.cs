using System;
using System.IO;
using VelnoMex.Constant;

namespace VelnoMex.Utils
{
    /// <summary>
    /// The add-in's log: each line goes to a daily file under GLB.AppPath\Log\Error, \Debug or \Info
    /// (the Error folder is the one the log upload zips).
    /// </summary>
    public static class Log
    {
        private static readonly object gate = new object();

        public static void Err(string msg) { Write("Error", msg); }

        public static void Debug(string msg) { Write("Debug", msg); }

        public static void Info(string msg) { Write("Info", msg); }

        private static void Write(string kind, string msg)
        {
            try
            {
                string dir = Path.Combine(GLB.AppPath, "Log", kind);
                lock (gate)
                {
                    Directory.CreateDirectory(dir);
                    File.AppendAllText(Path.Combine(dir, DateTime.Now.ToString("yyyyMMdd") + ".log"),
                        DateTime.Now.ToString("HH:mm:ss.fff ") + msg + Environment.NewLine);
                }
            }
            catch (IOException) { }
            catch (UnauthorizedAccessException) { }
        }
    }
}
