/*
 * Merges XML documents into one target and looks up elements by their id attribute. Both MergedXml
 * overloads load or choose a target document, then pass each source document's top-level nodes to
 * MergedNodes. MergedNodes walks the nodes recursively and either descends into a matching target
 * element or imports the node under the current parent. MergedXml swallows exceptions and returns
 * whatever was merged before the failure. MergedNodes and the id lookups log through Log.Err and
 * continue or fall back to a default.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Xml;

namespace VelnoMex.Utils
{
    public class XmlHelper
    {
        public static string MergedXml(List<string> xmlFiles, string targeXml)
        {
            XmlDocument doc = new XmlDocument();

            try
            {
                // If the target fails to parse, the catch below leaves doc empty and the method
                // returns an empty string.
                doc.LoadXml(targeXml);

                XmlNamespaceManager ns = new XmlNamespaceManager(doc.NameTable);
                ns.AddNamespace("ns", doc.DocumentElement.NamespaceURI);

                foreach (string xmlFile in xmlFiles)
                {
                    XmlDocument doc2 = new XmlDocument();
                    doc2.LoadXml(xmlFile);
                    // Passing doc2.ChildNodes starts at the document level. The source root itself
                    // is matched against the target by name or id, and MergedNodes skips the
                    // source's XML declaration.
                    MergedNodes(ns, doc, doc.DocumentElement, doc2.ChildNodes);
                }
            }
            catch
            {
            }

            // Imported elements that have no namespace, placed under a root with a default
            // namespace, serialize with xmlns="". Removing that text makes them take the root's
            // namespace when the result is parsed again.
            return doc.InnerXml.Replace("xmlns=\"\"", "");
        }

        public static string MergedXml(List<XmlDocument> xmlFiles, string targeXml = "")
        {
            bool bNotFirstLoop = false;
            XmlDocument doc = new XmlDocument();
            try
            {
                if (string.IsNullOrEmpty(targeXml))
                {
                    bNotFirstLoop = true;
                    // With no target text, the first list entry becomes the target itself, so that
                    // XmlDocument is modified in place. An empty list leaves a fresh document
                    // whose null DocumentElement throws below, and the method returns "".
                    doc = (XmlDocument)xmlFiles.FirstOrDefault() ?? doc;
                }
                else
                    doc.LoadXml(targeXml);

                XmlNamespaceManager ns = new XmlNamespaceManager(doc.NameTable);
                ns.AddNamespace("ns", doc.DocumentElement.NamespaceURI);

                foreach (XmlDocument doc2 in xmlFiles)
                {
                    // bNotFirstLoop is true only when the first document was taken as the target,
                    // so that one document is skipped instead of being merged into itself.
                    if (string.IsNullOrEmpty(targeXml) && bNotFirstLoop)
                    {
                        bNotFirstLoop = false;
                        continue;
                    }

                    MergedNodes(ns, doc, doc.DocumentElement, doc2.ChildNodes);
                }
            }
            catch
            {
            }

            return doc.InnerXml.Replace("xmlns=\"\"", "");
        }

        public static void MergedNodes(XmlNamespaceManager mainNs, XmlDocument targeXml, XmlNode targeNode, XmlNodeList nodeList)
        {
            // A node that throws (e.g. an id holding a quote makes its XPath invalid) is logged and
            // skipped; its siblings are still merged.
            foreach (XmlNode xmlNode in nodeList)
            {
                try
                {
                    // Without a usable id, the lookup is by element name across the whole target.
                    // For example, <item> matches the first <item> in document order, even one
                    // outside targeNode. A non-empty id switches to a document-wide id match
                    // instead.
                    string Xpath_Expression = string.Format("//*[local-name()='{0}']", xmlNode.Name);
                    XmlAttributeCollection AttributeCollection = xmlNode.Attributes;
                    if (AttributeCollection != null)
                    {
                        if (AttributeCollection["id"] != null && !string.IsNullOrEmpty(AttributeCollection["id"].Value))
                            Xpath_Expression = string.Format("//*[@id='{0}']", xmlNode.Attributes["id"].Value);
                    }
                    // Text nodes are named #text, which no element can match, so they always fall
                    // to the text branch. Merging <item id="x">new</item> finds item by id,
                    // recurses, and overwrites the target item's first text child with "new", or
                    // imports the text if there is none. Attributes of a matched node are never
                    // copied.
                    XmlNode GetNode = targeXml.SelectSingleNode(Xpath_Expression);

                    // A matched node is merged into child by child; unmatched text replaces existing
                    // text, an XML declaration is skipped, and any other unmatched node is
                    // deep-imported and appended under the current parent.
                    if (GetNode != null)
                        MergedNodes(mainNs, targeXml, GetNode, xmlNode.ChildNodes);
                    else if (xmlNode.NodeType == XmlNodeType.Text && targeNode.SelectSingleNode("text()") != null)
                        targeNode.SelectSingleNode("text()").Value = xmlNode.Value;
                    else if (xmlNode.NodeType != XmlNodeType.XmlDeclaration)
                    {
                        // A deep ImportNode copies the node and all its descendants into the
                        // target document. AppendChild needs this because a node owned by another
                        // document cannot be appended directly.
                        XmlNode node = targeXml.ImportNode(xmlNode, true);
                        targeNode.AppendChild(node);
                    }
                }
                catch (Exception ex)
                {
                    Log.Err("MergedNodes:" + ex.ToString());
                }
            }
        }

        /// <summary>
        /// 根据id在xml字符串中查找第一个匹配的节点名称
        /// 逻辑说明：使用XPath表达式"//*[@id='{0}']"在xmlDocument中查找具有指定id的节点，返回其名称
        /// 异常处理：
        ///   - 捕获所有异常，记录错误日志，返回空字符串
        /// </summary>
        public static string GetNodeName(string szXml, string id)
        {
            try
            {
                XmlDocument xmlDocument = new XmlDocument();
                xmlDocument.LoadXml(szXml);
                // When no element has the id, the null-conditional returns null, not "". An id
                // containing an apostrophe breaks the XPath literal; that lands in the catch,
                // which returns "".
                return xmlDocument.SelectSingleNode($"//*[@id='{id}']")?.Name;
            }
            catch (Exception ex)
            {
                Log.Err("GetNodeName:" + ex.ToString());
                return "";
            }
        }

        /// <summary>
        /// 获取指定层级父节点的id
        /// 逻辑说明：根据节点id在xml中查找对应节点，然后遍历其祖先节点，找到名称匹配的第一个父节点并返回其id
        /// 异常处理：
        ///   - 捕获所有异常，记录错误日志，返回原始id
        /// </summary>
        public static string GetParentId(string szXml, string parentNodeName, string id)
        {
            // The input id is returned unchanged when the xml fails to parse, when no node has
            // that id, or when no ancestor matches.
            string parentId = id;

            try
            {
                XmlDocument xmlDocument = new XmlDocument();
                xmlDocument.LoadXml(szXml);
                XmlNode xmlNode = xmlDocument.SelectSingleNode("//*[@id='" + id + "']");
                if (xmlNode == null)
                {
                    return parentId;
                }

                // ancestor::* lists every enclosing element up to the root. The loop takes the
                // first listed one whose name equals parentNodeName, compared ordinally and
                // therefore case-sensitively.
                XmlNodeList xmlNodeList = xmlNode.SelectNodes("ancestor::*");
                foreach (XmlNode item in xmlNodeList)
                {
                    if (string.CompareOrdinal(item.Name, parentNodeName) == 0)
                    {
                        // A matching ancestor without an id attribute makes this line throw. The
                        // catch logs it, and the original id is returned.
                        parentId = item.Attributes["id"].Value;
                        break;
                    }
                }
            }
            catch (Exception ex)
            {
                Log.Err("GetParentId:" + ex.ToString());
            }

            return parentId;
        }
    }
}
