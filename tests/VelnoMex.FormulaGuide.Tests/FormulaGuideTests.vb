Imports System.Windows.Forms
Imports Microsoft.Office.Core
Imports VelnoMex.Constant
Imports VelnoMex.FormulaGuide
Imports Xunit
Imports Excel = Microsoft.Office.Interop.Excel

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>005's tools clicked through the plug-in as the add-in hands them on (the trial nag is closed).</summary>
Public Class FormulaGuideTests
    ''' <summary>
    ''' One Excel instance is shared by every test in the class, which is why parallel runs are
    ''' turned off for the assembly.
    ''' </summary>
    Private Shared ReadOnly app As Excel.Application = Init()

    Private Shared Function Init() As Excel.Application
        ' Each run gets a fresh temp folder with a Config subfolder, so saved settings start
        ' empty.
        GLB.AppPath = IO.Path.Combine(IO.Path.GetTempPath(), "vmx-fg-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(IO.Path.Combine(GLB.AppPath, "Config"))
        GLB.xlApp = New Excel.Application
        Excel.AutomationAddIns.Attach(GLB.xlApp)
        VelnoMex.Component.UDF.InitUDFCom()
        Return GLB.xlApp
    End Function

    Private Shared Function NewSheet() As Excel.Worksheet
        ' Each call adds a new workbook, so tests never share cells.
        Return app.Workbooks.Add().Worksheets(1)
    End Function

    Private Shared Function Plugin() As IRibbonPlugin
        ' The plug-in is fetched through PluginInvoker by its assembly path and the type name of
        ' its Main class.
        Return PluginInvoker.GetRibbonPlugin(GetType(Main).Assembly.Location, "VelnoMex.FormulaGuide.Main")
    End Function

    Private Shared Sub Click(callback As String, id As String, Optional tag As String = "")
        Plugin().Btn_Action(callback, New Ctl(id, tag))
        ' ToList takes a snapshot first. Closing forms while looping over OpenForms directly would
        ' change the collection mid-enumeration and throw.
        For Each f In Application.OpenForms.OfType(Of VelnoMex.Component.VIPReg_Form)().ToList() : f.Close() : Next
    End Sub

    Private Shared Function Opened(Of T As Form)() As T
        ' Last picks the form of that type opened most recently.
        Return Application.OpenForms.OfType(Of T)().Last()
    End Function

    Private Shared Sub Guide(callback As String, id As String, ParamArray values() As String)
        Click(callback, id)
        Dim f = Opened(Of Parameter_Extract_Form)()
        ' Values fill the parameter boxes in order: values(0) goes into txtParams(0), and so on.
        For i = 0 To values.Length - 1 : f.txtParams(i).Text = values(i) : Next
        f.btnOK.PerformClick()
    End Sub

    <Fact>
    Public Sub GuideWritesItsFormula_WhichEvaluates()
        Dim ws = NewSheet()
        ws.Range("A1:B3").Value = New Object(,) {{"x", 1}, {"y", 2}, {"x", 4}}
        ws.Range("D1").Select()
        Guide("btnMath_act", "btnMath_Math_SumIf", "A1:A3", """x""", "B1:B3")
        Assert.Equal("=SUMIF(A1:A3,""x"",B1:B3)", ws.Range("D1").Formula)
        ' "x" is in rows 1 and 3, so 1 + 4 = 5.
        Assert.Equal(5.0, CDbl(ws.Range("D1").Value))
    End Sub

    <Fact>
    Public Sub GuideOfASuiteFunction_Evaluates()
        Dim ws = NewSheet()
        ws.Range("A1:B3").Value = New Object(,) {{"a", 1}, {"b", 2}, {"a", 3}}
        ws.Range("D1").Select()
        Guide("btnFind_act", "btnFind_MLookup", """a""", "A1:B3", "2", "-1")
        ' The guide writes the table as an absolute reference, $A$1:$B$3.
        Assert.Equal("=MLookup(""a"",$A$1:$B$3,2,-1)", ws.Range("D1").Formula)
        ' Both rows keyed "a" match, and their column-2 values, 1 and 3, come back joined as
        ' "1,3".
        Assert.Equal("1,3", CStr(ws.Range("D1").Value))
        ' 数值分段 with the guide's own default sections: 60 is the pass mark.
        ws.Range("K2").Value = 60
        ws.Range("E1").Select()
        Guide("btnMath_act", "btnMath_NumScope", "K2")
        Assert.Equal("及格", CStr(ws.Range("E1").Value))
    End Sub

    <Fact>
    Public Sub RegexGuide_DefaultOperationExtracts()
        Dim ws = NewSheet()
        ws.Range("A1").Value = "abc123def45"
        ws.Range("B1").Select()
        Guide("btnText_act", "btnText_Text_Regex", "A1", """\d+""")
        ' \d+ matches "123" and "45", which come back joined as "12345".
        Assert.Equal("12345", CStr(ws.Range("B1").Value))
    End Sub

    <Fact>
    Public Sub TwoKeyLookupGuide_EvaluatesWithoutArrayEntry()
        Dim ws = NewSheet()
        ws.Range("A1:C3").Value = New Object(,) {{"k1", "y", 10}, {"k2", "x", 15}, {"k2", "y", 20}}
        ws.Range("E1").Select()
        Guide("btnFind_act", "btnFind_Find3", "C1:C3", "A1:A3", """k2""", "B1:B3", """y""")
        ' Only row 3 has both k2 and y, so the result is its C value, 20.
        Assert.Equal(20.0, CDbl(ws.Range("E1").Value))
    End Sub

    <Fact>
    Public Sub EasyDeal_RoundAddedAndRemoved_IfErrorRemoved_FormulasToValues()
        Dim ws = NewSheet()
        ws.Range("A1").Formula = "=IFERROR(2,"""")"
        ws.Range("A2").Formula = "=A1*3.14159"
        ws.Range("A1:A2").Select()
        ' Cancel (InputBox answers False) changes nothing.
        Dim answer As String = Nothing
        ' The lambda reads answer each time it runs, so setting answer later changes what the next
        ' InputBox returns.
        Excel.ApplicationClass.InputBoxHandler = Function(p, t, d) answer
        Click("btnLg_act", "btnLg_AddRound")
        Assert.Equal("=A1*3.14159", ws.Range("A2").Formula)
        answer = "2"
        Click("btnLg_act", "btnLg_AddRound")
        ' Rounding to 2 places gives 2 × 3.14159 = 6.28318, shown as 6.28.
        Assert.Equal(6.28, CDbl(ws.Range("A2").Value))
        Click("btnLg_act", "btnLg_DelRound")
        Assert.Equal("=A1*3.14159", ws.Range("A2").Formula)
        Click("btnLg_act", "btnLg_DelIferror")
        ' Removing IFERROR keeps only its first argument.
        Assert.Equal("=2", ws.Range("A1").Formula)
        Click("btnLg_act", "btnLg_FormulaDel")
        Assert.False(CBool(ws.Range("A2").HasFormula))
        ' Without the ROUND, the stored value is the full 6.28318.
        Assert.Equal(6.28318, CDbl(ws.Range("A2").Value))
    End Sub

    <Fact>
    Public Sub QuickFormula_AddedThenInsertedFromItsMenu()
        ' A random suffix keeps this quick formula apart from any left by earlier runs.
        Dim name = "qf" & Guid.NewGuid.ToString("N").Substring(0, 6)
        Dim add As New FastFormulaAdd_Form()
        add.Show()
        add.txtName.Text = name : add.txtFormula.Text = "=SUM({区域})*2"
        add.btnOK.PerformClick()
        Plugin().Btn_Action("btn_FastInputFormula_act", New Ctl("btn_UDFFastItem004", "Refresh"))
        ' After the refresh, the dynamic menu's XML must include an item tagged with the new name.
        Assert.Contains("tag=""" & name & """", Plugin().GetContent_Action("dmFastInputFormula_getContent", New Ctl("dw_FastInputFormula")))
        Dim ws = NewSheet()
        ws.Range("A1:A2").Value = New Object(,) {{1}, {2}}
        ws.Range("C1").Select()
        ' The parameter form appears while Btn_Action has not returned, so it is filled from an
        ' Idle handler instead of after the call.
        Dim fill As EventHandler = Sub(s, e)
                                       Dim f = Application.OpenForms.OfType(Of Parameter_Extract_Form)().FirstOrDefault()
                                       If f Is Nothing Then Return
                                       f.txtParams(0).Text = "A1:A2" : f.btnOK.PerformClick()
                                   End Sub
        AddHandler Application.Idle, fill
        Try
            Plugin().Btn_Action("btn_UDFFastItemFormular_act", New Ctl("btn_UDFFastItem1", name))
        Finally
            RemoveHandler Application.Idle, fill
        End Try
        ' SUM(A1:A2)*2 = (1 + 2) × 2 = 6.
        Assert.Equal(6.0, CDbl(ws.Range("C1").Value))
        ' Removed again through the manage dialog's list.
        Dim mag As New FastUDF_Manage_Form()
        mag.Show()
        mag.lstNames.SelectedItem = name : mag.btnDel.PerformClick() : mag.btnOK.PerformClick()
        ' A new manage form reads the stored list again, which shows the deletion was saved.
        Assert.DoesNotContain(name, New FastUDF_Manage_Form().lstNames.Items.Cast(Of String))
    End Sub

    <Fact>
    Public Sub FormulaEditorToggle_ShowsAndWritesTheActiveCellsFormula()
        Dim ws = NewSheet()
        ws.Range("A1").Value = 3
        ws.Range("B1").Formula = "=A1+1"
        ws.Range("B1").Select()
        Plugin().TglBtn_Action("FormulaGuide_toggleBtn_act", New Ctl("btn_FormartEditor"), True)
        Assert.True(Plugin().GetPressed_Action("FormulaGuide_getPressed_act", New Ctl("btn_FormartEditor")))
        Assert.Equal("=A1+1", FormulaEditor_Manager.m_Text.Text)
        ' The new text spans two lines, yet the applied formula evaluates to 3 × 10 = 30.
        FormulaEditor_Manager.m_Text.Text = "=A1*" & vbCrLf & "10"
        FormulaEditor_Manager.FormulaEditor_Apply()
        Assert.Equal(30.0, CDbl(ws.Range("B1").Value))
        Plugin().TglBtn_Action("FormulaGuide_toggleBtn_act", New Ctl("btn_FormartEditor"), False)
        Assert.False(Plugin().GetPressed_Action("FormulaGuide_getPressed_act", New Ctl("btn_FormartEditor")))
    End Sub

    <Fact>
    Public Sub DateIntervalGuide_GivesTheDays()
        Dim ws = NewSheet()
        ws.Range("A1:B1").Value = New Object(,) {{#1/1/2024#, #3/6/2024#}}
        ws.Range("C1").Select()
        Guide("btnDate_act", "btnDate_DateTimeCount", "A1", "B1")
        ' The second date is 65 days after the first: 31 + 29 + 5.
        Assert.Equal(65.0, CDbl(ws.Range("C1").Value))
    End Sub
End Class

''' <summary>
''' Minimal ribbon control passed to the plug-ins' callbacks. Tag defaults to "", and Context is
''' never set, so it stays Nothing.
''' </summary>
Public Class Ctl
    Implements IRibbonControl
    Public Sub New(id As String, Optional tag As String = "")
        Me.Id = id : Me.Tag = tag
    End Sub
    Public ReadOnly Property Id As String Implements IRibbonControl.Id
    Public ReadOnly Property Tag As String Implements IRibbonControl.Tag
    Public ReadOnly Property Context As Object Implements IRibbonControl.Context
End Class
