' Keeps one word-input form tied to the selected Excel cell while the add-in is active.
' ShowAddinWin and HideAddinWin flip the shared m_bActive flag and pair App_WorkbookOpenEvent with
' App_WorkbookOpenEventClear. The selection handler looks up the selected cell in the sheet named
' by InputListSheetName, then either shows the form with a source range or hides it. WordInputForm
' is the single shared form: hiding keeps it, while HideAddinWin closes and drops it so the next
' show builds a new one. Option Compare Text makes the sheet-name match in GetInputRangeExist
' ignore case.
Option Compare Text
Imports Microsoft.Office.Interop
Imports VelnoMex
Imports VelnoMex.Constant
Imports VelnoMex.Utils

Namespace WordInput
Module WordInputModule
    ''' <summary>
    ''' Shared form instance; when it is Nothing or disposed, WindowFormShow must build a new one.
    ''' </summary>
    Public WordInputForm As WordInput_Form = Nothing
    ''' <summary>
    ''' Guards Show and Hide so repeated calls do nothing, and makes the handlers ignore selections
    ''' once the add-in is off.
    ''' </summary>
    Private m_bActive As Boolean = False
    Public InputListSheetName As String = Nq24gwLG8nXaoprOmf.CH7Xjc1qjUGAhTTkXY.lXTHRZqce4()

    ''' <summary>
    ''' Reports the flag as the text "True" or "False" via CStr.
    ''' </summary>
    Public Function GetAddinWinState() As String
        Return CStr(m_bActive)
    End Function

    Public Function GetAddinWinCaption() As String
        If m_bActive Then
            Return Nq24gwLG8nXaoprOmf.CH7Xjc1qjUGAhTTkXY.So8yOfdX8m()
        Else
            Return Nq24gwLG8nXaoprOmf.CH7Xjc1qjUGAhTTkXY.ElYGjbnRai()
        End If
    End Function

    Public Sub SetAddinWin(visible As Boolean)
        If (visible = False) Then
            HideAddinWin()
        Else
            ShowAddinWin(True)
        End If
    End Sub

    Public Sub ToggleAddinWin()
        If m_bActive Then
            HideAddinWin()
        Else
            ShowAddinWin(True)
        End If
    End Sub

    ''' <summary>
    ''' Calls ShowAddinWin without SelectTab, so auto-run never prompts about a missing input list.
    ''' </summary>
    Public Sub AutoRunAddinWin()
        On Error Resume Next
        If VelnoMex.EasySetting.GetIsAutoRun() Then
            ShowAddinWin()
        End If
    End Sub

    Public Sub ShowAddinWin(Optional SelectTab As Boolean = False)
        On Error Resume Next   ' 发生错误时继续执行下一行代码

        If m_bActive Then Exit Sub

        m_bActive = True
        App_WorkbookOpenEvent()         '事件加载
        If SelectTab Then
            ' If the workbook lacks that sheet, the indexer raises an error; under On Error Resume
            ' Next the assignment is skipped and sheet stays Nothing, which triggers the prompt
            ' below.
            Dim sheet As Excel.Worksheet = VelnoMex.Constant.GLB.xlApp.ActiveWorkbook.Worksheets(InputListSheetName)
            If sheet Is Nothing Then  '输入列表
                Dim ret As MsgBoxResult = CommHelper.MSGTT(Nq24gwLG8nXaoprOmf.CH7Xjc1qjUGAhTTkXY.YJA6YSYtHG(), MsgBoxStyle.YesNo, Nq24gwLG8nXaoprOmf.CH7Xjc1qjUGAhTTkXY.vuA4PO5S2Lt())
                If ret = MsgBoxResult.Yes Then
                    Dim dlg As New InputListManager_Form
                    dlg.Show()
                End If
            End If
        End If
    End Sub

    Public Sub HideAddinWin()
        On Error Resume Next   ' 发生错误时继续执行下一行代码

        If Not m_bActive Then Exit Sub
        m_bActive = False
        ' Closing the form and clearing the reference, rather than just hiding it, means the next
        ' WindowFormShow rebuilds the form and rereads the settings.
        App_WorkbookOpenEventClear()
        If (WordInputForm IsNot Nothing) Then
            WordInputForm.Close()
        End If

        WordInputForm = Nothing
    End Sub

    Private Sub App_WorkbookSheetSelectionChange(bind As Object, Target As Excel.Range)
        On Error Resume Next
        If Not m_bActive Then Exit Sub
        ' Multi-cell selections never get the form.
        If Target.Cells.Count > 1 Then
            WindowFormHide()
            Exit Sub
        End If
        ' bind is the sheet whose selection changed, and its Parent workbook is where the config
        ' sheet is looked up; the same missing-sheet error path as in ShowAddinWin leaves ws
        ' Nothing.
        Dim wb As Excel.Workbook = bind.Parent
        Dim ws As Excel.Worksheet = wb.Worksheets(InputListSheetName)
        If ws Is Nothing Then
            WindowFormHide()
            Exit Sub
        End If

        Dim res As Excel.Range = GetInputRangeExist(ws, bind, Target)
        If res Is Nothing Then
            WindowFormHide()
        Else
            WindowFormShow(Target, res)
        End If

    End Sub

    ''' <summary>
    ''' Scans config rows from 2 downward, skipping row 1 as a header: column 1 is the sheet name,
    ''' column 2 the trigger address, column 3 the source sheet and column 4 the source address. The
    ''' first row whose trigger range intersects the target wins. Example: a row "Orders | B2:B50 |
    ''' Lists | A2:A20" makes a selection of Orders!B5 return Lists!A2:A20, while Orders!C5 falls
    ''' through to Nothing.
    ''' </summary>
    Private Function GetInputRangeExist(configSheet As Excel.Worksheet, sheet As Excel.Worksheet, target As Excel.Range) As Excel.Range
        On Error Resume Next   ' 发生错误时继续执行下一行代码

        If (configSheet Is Nothing) Then
            Return Nothing
        End If

        Dim data As Object(,) = DirectCast(configSheet.UsedRange.Value, Object(,))
        Dim i As Integer
        Dim wb As Excel.Workbook = sheet.Parent
        For i = 2 To UBound(data, 1)
            ' Rows with a blank sheet name are skipped, so gaps in the list don't stop the scan.
            If (String.IsNullOrEmpty(data(i, 1))) Then
                Continue For
            End If
            If (data(i, 1).ToString = sheet.Name) Then
                Dim rg As Excel.Range = sheet.Range(CStr(data(i, 2)))
                If wb.Application.Intersect(target, rg) IsNot Nothing Then
                    Return wb.Worksheets.Item(data(i, 3)).Range(data(i, 4))
                End If
            End If
        Next

        Return Nothing
    End Function

    Private Sub WindowFormShow(Target As Excel.Range, res As Excel.Range)

        On Error Resume Next   ' 发生错误时继续执行下一行代码


        If (res Is Nothing) Then
            Exit Sub
        End If

        Dim bExist As Boolean = False
        If WordInputForm Is Nothing Then
            bExist = False
        Else
            If WordInputForm.IsDisposed Then
                bExist = False
            Else
                bExist = True
            End If
        End If

        If Not bExist Then
            WordInputForm = New WordInput_Form()

            ' Settings are read only when the form is created, so changes reach an existing form
            ' only after it is closed and rebuilt.
            WordInputForm.m_bEnablePinYin = VelnoMex.EasySetting.GetMohuMatch()
            WordInputForm.m_bFollow = VelnoMex.EasySetting.GetIsFollow()
            WordInputForm.m_bCoverCurrent = VelnoMex.EasySetting.GetIsCoverCurrent()
            If WordInputForm.m_bFollow Then
                WordInputForm.StartPosition = System.Windows.Forms.FormStartPosition.Manual
                ' Follow mode starts the borderless form off-screen at (-1000, -1000) before
                ' MoveToSelect is called with the target.
                WordInputForm.Location = New System.Drawing.Point(-1000, -1000)
                WordInputForm.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
            Else
                WordInputForm.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
                WordInputForm.MaximizeBox = False
                WordInputForm.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
            End If

            WordInputForm.Show(VelnoMex.Constant.GLB.xlAppWin)

        End If

        ' Runs for new and reused forms alike. The form is then made visible again if
        ' WindowFormHide hid it, and the source range is handed over last.
        WordInputForm.MoveToSelect(Target)

        If (WordInputForm.Visible = False) Then
            WordInputForm.Visible = True
        End If

        WordInputForm.SetSrcRange(res)
    End Sub

    Private Sub WindowFormHide()
        On Error Resume Next   ' 发生错误时继续执行下一行代码
        ' Only hides the form, keeping the instance and its settings for the next qualifying
        ' selection.
        If Not m_bActive Then Exit Sub

        If (WordInputForm IsNot Nothing) Then
            WordInputForm.Hide()
        End If
    End Sub


    '用户操作区域
    Private Sub app_windowactivatedUserAction(bind As Object, Target As Excel.Range)
        On Error Resume Next   ' 发生错误时继续执行下一行代码
        ' Window activation reuses the selection logic, so the form matches the cell that is
        ' already selected.
        App_WorkbookSheetSelectionChange(bind, Target)
    End Sub

    Private Sub App_windowdeactivateUserAction(bind As Object)
        On Error Resume Next   ' 发生错误时继续执行下一行代码

    End Sub

    Private Sub App_WorkbookCloseUserAction(ByVal bind As Excel.Workbook)
        On Error Resume Next   ' 发生错误时继续执行下一行代码
        ' Closing a workbook only hides the form; the add-in stays active.
        WindowFormHide()
    End Sub

    Private Sub xlapp_deactivateUserAction(bind As Object)
        On Error Resume Next   ' 发生错误时继续执行下一行代码
        WindowFormHide()
    End Sub

    Private Sub App_WorkbookActivateUserAction(wb As Excel.Workbook)
    End Sub

    Private Sub App_WorkbookDeactivateUserAction(wb As Excel.Workbook)
    End Sub

    Private Sub App_WorkbookOpenUserAction(wb As Excel.Workbook)
        On Error Resume Next   ' 发生错误时继续执行下一行代码
    End Sub

    Private Sub App_WorkbookBeforeCloseEventUserAction(wb As Excel.Workbook, ByVal Cancel As Boolean, ByRef ReturnValue As Boolean)
    End Sub

    Private Sub App_WorkbookBeforeCloseUserAction(wb As Excel.Workbook, ByRef Cancel As Boolean)
    End Sub
End Module
End Namespace
