/*
 * Provides Excel worksheet functions for file-system paths: joining a folder and a file name,
 * checking whether a folder or file exists, and listing a folder's entries. Each function converts
 * its Excel argument to a string and asks System.IO directly. The functions keep no state between
 * calls. The path and existence functions are volatile, so their answers are fetched again on
 * every recalculation.
 */
using ExcelDna.Integration;
using System;
using System.Collections.Generic;
using System.Linq;

namespace VelnoMex.UDF.UDF
{
    public class UDF_FilePath
    {
        /// <summary>
        /// Joins the two parts only when the folder exists at calculation time; a missing argument
        /// or a missing folder gives #N/A.
        /// </summary>
        [ExcelFunction(Name = "FF.PathCombine", Category = "数据助手-扩展函数", Description = "文件路径合并（将文件路径和文件名合并）", IsMacroType = true, IsVolatile = true)]
        public static object PathCombine([ExcelArgument(Name = "文件所在位置路径", Description = "文件的根目录所在位置")]
            object filepath,
            [ExcelArgument(Name = "文件名", Description = "文件的名称")]
            object filename)
        {
            string path = null;
            if (VelnoMex.UDF.Comm.DnaHelper.IsMissOrEmpty(filepath) || VelnoMex.UDF.Comm.DnaHelper.IsMissOrEmpty(filename))
            {
                return ExcelError.ExcelErrorNA;
            }
            string filepathStr = Convert.ToString(filepath);
            string filenameStr = Convert.ToString(filename);
            if (!System.IO.Directory.Exists(filepath.ToString()))
            {
                return ExcelError.ExcelErrorNA;
            }

            // Path.Combine returns the file name on its own when that name is already rooted, so
            // an absolute file name replaces the folder part.
            path = System.IO.Path.Combine(filepathStr, filenameStr);

            return path;
        }


        /// <summary>
        /// A blank or missing path returns FALSE rather than an error, and FileExists below does
        /// the same.
        /// </summary>
        [ExcelFunction(Name = "FF.FolderExists", Category = "数据助手-扩展函数", Description = "检查文件夹是否存在", IsVolatile = true)]
        public static bool FolderExists([ExcelArgument(Name = "目标文件夹路径", Description = "目标文件夹的绝对路径")]
            object filepath)
        {
            string filepathStr = Convert.ToString(filepath);
            if (string.IsNullOrEmpty(filepathStr))
            {
                return false;
            }
            return System.IO.Directory.Exists(filepathStr);
        }

        [ExcelFunction(Name = "FF.FileExists", Category = "数据助手-扩展函数", Description = "检查文件是否存在", IsVolatile = true)]
        public static bool FileExists([ExcelArgument(Name = "目标文件路径", Description = "目标文件的绝对路径")]
            object filepath)
        {
            string filepathStr = Convert.ToString(filepath);
            if (string.IsNullOrEmpty(filepathStr))
            {
                return false;
            }
            return System.IO.File.Exists(filepathStr);
        }

        /// <summary>
        /// Returns the full paths of matching files and subfolders as a one-column array that
        /// spills. The special outcomes are a single text cell for a missing folder or no matches,
        /// and a single #VALUE! cell when an exception occurs.
        /// </summary>
        [ExcelFunction(Name = "FF.FileList", Category = "数据助手-扩展函数", Description = "列出指定文件夹中的文件，支持子文件夹和关键词过滤，并以溢出数组形式返回。", IsMacroType = true)]
        public static object[,] FileList(
            [ExcelArgument(Description = "要搜索的文件夹路径。", AllowReference = true)] string folderPath,
            [ExcelArgument(Description = "是否包含子文件夹 (TRUE/FALSE)。")] bool includeSubfolders,
            [System.Runtime.InteropServices.Optional][ExcelArgument(Description = "只搜索的关键词 (多个关键词用分号;连接)。可选参数，可留空。")] object keywords)
        {
            // Missing or empty keyword arguments become null, which turns filtering off.
            string keywordsStr = keywords is ExcelMissing || keywords is ExcelEmpty ? null : keywords.ToString();

            // 解析关键词列表
            string[] keywordArray = null;
            if (!string.IsNullOrWhiteSpace(keywordsStr))
            {
                // Splits on semicolons, trims each piece and drops empty ones, so "report; ;xlsx"
                // gives two keywords.
                keywordArray = keywordsStr.Split(new[] { ';' }, StringSplitOptions.RemoveEmptyEntries)
                                          .Select(k => k.Trim()).Where(k => k.Length > 0).ToArray();
            }

            List<string> resultList = new List<string>();

            try
            {
                // 设置搜索选项
                System.IO.SearchOption searchOption = includeSubfolders ? System.IO.SearchOption.AllDirectories : System.IO.SearchOption.TopDirectoryOnly;

                // 检查目录是否存在
                if (!System.IO.Directory.Exists(folderPath))
                {
                    return new object[,] { { "文件夹不存在" } };
                }

                // 获取所有匹配的文件和文件夹
                IEnumerable<string> entries = System.IO.Directory.EnumerateFileSystemEntries(folderPath, "*", searchOption);

                foreach (string entry in entries)
                {
                    // 获取文件或文件夹名
                    string entryName = System.IO.Path.GetFileName(entry);
                    bool shouldInclude = true;

                    // 跳过根文件夹本身
                    if (string.Equals(entry, folderPath, StringComparison.OrdinalIgnoreCase))
                    {
                        continue;
                    }

                    // 检查是否为文件夹
                    if ((System.IO.File.GetAttributes(entry) & System.IO.FileAttributes.Directory) == System.IO.FileAttributes.Directory)
                    {
                        // 对于文件夹，使用文件夹名
                        entryName = new System.IO.DirectoryInfo(entry).Name;
                    }
                    else
                    {
                        // 对于文件，使用文件名（不含路径）
                        entryName = System.IO.Path.GetFileName(entry);
                    }

                    // 关键词过滤
                    if (keywordArray != null && keywordArray.Length > 0)
                    {
                        // Keywords are combined with OR and compared case-insensitively: an entry
                        // is kept when its name contains any keyword.
                        shouldInclude = false;
                        foreach (string keyword in keywordArray)
                        {
                            // 检查文件名/文件夹名是否包含关键词
                            if (entryName.IndexOf(keyword, StringComparison.OrdinalIgnoreCase) >= 0)
                            {
                                shouldInclude = true;
                                break;
                            }
                        }
                    }

                    if (shouldInclude)
                    {
                        resultList.Add(entry);
                    }
                }
            }
            catch (UnauthorizedAccessException)
            {
                return new object[,] { { ExcelError.ExcelErrorValue } };
            }
            catch (System.IO.PathTooLongException)
            {
                return new object[,] { { ExcelError.ExcelErrorValue } };
            }
            catch (Exception)
            {
                // Every exception, including the two specific types above, produces the same
                // one-cell #VALUE! array.
                return new object[,] { { ExcelError.ExcelErrorValue } };
            }

            if (resultList.Count == 0)
            {
                return new object[,] { { "未找到匹配文件" } };
            }

            // Copies the list into an n-by-1 array so the paths spill down a single column.
            object[,] resultArray = new object[resultList.Count, 1];
            for (int i = 0; i < resultList.Count; i++)
            {
                resultArray[i, 0] = resultList[i];
            }

            return resultArray;
        }
    }
}
