/*
 * Offers static helpers for cleaning file names, splitting paths, listing files by extension,
 * copying folder trees, picking files through a dialog, probing file locks and reading text lines.
 * The folder walkers recurse: GetFileList descends into subfolders before adding the current
 * folder's files, and CopyFolder copies files before its subfolders. Most helpers signal failure
 * through their return value, and the copy and read helpers also log the problem.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text.RegularExpressions;
using System.IO;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace VelnoMex.Utils
{
    public partial class FileHelper
    {

        public static object FilterFileName(string FileName, bool isFull = false)
        {
            // 定义非法字符的正则表达式  包含：/:*?"<>| 及空格
            // 获取文件名部分
            string name = FileName;
            // With isFull only the last path segment is cleaned, so the separators in the
            // directory part are kept and the directory is joined back on afterwards.
            if (isFull) name = Path.GetFileName(FileName);
            // Strips backslash, slash, colon, asterisk, question mark, double quote, angle
            // brackets, pipe and space; for example "a b?.txt" becomes "ab.txt".
            var 非法字符表达式 = new Regex("[\\\\/:*?\"<>| ]");
            name = 非法字符表达式.Replace(name, "");
            if (isFull) name =  Path.Combine(Path.GetDirectoryName(FileName), name);
            return name;
        }

        /// <summary>
        /// Same character set as FilterFileName except that spaces are kept, and it takes no
        /// directory handling, so any separators in a full path are removed too.
        /// </summary>
        public static string RemoveSpecialCharacters(string input)
        {
            // 匹配非法字符的正则表达式
            string pattern = "[\\\\/:*?\"<>|]";
            
            // 使用正则表达式替换匹配到的非法字符
            return Regex.Replace(input, pattern, "");
        }

        public static bool SplitFilePath(string fullpath, ref string path, ref string name)
        {
            if (string.IsNullOrEmpty(fullpath)) { return false; }
            // InStrRev is 1-based and gives 0 when no backslash exists; forward slashes are not
            // treated as separators.
            int 位置 = Strings.InStrRev(fullpath, "\\");

            if (位置 == 0) { return false; }
            // Path keeps the trailing backslash: for "C:\dir\f.txt" the position is 7, giving path
            // "C:\dir\" and name "f.txt"; a path ending in a backslash yields an empty name.
            path = Strings.Left(fullpath, 位置);
            name = Strings.Right(fullpath, Strings.Len(fullpath) - 位置);
            return true;
        }

        // 获取指定目录及其子目录中扩展名的文件
        public static object GetFileList(string folderspec, string ext, ref Dictionary<string, string> d, bool bRecursive)
        {
            Information.Err().Clear();
            object returnRetVal = null;
            try
            {
                string[] dirList = Directory.GetDirectories(folderspec);
                string[] fileList = Directory.GetFiles(folderspec);
                if (bRecursive)
                {
                    // A failure inside a subfolder is caught by that recursive call, whose null
                    // result is ignored here, so the outer call can still return 0.
                    foreach (var s in dirList)
                        GetFileList(s, ext, ref d, bRecursive);
                }
                var l = Strings.Len(ext);
                foreach(var f1 in fileList)
                {
                    // Binary, case-sensitive comparison of the last Len(ext) characters, so ".TXT"
                    // does not match ".txt" and an extension given without a dot also matches
                    // longer endings.
                    if (Operators.CompareString(Strings.Right(f1, l), ext, false) == 0)
                    {
                        // Keys are full paths, so the same file name found in different folders
                        // produces separate entries.
                        d.Add(f1, Path.GetFileName(f1));
                    }
                }
                // 0 marks success; null is returned when listing this folder throws.
                returnRetVal = 0;
            }
            catch(Exception ex)
            {
                Information.Err().Clear();
            }
            return returnRetVal;
        }
        /// <summary>
        /// 复制导出文件夹
        /// </summary>
        /// <param name="sourceFolderPath"></param>
        /// <param name="destinationFolderPath"></param>
        public static void CopyFolder(string sourceFolderPath, string destinationFolderPath)
        {
            // 确保目标文件夹存在
            if (!Directory.Exists(destinationFolderPath))
            {
                Directory.CreateDirectory(destinationFolderPath);
            }

            // 将源文件夹中的所有文件复制到目标文件夹中
            string[] sourceFiles = Directory.GetFiles(sourceFolderPath);
            foreach (string sourceFilePath in sourceFiles)
            {
                string fileName = Path.GetFileName(sourceFilePath);
                string destinationFilePath = Path.Combine(destinationFolderPath, fileName);
                try
                {
                    // Overwrite is not requested, so a file that already exists at the destination
                    // fails here and is only logged.
                    File.Copy(sourceFilePath, destinationFilePath);
                }
                catch (Exception ex)
                {
                    Log.Debug(string.Format("无法复制文件: {0}，原因: {1}", sourceFilePath, ex.Message));
                }
            }

            // 递归调用函数以复制子文件夹
            string[] subdirectories = Directory.GetDirectories(sourceFolderPath);
            foreach (string sourceSubdirectoryPath in subdirectories)
            {
                string subdirectoryName = Path.GetFileName(sourceSubdirectoryPath);
                string destinationSubdirectoryPath = Path.Combine(destinationFolderPath, subdirectoryName);
                try
                {
                    // Each subfolder is copied in its own try, so one failing subtree does not
                    // stop its siblings.
                    CopyFolder(sourceSubdirectoryPath, destinationSubdirectoryPath);
                }
                catch (Exception ex)
                {
                    Log.Debug(string.Format("无法复制文件夹: {0}，原因: {1}", sourceSubdirectoryPath, ex.Message));
                }
            }
        }
        /// <summary>
        /// 打开文件选择（带File类型）
        /// </summary>
        /// <param name="title"></param>
        /// <param name="filter"></param>
        /// <returns></returns>
        public static List<string> OpenFileWiondw(string title, string filter)
        {
            System.Windows.Forms.OpenFileDialog openFile = new System.Windows.Forms.OpenFileDialog();
            openFile.Title =  title;
            openFile.Filter =  filter;
            openFile.Multiselect = true;
            if (openFile.ShowDialog() == System.Windows.Forms.DialogResult.OK)
            {
               // Several files can be chosen because Multiselect is on; null is returned on
               // cancel.
               return openFile.FileNames.ToList();
            }
            return null;
        }

        /// <summary>
        /// 检查文件是否打开
        /// </summary>
        /// <param name="filePath"></param>
        /// <returns></returns>
        public static bool IsFileOpen(string filePath)
        {
            FileStream fs = null;
            try
            {
                // An exclusive open fails if any other handle exists, but it also fails for a
                // missing file or denied access, and each of these is reported as open.
                fs = File.Open(filePath, FileMode.Open, FileAccess.ReadWrite, FileShare.None);
                fs.Close();
                return false;
            }
            catch (Exception ex)
            {
                if (fs != null)
                    fs.Close();
                return true;
            }
        }

        /// <summary>
        /// 参数文件路径列表
        /// </summary>
        /// <param name="filePath"></param>
        /// <returns></returns>
        public static string[] ReadFileTxtLines(string filePath)
        {
            string[] lines = null;
            try
            {
                if (File.Exists(filePath))
                {
                    // A missing file returns null directly, and a read error is logged and also
                    // returns null because lines stays unassigned.
                    lines = File.ReadAllLines(filePath);
                }
                else
                {
                    return null;
                }

            }
            catch (Exception ex)
            {
                Log.Err("ReadFileTxt" + ex.ToString());
            }
            return lines;

        }
    }
}
