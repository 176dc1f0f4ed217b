Imports System.Drawing
Imports Microsoft.Office.Core
Imports VelnoMex.Constant

''' <summary>Records each call PluginInvoker hands on; GetLabel_Action returns the record.</summary>
Public Class Main
    Implements IRibbonPlugin

    ''' <summary>
    ''' Calls are kept in arrival order, one string per call, for the life of this instance, so a
    ''' newly created plug-in starts with an empty record.
    ''' </summary>
    Private ReadOnly calls As New List(Of String)

    ''' <summary>
    ''' Logging Startup lets a test see that it comes before every forwarded action and that it
    ''' happens only once per instance.
    ''' </summary>
    Public Sub Startup() Implements IPlugin.Startup
        calls.Add("Startup")
    End Sub

    ''' <summary>
    ''' The Shutdown entry stays readable on an instance that has already been stopped, which is how
    ''' the shutdown test proves the call reached it.
    ''' </summary>
    Public Sub Shutdown() Implements IPlugin.Shutdown
        calls.Add("Shutdown")
    End Sub

    Public Sub HotKey_Action(funName As String, tag As String) Implements IPlugin.HotKey_Action
        ' For funName "F8" and tag "tag1" this records "HotKey:F8:tag1".
        calls.Add("HotKey:" & funName & ":" & tag)
    End Sub

    Public Sub RightBar_Action(funName As String) Implements IPlugin.RightBar_Action
        calls.Add("RightBar:" & funName)
    End Sub

    Public Sub Btn_Action(callbackName As String, control As IRibbonControl) Implements IRibbonPlugin.Btn_Action
        ' The entry is the callback name, then the control's Id; the invoker test expects
        ' "Btn_Action:btnOne" for a control with Id "btnOne".
        calls.Add(callbackName & ":" & control.Id)
    End Sub

    ''' <summary>
    ''' Pressed state, image, visibility, enabled state, content and supertip return fixed values
    ''' and are not recorded, so they never change the record.
    ''' </summary>
    Public Function GetPressed_Action(callbackName As String, control As IRibbonControl) As Boolean Implements IRibbonPlugin.GetPressed_Action
        Return False
    End Function

    Public Sub TglBtn_Action(callbackName As String, control As IRibbonControl, pressed As Boolean) Implements IRibbonPlugin.TglBtn_Action
        ' The Boolean is turned into text by the concatenation, so an entry ends in "True" or
        ' "False".
        calls.Add(callbackName & ":" & control.Id & ":" & pressed)
    End Sub

    Public Function GetImage_Action(callbackName As String, control As IRibbonControl) As Bitmap Implements IRibbonPlugin.GetImage_Action
        Return Nothing
    End Function

    Public Function GetVisible_Action(callbackName As String, control As IRibbonControl) As Boolean Implements IRibbonPlugin.GetVisible_Action
        Return True
    End Function

    Public Function GetEnabled_Action(callbackName As String, control As IRibbonControl) As Boolean Implements IRibbonPlugin.GetEnabled_Action
        Return True
    End Function

    ''' <summary>
    ''' Reading the label does not add an entry; after Startup then Shutdown it returns
    ''' "Startup;Shutdown", and with no calls it returns an empty string.
    ''' </summary>
    Public Function GetLabel_Action(callbackName As String, control As IRibbonControl) As String Implements IRibbonPlugin.GetLabel_Action
        Return String.Join(";", calls)
    End Function

    Public Function GetContent_Action(callbackName As String, control As IRibbonControl) As String Implements IRibbonPlugin.GetContent_Action
        Return ""
    End Function

    Public Function GetSupertip_Action(callbackName As String, control As IRibbonControl) As String Implements IRibbonPlugin.GetSupertip_Action
        Return ""
    End Function
End Class

''' <summary>A public class that is no plug-in.</summary>
Public Class NotAPlugin
End Class
