' Builds the ribbon's dynamic menu of user-defined formulas and inserts a chosen formula into the
' selected range through a parameter dialog. The module-level formula list is filled from the
' registry by FastInputFormula_Init. GetFastInputContent and btn_FastInputFormula call it on first
' use, and the management dialog triggers it again after OK. Formulas are stored under numbered
' keys FastFormular1 to FastFormular10, each with parameter values, and saving rewrites those keys
' in list order. Each formula button carries its showName as the tag, the same key
' btn_FastInputFormula looks up.
Imports System.Text.RegularExpressions
Imports Microsoft.Office.Interop.Excel
Imports VelnoMex.Utils
Imports VelnoMex.Utils.CommHelper
Imports VelnoMex.Component
Imports VelnoMex.Constant

Module FastUDF

    ''' <summary>
    ''' Upper bound on stored formulas; reading and saving both walk keys 1 through this value.
    ''' </summary>
    Private Const m_MaxCount As Integer = 10
    ''' <summary>
    ''' Reading checks only this many parameter slots per formula, while saving writes however many
    ''' the list holds.
    ''' </summary>
    Private Const m_MaxParameterCount As Integer = 8
    ''' <summary>
    ''' Becomes True after any load attempt, even one whose registry reads failed partway, so
    ''' loading is not retried automatically.
    ''' </summary>
    Private m_bInit As Boolean = False
    Private m_Formulalist As List(Of InputFormula) = New List(Of InputFormula)
    ''' <summary>
    ''' Registry section shared by reading and saving, so both must agree on it.
    ''' </summary>
    Private m_RegSectionName As String = "FormulaGuide"

    Public Sub FastInputFormula_Init()
        ' Errors are suppressed here, so a failed read can leave a partial list yet still mark the
        ' module as initialised.
        On Error Resume Next
        FastInputFormula_ReadSetting(m_Formulalist)
        m_bInit = True
    End Sub

    Public Sub btn_FastInputFormula_mag()
        Dim f = New FastUDF_Manage_Form()
        ' The list is reloaded only when the dialog returns OK, so cancelled edits leave the
        ' cached list as it was.
        If f.ShowDialog() = DialogResult.OK Then
            FastInputFormula_Init()
        End If
        f.Dispose()
    End Sub

    Public Function GetFastInputContent() As String
        If m_bInit = False Then
            FastInputFormula_Init()
        End If

        ' The namespace must match the customUI schema for the ribbon to accept the returned
        ' dynamic menu XML.
        Dim prefix As String = "<menu xmlns=" & Chr(34) & "http://schemas.microsoft.com/office/2006/01/customui" & Chr(34) & ">"
        Dim endfix As String = "</menu>"

        Dim ribbon_fast_SourceControlAddObjects As String = "SourceControlAddObjects"
        Dim ribbon_fast_NameManager As String = "NameManager"
        Dim ribbon_fast_AccessRefreshAllLists As String = "AccessRefreshAllLists"


        Dim t_item As String = ""
        t_item &= "<menuSeparator id=" & Chr(34) & "msep_UDFInputFormula" & Chr(34) & "   title=" & Chr(34) & "自定义公式" & Chr(34) & "  />"

        Dim i As Integer = 0

        ' Button ids are numbered from 1 in list order, so the third formula gets
        ' btn_UDFFastItem3. Escape keeps characters such as & or < in a name from breaking the
        ' XML.
        For Each m As InputFormula In m_Formulalist
            i = i + 1
            t_item &= "<button id=" & Chr(34) & "btn_UDFFastItem" & i & Chr(34) & " onAction=" & Chr(34) & "btn_UDFFastItemFormular_act" & Chr(34) & " label=" & Chr(34) & System.Security.SecurityElement.Escape(m.showName) & Chr(34) & "  tag=" & Chr(34) & System.Security.SecurityElement.Escape(m.showName) & Chr(34) & " imageMso=" & Chr(34) & "FunctionWizard" & Chr(34) & " />"
        Next

        t_item &= "<menuSeparator id=" & Chr(34) & "msep_FastInput0" & Chr(34) & " title=" & Chr(34) & "管理" & Chr(34) & " />"
        ' These three buttons share one callback and are told apart only by their tags: New,
        ' Manage and Refresh.
        t_item &= "<button id=" & Chr(34) & "btn_UDFFastItem0001" & Chr(34) & " onAction=" & Chr(34) & "btn_FastInputFormula_act" & Chr(34) & " label=" & Chr(34) & "添加..." & Chr(34) & " imageMso=" & Chr(34) & ribbon_fast_SourceControlAddObjects & Chr(34) & "    tag=" & Chr(34) & "New" & Chr(34) & "  screentip=" & Chr(34) & "添加公式" & Chr(34) & " />"
        t_item &= "<button id=" & Chr(34) & "btn_UDFFastItem003" & Chr(34) & " onAction=" & Chr(34) & "btn_FastInputFormula_act" & Chr(34) & " label=" & Chr(34) & "管理..." & Chr(34) & " imageMso=" & Chr(34) & ribbon_fast_NameManager & Chr(34) & "   tag=" & Chr(34) & "Manage" & Chr(34) & "  screentip=" & Chr(34) & "管理公式" & Chr(34) & " />"
        t_item &= "<button id=" & Chr(34) & "btn_UDFFastItem004" & Chr(34) & " onAction=" & Chr(34) & "btn_FastInputFormula_act" & Chr(34) & " label=" & Chr(34) & "刷新列表" & Chr(34) & " imageMso=" & Chr(34) & ribbon_fast_AccessRefreshAllLists & Chr(34) & "    tag=" & Chr(34) & "Refresh" & Chr(34) & " />"

        Return prefix & t_item & endfix
    End Function


    Public Sub btn_FastInputFormula(showName As String)
        On Error Resume Next
        If m_bInit = False Then
            FastInputFormula_Init()
        End If

        ' Linear search where the first match wins, so duplicate names always resolve to the
        ' earliest entry.
        Dim targetF As InputFormula = Nothing
        For Each i As InputFormula In m_Formulalist
            If i.showName = showName Then
                targetF = i
                Exit For
            End If
        Next

        If targetF Is Nothing Then
            MSGTT("未设置,请先到" & Chr(39) & "自定义公式" & Chr(39) & "中进行设置", MsgBoxStyle.OkOnly, "表格助手")
            Exit Sub
        End If

        Dim rng As Range = GLB.xlApp.Selection
        If rng Is Nothing Then
            MSGTT("请选择有效区域", MsgBoxStyle.Information, "表格助手")
            Exit Sub
        End If

        ' The selection's values are backed up before the dialog, and Backup_DoOK runs after the
        ' dialog closes whatever the user chose.
        Backup.Backup_RngValue(rng)
        ' Only the top-left cell of the selection is handed to the parameter dialog.
        Dim firstCell As Range = rng.Cells(1, 1)
        Dim paramForm As Parameter_Extract_Form = New Parameter_Extract_Form()
        paramForm.ShowParameter(firstCell, targetF)
        paramForm.ShowDialog()
        paramForm.Dispose()
        Backup.Backup_DoOK("自定义公式")
    End Sub


    Public Sub FastInputFormula_ReadSetting(ByRef Formulalist As List(Of InputFormula))
        On Error Resume Next
        ' The list is cleared in place, so a caller passing m_Formulalist sees the refreshed
        ' contents directly.
        Formulalist.Clear()

        Dim i As Integer = 0
        Dim newF As InputFormula

        ' Missing keys read as empty strings, and slots without a ShowName are dropped. So gaps
        ' are tolerated: if only FastFormular2 and FastFormular5 have names, the list holds two
        ' entries.
        For i = 1 To m_MaxCount
            newF = New InputFormula
            newF.showName = RegistryHelper.GetValue(m_RegSectionName, "FastFormular" & i, "ShowName", "")
            newF.formula = RegistryHelper.GetValue(m_RegSectionName, "FastFormular" & i, "Formular", "")

            Dim newpl As List(Of Parameter_info) = New List(Of Parameter_info)

            For j As Integer = 1 To m_MaxParameterCount
                Dim newp As Parameter_info = New Parameter_info
                newp.Parameter = RegistryHelper.GetValue(m_RegSectionName, "FastFormular" & i, "Parameter" & j, "")
                ' Slots with an empty parameter name are skipped, and the remaining parameters
                ' keep their order in a compacted list.
                If newp.Parameter.Length > 0 Then
                    newp.Parameter_type = RegistryHelper.GetValue(m_RegSectionName, "FastFormular" & i, "Parameter_type" & j, "")
                    newp.remark = RegistryHelper.GetValue(m_RegSectionName, "FastFormular" & i, "remark" & j, "")
                    newp.default_value = RegistryHelper.GetValue(m_RegSectionName, "FastFormular" & i, "default_value" & j, "")
                    newp.RowAbsolute = RegistryHelper.GetValue(m_RegSectionName, "FastFormular" & i, "RowAbsolute" & j, "")
                    newp.ColAbsolute = RegistryHelper.GetValue(m_RegSectionName, "FastFormular" & i, "ColAbsolute" & j, "")
                    newpl.Add(newp)
                End If
            Next

            newF.ParameterList = newpl

            If newF.showName.Length > 0 Then Formulalist.Add(newF)
        Next
    End Sub

    Public Sub FastInputFormula_SaveSetting(Formulalist As List(Of InputFormula))
        On Error Resume Next
        ' A list longer than ten is rejected before anything is deleted, so the registry keeps its
        ' previous contents.
        If Formulalist.Count > m_MaxCount Then Exit Sub

        Dim i As Integer = 0

        ' All ten keys are cleared first so that removed or renumbered formulas leave no stale
        ' entries behind.
        For i = 1 To m_MaxCount
            RegistryHelper.DeleteKey(m_RegSectionName, "FastFormular" & i)
        Next

        Dim tf As InputFormula
        Dim tp As Parameter_info

        ' List index i - 1 is written to key number i, so the saved order becomes the menu order
        ' on the next read.
        For i = 1 To Formulalist.Count
            tf = Formulalist(i - 1)
            RegistryHelper.SetValue(m_RegSectionName, "FastFormular" & i, "ShowName", tf.showName)
            RegistryHelper.SetValue(m_RegSectionName, "FastFormular" & i, "Formular", tf.formula)

            For j As Integer = 1 To tf.ParameterList.Count
                tp = tf.ParameterList(j - 1)
                RegistryHelper.SetValue(m_RegSectionName, "FastFormular" & i, "Parameter" & j, tp.Parameter)
                RegistryHelper.SetValue(m_RegSectionName, "FastFormular" & i, "Parameter_type" & j, tp.Parameter_type)
                RegistryHelper.SetValue(m_RegSectionName, "FastFormular" & i, "remark" & j, tp.remark)
                RegistryHelper.SetValue(m_RegSectionName, "FastFormular" & i, "default_value" & j, tp.default_value)
                RegistryHelper.SetValue(m_RegSectionName, "FastFormular" & i, "RowAbsolute" & j, tp.RowAbsolute)
                RegistryHelper.SetValue(m_RegSectionName, "FastFormular" & i, "ColAbsolute" & j, tp.ColAbsolute)
            Next
        Next
    End Sub

    ''' <summary>
    ''' The parameter shadows the module field of the same name, so this checks whatever list the
    ''' caller passes in.
    ''' </summary>
    Public Function existName(m_Formulalist As List(Of InputFormula), showname As String) As Boolean
        Dim i As Integer
        For i = 0 To m_Formulalist.Count - 1
            If m_Formulalist(i).showName = showname Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Returns Nothing for a null input but an empty list when nothing matches. Otherwise it
    ''' returns each match's full text in order, and the pattern is compiled again on every call.
    ''' </summary>
    Public Function RegexText(ByVal str As String, ByVal reg As String) As List(Of String)
        Dim res As List(Of String) = New List(Of String)
        If str Is Nothing Then
            Return Nothing
        End If
        Dim r As New Regex(reg)
        Dim mc As MatchCollection = r.Matches(str)
        For Each m As Match In mc
            res.Add(m.Value)
        Next
        Return res
    End Function

End Module
