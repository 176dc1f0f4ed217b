/*
 * Gathers custom UI XML. Two lookups ask XmlHelper for the id of the tab or group that encloses a
 * given id. GetCoustomUIXml loads every .xml file in a folder and merges them with a base XML
 * string through XmlHelper.MergedXml. Errors are logged, and the base string is returned in their
 * place.
 */
using VelnoMex.Constant;
using System;
using System.Collections.Generic;
using System.Xml;
using System.IO;

namespace VelnoMex.Utils
{
    public class CoustomUIUtil
    {
        public CoustomUIUtil()
        {
        }


        /// <summary>
        /// 根据id名字获取不同类型的名字
        /// 比如，resources的parid名字热门就是tab_hot
        /// 提取返回hot 名字
        /// </summary>
        /// <param name="xml"></param>
        /// <param name="id"></param>
        /// <returns></returns>
        public static string GetModuleID(string xml, string id)
        {
            // The tab id is split on '_': tab_hot gives hot, and an id without '_' makes index 1
            // throw IndexOutOfRangeException.
            string parId = XmlHelper.GetParentId(xml, "tab", id);//id不需要写"id"
            return parId.Split('_')[1];
        }

        /// <summary>
        /// 返回 上一级id名的字符串
        /// </summary>
        /// <param name="xml"></param>
        /// <param name="id"></param>
        /// <returns></returns>
        public static string GetGroupID(string xml, string id)
        {
            return XmlHelper.GetParentId(xml, "group", id);
        }

        public static string GetCoustomUIXml(string xmlPath, string coustomXml = "")
        {
            var resXML = coustomXml;
            try
            {
                List<XmlDocument> objxmlList = new List<XmlDocument>();
                // When xmlPath is not an existing directory, coustomXml comes back unchanged.
                if (System.IO.Directory.Exists(xmlPath))
                {
                    var luZhuangFiles = System.IO.Directory.GetFiles(xmlPath, "*.xml");
                    foreach (var xmlFile in luZhuangFiles)
                    {
                        if (System.IO.File.Exists(xmlFile))
                        {
                            XmlDocument newXml = new XmlDocument();
                            // With no XmlResolver, Load resolves no external DTDs or entities.
                            newXml.XmlResolver = null;
                            // A file that fails to load throws out of the loop, so no file is
                            // merged and coustomXml is returned after the error is logged.
                            newXml.Load(xmlFile);
                            objxmlList.Add(newXml);
                        }
                    }
                    resXML = XmlHelper.MergedXml(objxmlList, coustomXml);
                }
            }
            catch(Exception ex)
            {
                Log.Err("GetCoustomUIXml："+ex.ToString());
            }
            return resXML.ToString();
        }
    }
}
