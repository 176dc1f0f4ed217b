Namespace VelnoMex.Utils
''' <summary>XPath texts with which XmlHelper finds nodes of ribbon (customUI) and other office XML by name and id.</summary>
Public Class WordXml
    Public Class Nodes
        Public Const ID As String = "id"
        ''' <summary>Any node named {0}, whatever its namespace.</summary>
        Public Const XpathByNodeName As String = "//*[name()='{0}']"
        ''' <summary>The node whose id is {0}.</summary>
        Public Const XpathByNodeNameId As String = "//*[@id='{0}']"
        ''' <summary>Head of the id lookup; the caller appends the quoted id and "]".</summary>
        Public Const XpathNodeNameWithoutId As String = "//*[@id="
        ''' <summary>The ancestors of a node, outermost first.</summary>
        Public Const XpathAllNodes As String = "ancestor::*"
    End Class
End Class

''' <summary>Namespace prefixes of office XML parts.</summary>
Public Class PkgName
    Public Class Xmlns
        Public Const w As String = "w"
        ''' <summary>The empty namespace declaration that merged nodes carry; XmlHelper strips it.</summary>
        Public Const wInXml As String = " xmlns="""""
    End Class
End Class
End Namespace
