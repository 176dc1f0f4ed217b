Imports Office = Microsoft.Office.Core
Imports VelnoMex.Constant
Imports VelnoMex.Constant.GLB
Imports VelnoMex.UI
Imports Microsoft.Office.Interop.Excel

''' <summary>
''' Main is the plugin object the host loads: it supplies the ribbon XML, chosen by whether the host
''' is WPS, runs startup and shutdown, and routes hotkey and ribbon callbacks. Ribbon callbacks that
''' need a result or an action are passed by reflection to a shared CallBack method named by the
''' callback name, with the control and, for toggles, the pressed state as arguments. Visibility,
''' enabled state and supertip are answered here without forwarding.
''' </summary>
Public Class Main
    Implements IRibbonPlugin, IPlugin
    ''' <summary>
    ''' SetDllPath runs before PicPasteToCell.Init. With On Error Resume Next, a failure in either
    ''' step is passed over and startup continues.
    ''' </summary>
    Public Shared Sub Startup()
        ' Startup 函数在加载时，通过Exec.CallByName "Startup" 来自动执行。
        On Error Resume Next

        '帮助解决为 ZXing.Presentation 64 位还是 32 位的问题。
        Call Load.SetDllPath()
        '粘贴对象尺寸。获取缩放倍数
        Call PicPasteToCell.Init()

    End Sub
    Public Shared Sub Shutdown()
        On Error Resume Next

    End Sub
    Public Shared Function GetCustomUI() As String
        On Error Resume Next

        Dim txtCustomUI As String = ""
        ' The WPS ribbon XML is stored as UTF-8 bytes and must be decoded. The Excel ribbon XML is
        ' already a string resource.
        If isWPS Then
            txtCustomUI = Text.Encoding.UTF8.GetString(My.Resources.customUI_Wps)
        Else
            txtCustomUI = My.Resources.customUI
        End If

        ' Under On Error Resume Next, a failed resource read leaves txtCustomUI at its initial
        ' value, and that value is returned.
        GetCustomUI = txtCustomUI
    End Function

#Region "IPlugin / IRibbonPlugin"
    ' Each ribbon action goes to the CallBack method named by callbackName.
    Private Sub IPlugin_Startup() Implements IPlugin.Startup
        Startup()
    End Sub

    Private Sub IPlugin_Shutdown() Implements IPlugin.Shutdown
        Shutdown()
    End Sub

    Public Sub HotKey_Action(funName As String, tag As String) Implements IPlugin.HotKey_Action
        ' Any funName other than PicPasteToCell.FunName does nothing.
        If funName = PicPasteToCell.FunName Then PicPasteToCell.PasteToCell()
    End Sub

    Public Sub RightBar_Action(funName As String) Implements IPlugin.RightBar_Action
    End Sub

    Private Shared Function Forward(callbackName As String, ParamArray args() As Object) As Object
        ' GetMethod finds a public method on CallBack by exact name, and Invoke with Nothing as
        ' target requires it to be Shared, with parameters matching args in count and order. An
        ' unknown name makes GetMethod return Nothing, so the call throws.
        Return GetType(CallBack).GetMethod(callbackName).Invoke(Nothing, args)
    End Function

    Public Sub Btn_Action(callbackName As String, control As Office.IRibbonControl) Implements IRibbonPlugin.Btn_Action
        Forward(callbackName, control)
    End Sub

    Public Function GetPressed_Action(callbackName As String, control As Office.IRibbonControl) As Boolean Implements IRibbonPlugin.GetPressed_Action
        ' The Object result is converted to Boolean at run time and throws if it cannot be
        ' converted.
        Return Forward(callbackName, control)
    End Function

    Public Sub TglBtn_Action(callbackName As String, control As Office.IRibbonControl, pressed As Boolean) Implements IRibbonPlugin.TglBtn_Action
        ' pressed follows control, so the CallBack method must take (control, pressed).
        Forward(callbackName, control, pressed)
    End Sub

    Public Function GetImage_Action(callbackName As String, control As Office.IRibbonControl) As Bitmap Implements IRibbonPlugin.GetImage_Action
        Return Forward(callbackName, control)
    End Function

    Public Function GetVisible_Action(callbackName As String, control As Office.IRibbonControl) As Boolean Implements IRibbonPlugin.GetVisible_Action
        ' Every control is shown, whatever callbackName is.
        Return True
    End Function

    Public Function GetEnabled_Action(callbackName As String, control As Office.IRibbonControl) As Boolean Implements IRibbonPlugin.GetEnabled_Action
        Return True
    End Function

    Public Function GetLabel_Action(callbackName As String, control As Office.IRibbonControl) As String Implements IRibbonPlugin.GetLabel_Action
        Return Forward(callbackName, control)
    End Function

    Public Function GetContent_Action(callbackName As String, control As Office.IRibbonControl) As String Implements IRibbonPlugin.GetContent_Action
        Return Forward(callbackName, control)
    End Function

    Public Function GetSupertip_Action(callbackName As String, control As Office.IRibbonControl) As String Implements IRibbonPlugin.GetSupertip_Action
        Return ""
    End Function
#End Region
End Class
