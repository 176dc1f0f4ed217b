' Keeps a shared in-memory list of named items with five text fields each, stored through
' AppSettingHelper in up to MaxItemCount numbered slots. Each item is flattened into one string by
' joining its name and fields with a fixed separator, and split back when read. Callers change the
' list with AddItem or DelItem and then call SaveSettings to persist it, because ReadSetting
' replaces the list with what is stored.
Imports System.Runtime.InteropServices.Marshal
Imports System.Text.RegularExpressions
Imports VelnoMex.Component

'对冲配置项
Public Class OppositeSettingItem

    Public name As String

    Public r1 As String
    Public r2 As String
    Public r3 As String
    Public r4 As String
    Public r5 As String
    ''' <summary>
    ''' The same literal both joins and splits, so a field that contains it yields more than six
    ''' parts and fails to parse.
    ''' </summary>
    Private sepor As String = "#kx4Tj6s#"
    Public Function GenString()
        Return name & sepor & r1 & sepor & r2 & sepor & r3 & _
               sepor & r4 & sepor & r5
    End Function
    ''' <summary>
    ''' Accepts only exactly six parts. Otherwise it returns False and leaves the fields untouched,
    ''' so a new item keeps name as Nothing.
    ''' </summary>
    Public Function PharseString(ByVal s As String) As Boolean
        On Error Resume Next
        Dim ss() As String = Regex.Split(s, sepor)
        If ss.Length <> 6 Then Return False
        name = ss(0)
        r1 = ss(1)
        r2 = ss(2)
        r3 = ss(3)
        r4 = ss(4)
        r5 = ss(5)

        Return True
    End Function
    Public Function GenShowString()
        Return "字段依次为:" & r1 & "," & r2 & "," & r3 & "," & _
        r4 & "," & r5
    End Function

End Class
Public Class OppositeSettingMag
    ''' <summary>
    ''' Shared by every form, and its order decides which slot each item is saved to.
    ''' </summary>
    Public Shared lst As New List(Of OppositeSettingItem)
    Public Shared MaxItemCount As Integer = 12
    Private Shared m_RegSectionName As String = "AudTool"
    Public Shared Function GetItem(ByVal name As String) As OppositeSettingItem
        For Each item In lst
            If item.name = name Then Return item
        Next
        Return Nothing
    End Function
    Public Shared Function DelItem(ByVal name As String) As Boolean

        For Each item In lst
            If item.name = name Then
                ' Returning right after Remove stops the enumeration over the changed list, so
                ' only the first item with that name is removed.
                lst.Remove(item)
                Return True
            End If
        Next

        Return False
    End Function
    ''' <summary>
    ''' Returns an empty string on success, otherwise a message. Capacity is checked first, so with
    ''' 12 items stored even a new name is refused. The list is not saved here.
    ''' </summary>
    Public Shared Function AddItem(ByVal newitem As OppositeSettingItem) As String
        On Error Resume Next
        If lst.Count >= MaxItemCount Then
            Return "最多只能保存" & MaxItemCount & "个配置"
        End If
        For Each item In lst
            If item.name = newitem.name Then
                Return "已存在同名配置：" & item.name
            End If
        Next

        lst.Add(newitem)
        Return ""
    End Function
    Public Shared Sub ReadSetting()
        On Error Resume Next
        ' Clearing first makes the list mirror the stored slots and drops any unsaved changes.
        lst.Clear()
        For i As Integer = 0 To MaxItemCount - 1
            Dim strMabingSetValue As String
            strMabingSetValue = AppSettingHelper.GetValue(m_RegSectionName, "Opposite",
                                                          "SettingItem" & i,
                                                          "")
            If strMabingSetValue = "" Then
                Continue For
            End If
            Dim item As New OppositeSettingItem
            item.PharseString(strMabingSetValue)
            ' After a failed parse, name stays Nothing, which VB compares equal to an empty
            ' string, so that slot is skipped.
            If item.name <> "" Then
                lst.Add(item)
            End If
        Next
    End Sub
    Public Shared Function SaveSettings() As Boolean
        On Error Resume Next

        For i As Integer = 0 To MaxItemCount - 1
            Dim strvalue = ""
            ' Slots past the end of the list are written empty. For example, with 3 items, slots 0
            ' to 2 hold data and slots 3 to 11 are cleared, erasing entries left over from deleted
            ' items.
            If lst.Count - 1 >= i Then
                Dim item = lst.Item(i)
                If item.name = "" Then
                    strvalue = ""
                Else
                    strvalue = item.GenString
                End If
            End If
            AppSettingHelper.SetValue(m_RegSectionName, "Opposite", "SettingItem" & i,
                                      strvalue)
        Next

        Return True
    End Function

End Class
