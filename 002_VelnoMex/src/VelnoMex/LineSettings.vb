Imports System.IO
Imports System.Xml
Imports VelnoMex.Constant

Namespace VelnoMex
''' <summary>One saved line style (Config/LineSetting.xml, an Item per style).</summary>
Public Class LineSettingItem
    Public Name As String
End Class

Public Class LineSettings
    Private Shared ReadOnly LINE_XML As String = "Config/LineSetting.xml"

    ''' <summary>Reads every saved line style into dic, keyed by its name; a missing file leaves it empty.</summary>
    Public Shared Function ReadAllbSetting(ByRef dic As Dictionary(Of String, LineSettingItem)) As Boolean
        Dim file As String = Path.Combine(GLB.AppPath, LINE_XML)
        If Not IO.File.Exists(file) Then Return False
        Dim doc As New XmlDocument
        doc.Load(file)
        For Each item As XmlNode In doc.GetElementsByTagName("Item")
            If item.Attributes("Name") Is Nothing Then Continue For
            Dim ls As New LineSettingItem With {.Name = item.Attributes("Name").Value}
            dic(ls.Name) = ls
        Next
        Return True
    End Function
End Class
End Namespace
