' Merges XML parts into a target document and looks up nodes by id, using XPath templates from
' WordXml.Nodes. Both MergedXml overloads pick a target, register the PkgName.Xmlns.w prefix for
' the target root's namespace, and pass each source's child nodes to MergedNodes. MergedNodes
' recurses: a node with no match in the target is deep-copied in, and a matched node has its
' children merged into the match. The merged XML comes back as a string with PkgName.Xmlns.wInXml
' removed.
Imports Aspose.Words
Imports VelnoMex.Constant
Imports System.Xml

Namespace VelnoMex.Utils

    ''' <summary>
    ''' Merges and queries XML parts of word-processing documents. Every method catches its own
    ''' exceptions, so callers get a partial or fallback result instead of an error; MergedNodes
    ''' logs a node that fails and goes on with the next.
    ''' </summary>
    Public Class XmlHelper
        ''' <summary>
        ''' 对word中的xml文件之间比较和合并
        ''' </summary>
        ''' <param name="xmlFiles">目标xml列表</param>
        ''' <param name="targeXml">要合并到的xml的内容</param>
        Public Shared Function MergedXml(xmlFiles As List(Of String), targeXml As String) As String
            Dim nodeDoc As New XmlDocument
            Try
                ' If targeXml does not parse, nodeDoc stays empty and the function returns an
                ' empty string. A source that fails to parse ends the loop, keeping whatever
                ' earlier sources merged.
                nodeDoc.LoadXml(targeXml)
                Dim mainXsmMgr As New XmlNamespaceManager(nodeDoc.NameTable)
                mainXsmMgr.AddNamespace(PkgName.Xmlns.w, nodeDoc.DocumentElement.NamespaceURI)

                For Each itemXml In xmlFiles
                    Dim newXml As New XmlDocument
                    newXml.LoadXml(itemXml)
                    MergedNodes(mainXsmMgr, nodeDoc, nodeDoc.DocumentElement, newXml.ChildNodes)
                Next
            Catch
            End Try

            ' Plain string replacement on the serialized XML, done whether or not the merge
            ' finished.
            Return nodeDoc.InnerXml.Replace(PkgName.Xmlns.wInXml, "")
        End Function

        Public Shared Function MergedXml(xmlFiles As List(Of XmlDocument), Optional ByVal targeXml As String = "") As String
            Dim getDocElement As Boolean = False
            Dim nodeDoc As New XmlDocument
            Try
                If String.IsNullOrEmpty(targeXml) Then
                    getDocElement = True
                    ' With no targeXml the first document itself becomes the target, not a copy,
                    ' so the merge changes the caller's first XmlDocument. An empty list leaves
                    ' the new empty nodeDoc, whose missing DocumentElement throws below, so the
                    ' result is an empty string.
                    nodeDoc = If(xmlFiles.FirstOrDefault, nodeDoc)
                Else
                    nodeDoc.LoadXml(targeXml)
                End If

                Dim mainXsmMgr As New XmlNamespaceManager(nodeDoc.NameTable)
                mainXsmMgr.AddNamespace(PkgName.Xmlns.w, nodeDoc.DocumentElement.NamespaceURI)

                For Each itemXml In xmlFiles
                    ' With a targeXml every document is merged. Otherwise the flag skips only the
                    ' first iteration, whose document is already the target.
                    If Not String.IsNullOrEmpty(targeXml) Then GoTo Merged
                    If getDocElement Then
                        getDocElement = False
                        Continue For
                    End If

