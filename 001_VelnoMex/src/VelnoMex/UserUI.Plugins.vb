Imports Office = Microsoft.Office.Core

Namespace VelnoMex
    ''' <summary>
    ''' Ribbon callbacks of the plug-ins' controls. A plug-in's controls sit in a group (or tab) of
    ''' the ribbon XML whose tag names the plug-in as "dll|type", e.g.
    ''' tag="VelnoMex.AITool.dll|VelnoMex.AITool.Main"; each callback hands the control on to that
    ''' plug-in through PluginInvoker, which loads and starts it on first use. As in UserUI's other
    ''' callbacks, a failure (a plug-in not installed) is skipped: the control then reads as hidden.
    ''' </summary>
    Partial Public Class UserUI
        Private Shared Function PluginOf(ByVal control As Office.IRibbonControl) As String()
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

        Public Sub Plugin_Btn_Action(control As Office.IRibbonControl)
            On Error Resume Next
            Dim p As String() = PluginOf(control)
            PluginInvoker.Btn_Action(p(0), p(1), control)
        End Sub

        Public Sub Plugin_TglBtn_Action(control As Office.IRibbonControl, pressed As Boolean)
            On Error Resume Next
            Dim p As String() = PluginOf(control)
            PluginInvoker.TglBtn_Action(p(0), p(1), control, pressed)
        End Sub

        Public Function Plugin_GetPressed_Action(control As Office.IRibbonControl) As Boolean
            On Error Resume Next
            Dim p As String() = PluginOf(control)
            Return PluginInvoker.GetPressed_Action(p(0), p(1), control)
        End Function

        Public Function Plugin_GetImage_Action(control As Office.IRibbonControl) As Bitmap
            On Error Resume Next
            Dim p As String() = PluginOf(control)
            Return PluginInvoker.GetImage_Action(p(0), p(1), control)
        End Function

        Public Function Plugin_GetVisible_Action(control As Office.IRibbonControl) As Boolean
            On Error Resume Next
            Dim p As String() = PluginOf(control)
            Return PluginInvoker.GetVisible_Action(p(0), p(1), control)
        End Function

        Public Function Plugin_GetEnabled_Action(control As Office.IRibbonControl) As Boolean
            On Error Resume Next
            Dim p As String() = PluginOf(control)
            Return PluginInvoker.GetEnabled_Action(p(0), p(1), control)
        End Function

        Public Function Plugin_GetLabel_Action(control As Office.IRibbonControl) As String
            On Error Resume Next
            Dim p As String() = PluginOf(control)
            Return PluginInvoker.GetLabel_Action(p(0), p(1), control)
        End Function

        Public Function Plugin_GetContent_Action(control As Office.IRibbonControl) As String
            On Error Resume Next
            Dim p As String() = PluginOf(control)
            Return PluginInvoker.GetContent_Action(p(0), p(1), control)
        End Function

        Public Function Plugin_GetSupertip_Action(control As Office.IRibbonControl) As String
            On Error Resume Next
            Dim p As String() = PluginOf(control)
            Return PluginInvoker.GetSupertip_Action(p(0), p(1), control)
        End Function
    End Class
End Namespace
