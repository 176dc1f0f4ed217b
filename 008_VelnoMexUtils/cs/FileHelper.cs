using System;
using System.Collections.Generic;
using System.IO;

namespace VelnoMex.Utils
{
    /// <summary>
    /// The file-name helpers that the tools call on FileHelper (their workbook-side twins stand in
    /// VelnoMex.ExcelHelper of the UDF part).
    /// </summary>
    public partial class FileHelper
    {
        /// <summary>Removes (or replaces) the characters a file name may not hold.</summary>
        public static string GetLegalFileName(string fn, string replaceString = "")
        {
            string val = fn;
            foreach (char c in Path.GetInvalidFileNameChars())
                val = val.Replace(c.ToString(), replaceString);
            return val;
        }

        /// <summary>Judged by extension only: .xls, .xlsx, .xlsm, .xlsb.</summary>
        public static bool IsExcelFile(string filePath)
        {
            if (filePath == null) return false;
            string ext = Path.GetExtension(filePath).ToLower();
            return ext == ".xls" || ext == ".xlsx" || ext == ".xlsm" || ext == ".xlsb";
        }

        /// <summary>fp itself when free, else the first free of name1.ext, name2.ext, ...</summary>
        public static string GenNearlyFullFileName(string fp)
        {
            string dir = Path.GetDirectoryName(fp);
            string ext = Path.GetExtension(fp);
            string fn = Path.GetFileNameWithoutExtension(fp);
            if (!File.Exists(fp)) return fp;
            for (int i = 1; i <= 100000; i++)
            {
                string cand = Path.Combine(dir, fn + i + ext);
                if (!File.Exists(cand)) return cand;
            }
            return Path.Combine(dir, fn + DateTime.Now.ToString("HHmmss") + ext);
        }

        /// <summary>Adds the files of folder matching pattern to lst, with its subfolders when recursive.</summary>
        public static void DirFileList(string folder, string pattern, List<string> lst, bool recursive)
        {
            if (!Directory.Exists(folder)) return;
            lst.AddRange(Directory.GetFiles(folder, pattern,
                recursive ? SearchOption.AllDirectories : SearchOption.TopDirectoryOnly));
        }
    }
}
