' Reacts to Office command bar button events on the active Excel workbook. Each handler logs the
' button's tag, loads the session button registry if it is empty, and clears the workbook's
' remove-personal-information flag when the tag policy says to keep it. Both handlers run the same
' steps.
Imports Microsoft.Office.Core

Module PersonalInfoRemover
    Public Buttons As List(Of CommandBarButton)

    Public Sub OnPersonalInfoButtonClick(ByVal button As CommandBarButton, ByRef cancelDefault As Boolean)
        ' Any failure, such as having no active workbook, is skipped silently and the next line
        ' runs.
        On Error Resume Next
        Dim tag As String = button.Tag
        DebugLog.DebugLog.Write(ResourceStrings.StringTable.DecodeString(19360) & tag)
        ' The registry is loaded only while it holds no buttons, so later clicks reuse it.
        If Not (SessionState.ButtonRegistry.Buttons.Count > 0) Then
            SessionState.ButtonRegistry.Load()
        End If
        Dim keep As Boolean = TagPolicy.PersonalInfoPolicy.KeepsPersonalInfo(tag)
        ' A False result leaves the workbook's flag as it was; this code never sets it back to
        ' True.
        If keep Then
            AppContext.AddInHost.ExcelApp.ActiveWorkbook.RemovePersonalInformation = False
        End If
    End Sub

    Public Sub OnPersonalInfoButtonPress(ByVal button As CommandBarButton, ByRef cancelDefault As Boolean)
        On Error Resume Next
        Dim tag As String = button.Tag
        DebugLog.DebugLog.Write(ResourceStrings.StringTable.DecodeString(19360) & tag)
        If Not (SessionState.ButtonRegistry.Buttons.Count > 0) Then
            SessionState.ButtonRegistry.Load()
        End If
        Dim keep As Boolean = TagPolicy.PersonalInfoPolicy.KeepsPersonalInfo(tag)
        If keep Then
            AppContext.AddInHost.ExcelApp.ActiveWorkbook.RemovePersonalInformation = False
        End If
    End Sub
End Module