Merged:
                    MergedNodes(mainXsmMgr, nodeDoc, nodeDoc.DocumentElement, itemXml.ChildNodes)
                Next
            Catch
            End Try

            Return nodeDoc.InnerXml.Replace(PkgName.Xmlns.wInXml, "")
        End Function

        ''' <summary>
        ''' node的合并，涵盖所有节点的合并，且节点，attr，attr value都不一致才可合并
        ''' </summary>
        ''' <param name="targeXml">要合并到的xml的内容的doc</param>
        ''' <param name="targeNode">主节点，被合并到的节点Node</param>
        ''' <param name="nodeList">要合并的节点集合nodeList</param>
        Public Shared Sub MergedNodes(mainNs As XmlNamespaceManager, targeXml As XmlDocument, targeNode As XmlNode, nodeList As XmlNodeList)
            ' A node that throws (e.g. an id holding a quote makes its XPath invalid) is logged and
            ' skipped; its siblings are still merged, and nodes already appended stay.
            For Each node As XmlNode In nodeList
                Try
                    If node.NodeType = XmlNodeType.XmlDeclaration Then Continue For
                    ' Matching is by element name by default; an ID attribute with a non-empty
                    ' value switches to the id template.
                    Dim xpath As String = String.Format(WordXml.Nodes.XpathByNodeName, node.Name)

                    Dim attrs As XmlAttributeCollection = node.Attributes
                    If Not attrs Is Nothing Then
                        If Not attrs(WordXml.Nodes.ID) Is Nothing AndAlso Not String.IsNullOrEmpty(attrs(WordXml.Nodes.ID).Value) Then
                            xpath = String.Format(WordXml.Nodes.XpathByNodeNameId, attrs(WordXml.Nodes.ID).Value)
                        End If
                    End If

                    ' The query runs from the target document, not from targeNode.
                    Dim findNode As XmlNode = targeXml.SelectSingleNode(xpath)
                    If findNode Is Nothing Then
                        ' ImportNode with True copies the node and its whole subtree into the
                        ' target document, which AppendChild needs.
                        Dim importNode As XmlNode = targeXml.ImportNode(node, True)
                        targeNode.AppendChild(importNode)
                    Else
                        ' A match is never replaced; its children are merged into it recursively,
                        ' so only parts missing from the target get added.
                        MergedNodes(mainNs, targeXml, findNode, node.ChildNodes)
                    End If

                Catch ex As Exception
                    Log.Err(NameOf(MergedNodes) & "=" & ex.ToString)
                End Try
            Next
        End Sub

        ''' <summary>
        ''' 获取节点名称
        ''' </summary>
        Public Shared Function GetNodeName(ByVal szXml As String, ByVal id As String) As String
            Try
                Dim doc As New XmlDocument
                doc.LoadXml(szXml)
                ' The ?. operator turns no match into Nothing, while a failure returns an empty
                ' string, so callers see two different not-found values.
                Return doc.SelectSingleNode(String.Format(WordXml.Nodes.XpathByNodeNameId, id))?.Name
            Catch ex As Exception
                Log.Err(NameOf(GetNodeName) & "=" & ex.ToString)
                Return ""
            End Try
        End Function

        Public Shared Function GetParentId(ByVal szXml As String, ByVal parentNodeName As String, ByVal id As String) As String
            Dim parentId As String = id
            Try
                Dim doc As New XmlDocument
                doc.LoadXml(szXml)
                ' The id is concatenated into the XPath as it is; this line closes the predicate
                ' the template opens.
                Dim childNode As XmlNode = doc.SelectSingleNode(WordXml.Nodes.XpathNodeNameWithoutId & id & "]")
                If childNode Is Nothing Then Return parentId
                ' The first node under the match whose name equals parentNodeName supplies the
                ' result; if none matches, the given id comes back unchanged. A matching node
                ' without an ID attribute throws on .Value, which is logged and also returns the
                ' id.
                Dim childNodes As XmlNodeList = childNode.SelectNodes(WordXml.Nodes.XpathAllNodes)
                For Each node As XmlNode In childNodes
                    If node.Name = parentNodeName Then
                        parentId = node.Attributes(WordXml.Nodes.ID).Value
                        Exit For
                    End If
                Next
            Catch ex As Exception
                Log.Err(NameOf(GetParentId) & "=" & ex.ToString)
            End Try
            Return parentId
        End Function

    End Class

End Namespace
