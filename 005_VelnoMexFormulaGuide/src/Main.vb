Imports Office = Microsoft.Office.Core
Imports VelnoMex.Constant

''' <summary>
''' The plug-in entry PluginInvoker creates: each ribbon action goes to the CallBack method
''' named by callbackName.
''' </summary>
Public Class Main
    Implements IRibbonPlugin, IPlugin

    Public Shared Sub Startup()
        ' Any error during initialisation is swallowed, so a failing settings read cannot stop the
        ' plug-in from loading.
        On Error Resume Next
        FastUDF.FastInputFormula_Init()
    End Sub

    Shared Sub Shutdown()
        On Error Resume Next
        ' Passing False closes the formula editor window if it is open and clears its reference.
        FormulaEditor_Manager.FormulaEditor_Click(False)
    End Sub

    ''' <summary>The plug-in's ribbon tab (embedded Ribbon.xml).</summary>
    Public Shared Function GetCustomUI() As String
        ' The name must match the embedded file's manifest name; if no stream is found, Nothing
        ' reaches the StreamReader, which throws.
        Using s = GetType(Main).Assembly.GetManifestResourceStream("VelnoMex.FormulaGuide.Ribbon.xml"), r As New IO.StreamReader(s)
            Return r.ReadToEnd()
        End Using
    End Function

    Private Sub IPlugin_Startup() Implements IPlugin.Startup
        Startup()
    End Sub

    Private Sub IPlugin_Shutdown() Implements IPlugin.Shutdown
        Shutdown()
    End Sub

    Public Sub HotKey_Action(funName As String, tag As String) Implements IPlugin.HotKey_Action
    End Sub

    Public Sub RightBar_Action(funName As String) Implements IPlugin.RightBar_Action
    End Sub

    ''' <summary>
    ''' Reflection looks up a public shared method of CallBack by its exact name and invokes it with
    ''' no instance; the argument count must match that method's signature, and an unknown name
    ''' makes GetMethod return Nothing, so the Invoke call throws.
    ''' </summary>
    Private Shared Function Forward(callbackName As String, ParamArray args() As Object) As Object
        Return GetType(CallBack).GetMethod(callbackName).Invoke(Nothing, args)
    End Function

    Public Sub Btn_Action(callbackName As String, control As Office.IRibbonControl) Implements IRibbonPlugin.Btn_Action
        Forward(callbackName, control)
    End Sub

    Public Function GetPressed_Action(callbackName As String, control As Office.IRibbonControl) As Boolean Implements IRibbonPlugin.GetPressed_Action
        ' The Object result is converted to Boolean implicitly, so the named callback must return
        ' something convertible.
        Return Forward(callbackName, control)
    End Function

    Public Sub TglBtn_Action(callbackName As String, control As Office.IRibbonControl, pressed As Boolean) Implements IRibbonPlugin.TglBtn_Action
        ' The pressed state goes in as the second argument, so toggle callbacks take the control
        ' and a Boolean.
        Forward(callbackName, control, pressed)
    End Sub

    Public Function GetImage_Action(callbackName As String, control As Office.IRibbonControl) As Bitmap Implements IRibbonPlugin.GetImage_Action
        Return Forward(callbackName, control)
    End Function

    ''' <summary>
    ''' Every control is reported visible and enabled whatever callbackName is, so these two
    ''' requests never reach CallBack.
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

    Public Function GetContent_Action(callbackName As String, control As Office.IRibbonControl) As String Implements IRibbonPlugin.GetContent_Action
        Return Forward(callbackName, control)
    End Function

    Public Function GetSupertip_Action(callbackName As String, control As Office.IRibbonControl) As String Implements IRibbonPlugin.GetSupertip_Action
        Return ""
    End Function
End Class
