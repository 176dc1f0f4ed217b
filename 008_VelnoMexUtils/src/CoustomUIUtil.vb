' Builds the custom UI XML by loading each .xml file in a folder and merging them with a base
' string through XmlHelper.MergedXml. It also derives a module id from an element's enclosing
' group and a group id from its enclosing box.
Imports System
Imports System.IO
Imports System.Xml
Imports System.Collections.Generic
Imports System.Resources

Namespace VelnoMex.Utils
Public Class CoustomUIUtil
    ''' <summary>
    ''' 获取父模块id,去掉所有id前缀
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>d_velnomex_1_1 d_velnomex_1_2 d_velnomex_1_3  </remarks>
    Public Shared Function GetModuleID(xml As String, id As String) As String
        Dim parentID As String = XmlHelper.GetParentId(xml, "group", id)
        Dim strs As String() = parentID.Split("_"c)
        ' The second "_" segment of the parent group id is returned. For example, "d_velnomex_1"
        ' gives "velnomex". An id without "_" raises.
        Return strs(1)
    End Function

    Public Shared Function GetGroupID(xml As String, id As String) As String
        ' Returns the id of the enclosing box element as found by XmlHelper.GetParentId.
        Return XmlHelper.GetParentId(xml, "box", id)
    End Function

    ''' <summary>
    ''' If the folder is missing, coustomXml comes back unchanged. A failed file load is logged, and
    ''' coustomXml is then returned unmerged.
    ''' </summary>
    Public Shared Function GetCoustomUIXml(xmlPath As String, Optional coustomXml As String = "") As String
        Dim returnXml As String = coustomXml
        Try
            Dim doclist As List(Of XmlDocument) = New List(Of XmlDocument)()

            ''增加判空 wps7.0下打开excel
            If Directory.Exists(xmlPath) Then

                ' Files are merged in the order GetFiles returns them, with no sorting.
                For Each xmlfile As String In Directory.GetFiles(xmlPath, "*.xml")
                    If File.Exists(xmlfile) Then
                        Dim doc As XmlDocument = New XmlDocument()
                        doc.Load(xmlfile)
                        doclist.Add(doc)
                    End If
                Next

                returnXml = XmlHelper.MergedXml(doclist, coustomXml)
            End If

        Catch ex As Exception
            Log.Err("扩展xml配置读取失败:" & ex.ToString())
        End Try

        Return returnXml.ToString()
    End Function

End Class
End Namespace
