Imports System.Xml.Linq
Imports Office = Microsoft.Office.Core

Namespace VelnoMex
    ''' <summary>
    ''' The plug-ins' part of the ribbon. Each installed plug-in's tabs (its Main.GetCustomUI) join the
    ''' add-in's ribbon when it loads, tagged with the plug-in as "dll|type"; their callbacks are pointed
    ''' at the Plugin_* forwarders below, which hand the control on to the plug-in through PluginInvoker
    ''' under the plug-in's own callback name. A tab written into UserUI.xml with such a tag (the AI tool)
    ''' is handed on the same way. As in UserUI's other callbacks, a failure (a plug-in not installed)
    ''' is skipped: the control then reads as hidden.
    ''' </summary>
    Partial Public Class UserUI
        ''' <summary>The installed plug-ins whose ribbon joins the add-in's, in tab order; they start with the add-in.</summary>
        Friend Shared ReadOnly RibbonPlugins As String()() = {
            New String() {"VelnoMex.FormulaGuide.dll", "VelnoMex.FormulaGuide.Main"},
            New String() {"VelnoMex.PictureTool.dll", "VelnoMex.PictureTool.Main"},
            New String() {"VelnoMex.FinAudit.dll", "VelnoMex.FinAudit.Main"},
            New String() {"VelnoMex.TeamWork.dll", "VelnoMex.TeamWork.Main"}}

        ''' <summary>The forwarder that takes each kind of callback.</summary>
        Private Shared ReadOnly Forwarders As New Dictionary(Of String, String) From {
            {"onAction", "Plugin_Btn_Action"}, {"getPressed", "Plugin_GetPressed_Action"},
            {"getImage", "Plugin_GetImage_Action"}, {"getVisible", "Plugin_GetVisible_Action"},
            {"getEnabled", "Plugin_GetEnabled_Action"}, {"getLabel", "Plugin_GetLabel_Action"},
            {"getContent", "Plugin_GetContent_Action"}, {"getSupertip", "Plugin_GetSupertip_Action"}}

        ''' <summary>Control id: its plug-in ("dll", "type") and its own callback names by attribute.</summary>
        Private Shared ReadOnly PluginControls As New Dictionary(Of String, KeyValuePair(Of String(), Dictionary(Of String, String)))

        Private Shared Function MergePluginTabs(ByVal xml As String) As String
            Dim doc As XDocument = XDocument.Parse(xml)
            Dim tabs As XElement = doc.Descendants(doc.Root.Name.Namespace + "tabs").First()
            For Each p As String() In RibbonPlugins
                Try
                    Dim main As Type = PluginInvoker.GetPlugin(p(0), p(1)).GetType()
                    Dim ui As XDocument = XDocument.Parse(CStr(main.GetMethod("GetCustomUI").Invoke(Nothing, Nothing)))
                    For Each tab As XElement In ui.Descendants(ui.Root.Name.Namespace + "tab").ToList()
                        tab.SetAttributeValue("tag", p(0) & "|" & p(1))
                        tabs.Add(HandOn(tab, doc.Root.Name.Namespace, p))
                    Next
                Catch ex As Exception
                    ' A plug-in that is not installed brings no tab.
                End Try
            Next
            Return doc.ToString()
        End Function

        ''' <summary>Points the callbacks of a plug-in's controls at the forwarders and records their own names.</summary>
        Private Shared Function HandOn(ByVal e As XElement, ByVal ns As XNamespace, ByVal p As String()) As XElement
            For Each x As XElement In e.DescendantsAndSelf()
                x.Name = ns + x.Name.LocalName
                Dim id As String = CStr(x.Attribute("id"))
                If id Is Nothing Then Continue For
                Dim names As New Dictionary(Of String, String)
                For Each a As XAttribute In x.Attributes().Where(Function(at) Forwarders.ContainsKey(at.Name.LocalName)).ToList()
                    names(a.Name.LocalName) = a.Value
                    Dim toggle As Boolean = a.Name.LocalName = "onAction" AndAlso (x.Name.LocalName = "toggleButton" OrElse x.Name.LocalName = "checkBox")
                    a.Value = If(toggle, "Plugin_TglBtn_Action", Forwarders(a.Name.LocalName))
                Next
                PluginControls(id) = New KeyValuePair(Of String(), Dictionary(Of String, String))(p, names)
            Next
            Return e
        End Function

        Private Shared Function PluginOf(ByVal control As Office.IRibbonControl) As String()
            If PluginControls.ContainsKey(control.Id) Then Return PluginControls(control.Id).Key
            Dim xml As New System.Xml.XmlDocument
            xml.LoadXml(GLB.RibbonXml)
            For Each node As System.Xml.XmlElement In xml.GetElementsByTagName("*")
                If node.GetAttribute("id") = control.Id Then
                    Dim e As System.Xml.XmlNode = node
                    While TypeOf e Is System.Xml.XmlElement
                        Dim tag As String = DirectCast(e, System.Xml.XmlElement).GetAttribute("tag")
                        If tag.Contains("|") Then Return tag.Split("|"c)
                        e = e.ParentNode
                    End While
                End If
            Next
            Throw New ArgumentException("No plug-in holds the control " & control.Id)
        End Function

        ''' <summary>The plug-in's own name of a control's callback; a tab of UserUI.xml hands on the forwarder's kind.</summary>
        Private Shared Function CallbackOf(ByVal control As Office.IRibbonControl, ByVal attribute As String, ByVal kind As String) As String
            Dim c As KeyValuePair(Of String(), Dictionary(Of String, String)) = Nothing
            If PluginControls.TryGetValue(control.Id, c) AndAlso c.Value.ContainsKey(attribute) Then Return c.Value(attribute)
            Return kind
        End Function

        Public Sub Plugin_Btn_Action(control As Office.IRibbonControl)
            On Error Resume Next
            Dim p As String() = PluginOf(control)
            PluginInvoker.Btn_Action(p(0), p(1), CallbackOf(control, "onAction", "Btn_Action"), control)
        End Sub

        Public Sub Plugin_TglBtn_Action(control As Office.IRibbonControl, pressed As Boolean)
            On Error Resume Next
            Dim p As String() = PluginOf(control)
            PluginInvoker.TglBtn_Action(p(0), p(1), CallbackOf(control, "onAction", "TglBtn_Action"), control, pressed)
        End Sub

        Public Function Plugin_GetPressed_Action(control As Office.IRibbonControl) As Boolean
            On Error Resume Next
            Dim p As String() = PluginOf(control)
            Return PluginInvoker.GetPressed_Action(p(0), p(1), CallbackOf(control, "getPressed", "GetPressed_Action"), control)
        End Function

        Public Function Plugin_GetImage_Action(control As Office.IRibbonControl) As Bitmap
            On Error Resume Next
            Dim p As String() = PluginOf(control)
            Return PluginInvoker.GetImage_Action(p(0), p(1), CallbackOf(control, "getImage", "GetImage_Action"), control)
        End Function

        Public Function Plugin_GetVisible_Action(control As Office.IRibbonControl) As Boolean
            On Error Resume Next
            Dim p As String() = PluginOf(control)
            Return PluginInvoker.GetVisible_Action(p(0), p(1), CallbackOf(control, "getVisible", "GetVisible_Action"), control)
        End Function

        Public Function Plugin_GetEnabled_Action(control As Office.IRibbonControl) As Boolean
            On Error Resume Next
            Dim p As String() = PluginOf(control)
            Return PluginInvoker.GetEnabled_Action(p(0), p(1), CallbackOf(control, "getEnabled", "GetEnabled_Action"), control)
        End Function

        Public Function Plugin_GetLabel_Action(control As Office.IRibbonControl) As String
            On Error Resume Next
            Dim p As String() = PluginOf(control)
            Return PluginInvoker.GetLabel_Action(p(0), p(1), CallbackOf(control, "getLabel", "GetLabel_Action"), control)
        End Function

        ''' <summary>A dynamic menu's content: its items' callbacks are handed on as the tabs' are.</summary>
        Public Function Plugin_GetContent_Action(control As Office.IRibbonControl) As String
            On Error Resume Next
            Dim p As String() = PluginOf(control)
            Dim content As String = PluginInvoker.GetContent_Action(p(0), p(1), CallbackOf(control, "getContent", "GetContent_Action"), control)
            If String.IsNullOrEmpty(content) Then Return content
            Dim menu As XElement = XElement.Parse(content)
            Return HandOn(menu, menu.Name.Namespace, p).ToString()
        End Function

        Public Function Plugin_GetSupertip_Action(control As Office.IRibbonControl) As String
            On Error Resume Next
            Dim p As String() = PluginOf(control)
            Return PluginInvoker.GetSupertip_Action(p(0), p(1), CallbackOf(control, "getSupertip", "GetSupertip_Action"), control)
        End Function
    End Class
End Namespace
