Imports VelnoMex.Utils
Imports Newtonsoft.Json

Public Class CoustomUIUtil
    ''' <summary>
    ''' Finds the id of the enclosing "tab" element with XmlHelper.GetParentId and returns the text
    ''' after its first underscore. For example, "tab_Home" gives "Home". An id with no underscore
    ''' makes index 1 out of range, and the call throws.
    ''' </summary>
    Public Shared Function GetModuleID(ByVal xml As String, ByVal id As String) As String
        Dim Sid As String = XmlHelper.GetParentId(xml, "tab", id)
        Return Sid.Split("_")(1)
    End Function

    ''' <summary>
    ''' Returns the id of the nearest enclosing "group" element, found the same way GetModuleID
    ''' finds its tab.
    ''' </summary>
    Public Shared Function GetGroupID(ByVal xml As String, ByVal id As String) As String
        Return XmlHelper.GetParentId(xml, "group", id)
    End Function

    ''' <summary>
    ''' Loads each *.xml file in xmlPath and merges them with coustomXml through
    ''' XmlHelper.MergedXml. If the folder does not exist, or if any load or the merge throws, the
    ''' error is logged and the caller gets coustomXml unchanged.
    ''' </summary>
    Public Shared Function GetCoustomUIXml(ByVal xmlPath As String, Optional ByVal coustomXml As String = "") As String
        Dim CustomUIXml As String = coustomXml
        Try
            Dim xmlList As List(Of Xml.XmlDocument) = New List(Of Xml.XmlDocument)
            If IO.Directory.Exists(xmlPath) Then
                Dim fileList() = IO.Directory.GetFiles(xmlPath, "*.xml")
                For Each filePath As String In fileList
                    If IO.File.Exists(filePath) Then
                        Dim xmlDoc As New Xml.XmlDocument
                        xmlDoc.Load(filePath)
                        xmlList.Add(xmlDoc)
                    End If
                Next
                CustomUIXml = XmlHelper.MergedXml(xmlList, coustomXml)
            End If
        Catch ex As Exception
            Log.Err("GetCoustomUIXml：" + ex.ToString())
        End Try
        Return CustomUIXml.ToString()
    End Function
End Class
