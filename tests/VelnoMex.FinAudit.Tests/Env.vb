Imports System.Windows.Forms
Imports Microsoft.Office.Core
Imports VelnoMex.Constant
Imports Excel = Microsoft.Office.Interop.Excel

' The plug-in's state is shared (GLB, settings), so the tests run one after another.
<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>

Module Env
    Private _ready As Boolean

    ''' <summary>An add-in folder of its own and an Excel with one new workbook.</summary>
    Function NewSheet() As Excel.Worksheet
        If Not _ready Then
            GLB.AppPath = IO.Path.Combine(IO.Path.GetTempPath(), "vmx-finaudit-" & Guid.NewGuid().ToString("N"))
            IO.Directory.CreateDirectory(IO.Path.Combine(GLB.AppPath, "Config"))
            GLB.xlApp = New Excel.Application
            ' Mono's System.Web looks its encoder up in web configuration on first use (HttpUtility),
            ' which puts that in place of this App.config's settings; a plain encoder set first keeps them.
            System.Web.Util.HttpEncoder.Current = New System.Web.Util.HttpEncoder()
            _ready = True
        End If
        Excel.ApplicationClass.InputBoxHandler = Nothing
        Return GLB.xlApp.Workbooks.Add().Worksheets(1)
    End Function

    ''' <summary>Runs act; message boxes and dialogs it opens are closed as soon as they show.</summary>
    Sub Dismissing(act As Action)
        Dim closer As EventHandler = Sub(s, e)
                                         For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                             If f.Modal OrElse f.GetType().Name.Contains("MessageBox") OrElse f.GetType().Name = "VIPReg_Form" Then f.Close()
                                         Next
                                     End Sub
        AddHandler Application.Idle, closer
        Try
            act()
        Finally
            RemoveHandler Application.Idle, closer
        End Try
    End Sub

    ''' <summary>Selects r as the user would: its workbook and sheet come to the front first.</summary>
    Sub Sel(r As Excel.Range)
        DirectCast(r.Worksheet.Parent, Excel.Workbook).Activate()
        r.Worksheet.Activate()
        r.Select()
    End Sub

    ''' <summary>The plug-in as the add-in gets it from PluginInvoker.</summary>
    Function Plugin() As IRibbonPlugin
        Return PluginInvoker.GetRibbonPlugin(GetType(VelnoMex.FinAudit.Main).Assembly.Location, "VelnoMex.FinAudit.Main")
    End Function

    ''' <summary>Clicks an audit control: the licence dialog it shows is closed, the tool runs.</summary>
    Sub Audit(id As String, Optional callback As String = "btnAudit_act")
        Plugin().Btn_Action(callback, New Ctl(id))
        For Each f In Application.OpenForms.OfType(Of VelnoMex.Component.VIPReg_Form)().ToList()
            f.Close()
        Next
    End Sub

    ''' <summary>Answers Excel's InputBox with the given address.</summary>
    Sub AnswerInputBox(address As String)
        Excel.ApplicationClass.InputBoxHandler = Function(p, t, d) address
    End Sub

    ''' <summary>A form's control by its designer name (the controls are Friend).</summary>
    Function Ctl(Of T)(form As Object, name As String) As T
        Return CType(form.GetType().GetProperty(name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public).GetValue(form), T)
    End Function

    ''' <summary>Calls a routine of one of the plug-in's modules (Finance, MainFun, NumFormat are Friend).</summary>
    Function Run(moduleName As String, method As String, ParamArray args() As Object) As Object
        Dim t = GetType(VelnoMex.FinAudit.Main).Assembly.GetType("VelnoMex.FinAudit." & moduleName, True)
        Return t.GetMethod(method, Reflection.BindingFlags.Static Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic).Invoke(Nothing, args)
    End Function

    ''' <summary>Puts r into the form's first range box (rng01 or Textbox_rng1), as the user would pick it.</summary>
    Sub SetBox(form As Object, r As Excel.Range)
        Dim p = If(form.GetType().GetProperty("rng01", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public), form.GetType().GetProperty("Textbox_rng1", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public))
        If p IsNot Nothing Then DirectCast(p.GetValue(form), VelnoMex.Component.Textbox_rng).SetRange(r)
    End Sub

    Sub Click(form As Object, name As String)
        Dim b = Ctl(Of Button)(form, name)
        ' PerformClick does nothing for a button the layout leaves unselectable (e.g. on a tab page
        ' not shown); the click event itself is raised then.
        If b.CanSelect Then
            b.PerformClick()
        Else
            GetType(Button).GetMethod("OnClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(b, {EventArgs.Empty})
        End If
    End Sub

    Function Values(r As Excel.Range) As Object(,)
        Return DirectCast(r.Value, Object(,))
    End Function
End Module

Public Class Ctl
    Implements IRibbonControl
    Public Sub New(id As String)
        Me.Id = id
    End Sub
    Public ReadOnly Property Id As String Implements IRibbonControl.Id
    Public ReadOnly Property Tag As String = "" Implements IRibbonControl.Tag
    Public ReadOnly Property Context As Object Implements IRibbonControl.Context
End Class
