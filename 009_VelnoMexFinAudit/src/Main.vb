Imports Excel = Microsoft.Office.Interop.Excel
Imports MSO = Microsoft.Office.Core
Imports Office = Microsoft.Office.Core
Imports System.Text
Imports VelnoMex.Utils
Imports VelnoMex.Constant
Imports NewMem.Manager
Imports Newtonsoft

''' <summary>
''' Main is the plug-in entry point the host calls through IPlugin and IRibbonPlugin: it starts the
''' HighLightArea and PasteNumFmt features, routes hotkeys to them and hands ribbon callbacks to
''' shared methods on CallBack.
''' </summary>
Public Class Main
    Implements IRibbonPlugin, IPlugin

    '我方法
    Public Shared Sub Startup()
        ' With Resume Next, a failure in HighLightArea.Init does not stop PasteNumFmt.Init from
        ' running.
        On Error Resume Next
        Call HighLightArea.Init()
        Call PasteNumFmt.Init()
    End Sub

    Shared Sub Shutdown()
        On Error Resume Next

    End Sub

#Region "IPlugin / IRibbonPlugin"
    Private Sub IPlugin_Startup() Implements IPlugin.Startup
        Startup()
    End Sub

    Private Sub IPlugin_Shutdown() Implements IPlugin.Shutdown
        Shutdown()
    End Sub

    ''' <summary>
    ''' Hotkeys are matched against each feature's FunName; a funName that matches neither is
    ''' ignored, and tag is not used.
    ''' </summary>
    Public Sub HotKey_Action(funName As String, tag As String) Implements IPlugin.HotKey_Action
        Select Case funName
            Case HighLightArea.FunName : HighLightArea.Excute_HLA()
            Case PasteNumFmt.FunName : PasteNumFmt.ExcutePasteValue()
        End Select
    End Sub

    Public Sub RightBar_Action(funName As String) Implements IPlugin.RightBar_Action

    End Sub

    ' Each ribbon action goes to the CallBack method named by callbackName. A host that calls with
    ' its own generic name (e.g. Plugin_Btn_Action) gets the callback this plug-in's ribbon XML
    ' gives the control for that attribute.
    Private Shared Function Forward(callbackName As String, ParamArray args() As Object) As Object
        ' GetMethod matches the public method name case-sensitively, so the callback name must
        ' match a CallBack member exactly for this fast path to hit.
        Dim m = GetType(CallBack).GetMethod(callbackName)
        If m Is Nothing Then
            ' The attribute is picked from the callback name in this order: Image, then Pressed,
            ' then Label, else onAction. For example, "Plugin_GetImage_Action" reads getImage, and
            ' a name containing both Image and Label still reads getImage.
            Dim attr As String = If(callbackName.Contains("Image"), "getImage", If(callbackName.Contains("Pressed"), "getPressed", If(callbackName.Contains("Label"), "getLabel", "onAction")))
            ' args(0) must be the IRibbonControl; every caller below passes the control first.
            Dim id As String = DirectCast(args(0), Office.IRibbonControl).Id
            ' The full ribbon XML is parsed on each fallback lookup, and First throws if no
            ' element carries this control's id.
            Dim el = XDocument.Parse(GetCustomUI()).Descendants().First(Function(x) CStr(x.Attribute("id")) = id)
            m = GetType(CallBack).GetMethod(CStr(el.Attribute(attr)))
        End If
        ' The target is Nothing, so the resolved method must be Shared, and args pass through
        ' unchanged, so a toggle callback must accept (control, pressed).
        Return m.Invoke(Nothing, args)
    End Function

    Public Sub Btn_Action(callbackName As String, control As Office.IRibbonControl) Implements IRibbonPlugin.Btn_Action
        Forward(callbackName, control)
    End Sub

    ''' <summary>
    ''' The Object result is narrowed to Boolean on return, so the CallBack method must return a
    ''' value convertible to Boolean.
    ''' </summary>
    Public Function GetPressed_Action(callbackName As String, control As Office.IRibbonControl) As Boolean Implements IRibbonPlugin.GetPressed_Action
        Return Forward(callbackName, control)
    End Function

    Public Sub TglBtn_Action(callbackName As String, control As Office.IRibbonControl, pressed As Boolean) Implements IRibbonPlugin.TglBtn_Action
        Forward(callbackName, control, pressed)
    End Sub

    Public Function GetImage_Action(callbackName As String, control As Office.IRibbonControl) As Bitmap Implements IRibbonPlugin.GetImage_Action
        Return Forward(callbackName, control)
    End Function

    ''' <summary>
    ''' Visibility and enabled state are not forwarded; every control reports True whatever
    ''' callbackName is.
    ''' </summary>
    Public Function GetVisible_Action(callbackName As String, control As Office.IRibbonControl) As Boolean Implements IRibbonPlugin.GetVisible_Action
        Return True
    End Function

    Public Function GetEnabled_Action(callbackName As String, control As Office.IRibbonControl) As Boolean Implements IRibbonPlugin.GetEnabled_Action
        Return True
    End Function

    Public Function GetLabel_Action(callbackName As String, control As Office.IRibbonControl) As String Implements IRibbonPlugin.GetLabel_Action
        Return Forward(callbackName, control)
    End Function

    ''' <summary>
    ''' Content and supertip are not forwarded either; both return an empty string.
    ''' </summary>
    Public Function GetContent_Action(callbackName As String, control As Office.IRibbonControl) As String Implements IRibbonPlugin.GetContent_Action
        Return String.Empty
    End Function

    Public Function GetSupertip_Action(callbackName As String, control As Office.IRibbonControl) As String Implements IRibbonPlugin.GetSupertip_Action
        Return String.Empty
    End Function
#End Region

    Public Shared Function GetCustomUI() As String
        ' With Resume Next, a failed resource read does not throw and the value set on the next
        ' line is returned.
        On Error Resume Next
        Dim strCustomUI As String = ""

        ' The WPS ribbon resource is stored as bytes and is decoded as UTF-8, while the Excel one
        ' is already a string.
        If GLB.isWPS Then
            Dim CustomUI_Wps() As Byte = My.Resources.customUI_Wps
            '使用GetString方法将字节数组转换为字符串
            strCustomUI = System.Text.Encoding.UTF8.GetString(CustomUI_Wps)
        Else
            strCustomUI = My.Resources.customUI
        End If

        Return strCustomUI

    End Function

End Class
