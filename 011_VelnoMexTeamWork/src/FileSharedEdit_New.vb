' Lets the user review and edit which friends may read or write which ranges of a shared workbook,
' and then publish those rights to the server. Each ListView1 row holds a range name in Name and
' its display text in Text, a friend name in SubItems(1).Name and the friend's display label in
' its Text, a read mark in SubItems(2), and the write mark from charBool in SubItems(3). Rows come
' from the server on load, from EditPermission_Form, or from the quick-select form through the
' three delegates. Button3 and Button4 draw and erase prefixed shapes over those ranges. Button5
' merges overlapping rows, groups them by friend, uploads them, then sets the workbook password
' and saves.
Imports VelnoMex.Constant
Imports VelnoMex.Utils
Imports Microsoft.Office.Interop.Excel
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Public Class FileSharedEdit_New
    Public mWb As Microsoft.Office.Interop.Excel.Workbook
    ''' <summary>
    ''' Index 0 is the unchecked mark and index 1 is the check mark, so a 0/1 write flag can index
    ''' this array directly, as Button6_Click does with charBool(isWrite).
    ''' </summary>
    Dim charBool() As String = {"", "✔"}
    ''' <summary>
    ''' Callback run after a share has been uploaded and the workbook saved, so the caller can
    ''' refresh its own view; it may be Nothing.
    ''' </summary>
    Dim _setImg As CloudFilePane.SetLitImage
    ''' <summary>
    ''' Every shape this form draws is named with this prefix, which lets Button4_Click delete
    ''' exactly those shapes and IsExistsRangeShape find a callout by range.
    ''' </summary>
    Dim shapeProfix As String = "VelnoMex_Teamwork_FileShareEdit_"
    Dim allFriendsDic_DisplayName_Name As New Dictionary(Of String, String) ' 好友备注名： 名称
    Dim allFriendsDic_Name_DisplayName As New Dictionary(Of String, String) ' 名称：好友备注名
    ''' <summary>
    ''' Fills both friend dictionaries before UpdateLV1 runs, because UpdateLV1 turns each server
    ''' user name into a display label through allFriendsDic_Name_DisplayName. Any failure,
    ''' including a permission for a user who is not a friend, is only written to the console, which
    ''' can leave the list partly filled.
    ''' </summary>
    Public Sub New(ByRef wb As Workbook, setImg As CloudFilePane.SetLitImage)
        Try
            ' This call is required by the designer.
            InitializeComponent()
            mWb = wb
            _setImg = setImg

            ' Add any initialization after the InitializeComponent() call. 好友名称：好友备注名
            Dim res As String = ServerHelp.GetFriends(Nothing)
            Dim jarr As JArray = JsonConvert.DeserializeObject(res)
            For Each jt As JObject In jarr
                Dim friendName As String = jt("friendName")
                If friendName.Equals("") Then
                    Continue For
                End If
                Dim friendNoteName As String = jt("friendNoteName")
                Dim displayName As String
                ' A friend "abc" with note "xyz" gets the label "abc(xyz)"; with no note, or a
                ' note of only spaces, the label is just "abc".
                If friendNoteName Is Nothing OrElse friendNoteName.Trim() = "" Then
                    displayName = friendName
                Else
                    displayName = friendName & "(" & friendNoteName & ")"
                End If
                ' A repeated name keeps the last entry.
                allFriendsDic_DisplayName_Name(displayName) = friendName
                allFriendsDic_Name_DisplayName(friendName) = displayName
            Next

            UpdateLV1()
        Catch ex As Exception
            Console.WriteLine(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds the list from the permissions stored on the server for this file, adding one row
    ''' per range and grantee and keeping the row layout described above.
    ''' </summary>
    Private Function UpdateLV1() As Boolean
        ListView1.Items.Clear()
        ' Turns the local path into the server key: with LocalDirectory "C:\Cloud" and FullName
        ' "C:\Cloud\team\a.xlsx" this gives "team/a.xlsx". The workbook must lie under
        ' LocalDirectory, or Substring throws.
        Dim fileFullName As String = mWb.FullName.Substring(OSSControl.LocalDirectory.Length + 1).Replace("\", "/")
        Dim res As String = ServerHelp.GetFileRangePermissions(fileFullName)
        Dim jo As JObject = JsonConvert.DeserializeObject(res)
        ' An empty response object adds no rows; otherwise MRecord holds one entry per grantee,
        ' each with a rangePermissions array of [rangeName, isWrite] pairs.
        If jo.Count > 0 Then
            Dim MRecord As JArray = jo("MRecord")
            For i As Integer = 0 To MRecord.Count - 1
                Dim info As JObject = MRecord(i)
                Dim toUser As String = info("toUser")
                Dim rangePermissions As JArray = info("rangePermissions")
                For j As Integer = 0 To rangePermissions.Count - 1
                    Dim rangeInfo As JArray = rangePermissions(j)
                    Dim rngName As String = rangeInfo(0)
                    Dim LVItem As ListViewItem = ListView1.Items.Add(rngName)
                    LVItem.Name = rngName
                    ' Name keeps the raw range key for later use when publishing and selecting,
                    ' while Text shows the readable form produced by ParseORecord.
                    LVItem.Text = ParseORecord.Range_NameToText(mWb, rngName)
                    LVItem.SubItems.Add(allFriendsDic_Name_DisplayName(toUser)).Name = toUser
                    LVItem.SubItems.Add(charBool(1)).Name = charBool(1)
                    ' The token is serialized back to JSON text before converting, so a stored 1
                    ' becomes "1" and then the integer 1.
                    Dim isWrite As Integer = JsonConvert.SerializeObject(rangeInfo(1))
                    If isWrite = 1 Then
                        LVItem.SubItems.Add(charBool(1)).Name = charBool(1)
                    Else
                        LVItem.SubItems.Add("").Name = ""
                    End If
                Next
            Next
        End If
        Return True
    End Function
    ''' <summary>
    ''' Hides this form while the modal edit dialog is open. Cancel just shows it again; otherwise
    ''' each selected friend gets a new row for the chosen range.
    ''' </summary>
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        Try
            Me.Hide()
            Dim form1 As EditPermission_Form = New EditPermission_Form(mWb, _setImg)
            Dim result = form1.ShowDialog()
            If result = vbCancel Then
                Me.Show()
                Exit Sub
            End If

            Dim perInfo As Dictionary(Of String, Object) = form1.perInfo
            Dim friendLst As List(Of String) = perInfo("friendList")
            Dim fdNickname As List(Of String) = perInfo("fdNickname")
            ' permission(0) becomes the row Name (the range key) and permission(1) its shown text.
            Dim permission() As String = perInfo("permission")
            Dim isWrite As Integer = perInfo("isWrite")
            For i As Integer = 0 To friendLst.Count - 1
                Dim LVItem As ListViewItem = ListView1.Items.Add(permission(1))
                LVItem.Name = permission(0)
                ' friendList and fdNickname are parallel lists read at the same index i, so
                ' fdNickname needs at least as many entries as friendList.
                LVItem.SubItems.Add(friendLst(i)).Name = fdNickname(i)
                LVItem.SubItems.Add(charBool(1)).Name = charBool(1)
                LVItem.SubItems.Add(charBool(isWrite)).Name = charBool(isWrite)
            Next
        Catch ex As Exception
            Console.WriteLine(ex.Message)
        End Try
        ' Runs both after a normal add and after an exception, so the form never stays hidden once
        ' the dialog has closed.
        Me.Show()
    End Sub
    ''' <summary>
    ''' Builds display labels the same way the constructor does, one per friend with a non-empty
    ''' name; duplicate labels are kept as they are.
    ''' </summary>
    Public Function mGetFriendGroups() As String()
        Dim allFriendLst As New List(Of String)
        Dim allFriendArr() As String
        Dim res As String = ServerHelp.GetFriends(Nothing)
        Dim jarr As JArray = JsonConvert.DeserializeObject(res)
        For Each jt As JObject In jarr
            Dim friendName As String = jt("friendName")
            If friendName.Equals("") Then
                Continue For
            End If
            Dim friendNoteName As String = jt("friendNoteName")
            Dim displayName As String
            If friendNoteName Is Nothing OrElse friendNoteName.Trim() = "" Then
                displayName = friendName
            Else
                displayName = friendName & "(" & friendNoteName & ")"
            End If
            allFriendLst.Add(displayName)
        Next
        allFriendArr = allFriendLst.ToArray
        Return allFriendArr
    End Function
    ''' <summary>
    ''' Passed to the quick-select form as its group lookup and always returns an empty array
    ''' whatever group is asked for.
    ''' </summary>
    Public Function mGetFriendsFromGroup(GroupNodeName As String) As String()
        Dim allFriendLst As New List(Of String)
        Return allFriendLst.ToArray
    End Function
    ' 快速新增函数接口
    Public Function QuickAddFunc(MRecord As Newtonsoft.Json.Linq.JArray) As Boolean
        For i As Integer = 0 To MRecord.Count - 1
            Dim jarr As JArray = MRecord(i)
            Dim rngName As String = jarr(0)
            Dim toUser As String = jarr(1)
            Dim isWrite As Integer = jarr(2)
            Dim LVItem As ListViewItem = ListView1.Items.Add(rngName)
            LVItem.Name = rngName
            LVItem.Text = ParseORecord.Range_NameToText(mWb, rngName)
            LVItem.SubItems.Add(allFriendsDic_Name_DisplayName(toUser)).Name = toUser
            LVItem.SubItems.Add(charBool(1)).Name = charBool(1)
            If isWrite <> 0 Then
                LVItem.SubItems.Add(charBool(1)).Name = charBool(1)
            Else
                LVItem.SubItems.Add(charBool(0)).Name = charBool(0)
            End If
        Next
        ' Brings this form forward again after the quick-select form has added rows.
        Me.Activate()
        Return True
    End Function
    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        Try
            Dim d1 As New GetFriendGroups(AddressOf mGetFriendGroups) '委托
            Dim d2 As New GetFriendsFromGroup(AddressOf mGetFriendsFromGroup) '委托
            Dim d3 As New QuickAdd(AddressOf QuickAddFunc) '委托
            ' Passes 1 as hWndInsertAfter, the Win32 HWND_BOTTOM value, so this form drops behind
            ' other windows and the non-modal quick-select form stays on top.
            WinAPI.SetWindowPos(Me.Handle, 1, Me.Left, Me.Top, Me.Width, Me.Height, 0)
            Dim quickForm As New FileShareEdit_QuickSelect_Form(mWb, d1, d2, d3)
            quickForm.Show()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Draws range marks afresh. Old prefixed shapes are cleared first, then each row gets a hollow
    ''' outline over its range and a callout naming the friend and their right. Each row has its own
    ''' Try, so one bad range does not stop the rest.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Try
            Button4_Click(Nothing, Nothing) '清除以前标记
            Dim count As Integer = ListView1.Items.Count - 1
            For i As Integer = 0 To count
              Try
                Dim lvIem As ListViewItem = ListView1.Items(i)
                ' Rows shown as the whole workbook have no single address to outline, so they are
                ' skipped.
                If lvIem.Text = "整个工作簿" Then
                    Continue For
                End If
                Dim isWrite As Integer = 0
                If lvIem.SubItems(3).Text = charBool(1) Then
                    isWrite = 1
                End If
                Dim rngName As String = lvIem.Name
                ' e.g. "'a!b'!A1:B2" gives sheet "'a!b'". The quotes are stripped when the
                ' sheet part is quoted.
                Dim shtName As String = rngName.Substring(0, rngName.LastIndexOf("!"))
                If shtName.StartsWith("'") Then
                    shtName = shtName.Substring(1, shtName.Length - 2)
                End If
                Dim rngAddress As String = rngName.Substring(rngName.LastIndexOf("!") + 1)
                Dim shpeValue As String = lvIem.SubItems(1).Text
                If isWrite = 0 Then
                    shpeValue &= ":只读"
                Else
                    shpeValue &= ":可读写"
                End If

                Dim sht As Worksheet = mWb.Worksheets(shtName)
                Dim rng As Range = sht.Range(rngAddress)
                Dim rectShp As Shape = sht.Shapes.AddShape(Microsoft.Office.Core.MsoAutoShapeType.msoShapeRectangle, rng.Left, rng.Top, rng.Width, rng.Height)
                rectShp.Fill.Visible = Microsoft.Office.Core.MsoTriState.msoFalse
                ' Static keeps a single generator across clicks; Next(1, 256) yields 1 to 255 per
                ' channel because the upper bound is exclusive.
                Static rnd As New Random
                Dim c As Integer = CommHelper.Color2Long(Color.FromArgb(rnd.Next(1, 256), rnd.Next(1, 256), rnd.Next(1, 256)))
                rectShp.Line.ForeColor.RGB = c  ' 设置颜色
                ' The random part keeps outline names apart when the same range is marked more
                ' than once.
                rectShp.Name = shapeProfix & RandomHelper.GetRandomStr(6, "") & rectShp.Name
                Dim shpe2 As Shape
                shpe2 = IsExistsRangeShape(shtName, rngAddress)
                If shpe2 Is Nothing Then
                    ' The callout sits just right of the range at a fixed 120 by 30 points, and
                    ' the two adjustments move its pointer back toward the range.
                    shpe2 = sht.Shapes.AddShape(Microsoft.Office.Core.MsoAutoShapeType.msoShapeRoundedRectangularCallout, rng.Left + rng.Width, rng.Top, 120, 30)
                    shpe2.Name = shapeProfix & rngName & shpe2.Name
                    shpe2.Fill.Transparency = 0.5
                    shpe2.Line.ForeColor.RGB = c
                    shpe2.Adjustments(1) = -0.6
                    shpe2.Adjustments(2) = -0.2
                    shpe2.TextFrame2.TextRange.Text = shpeValue
                    shpe2.TextFrame2.AutoSize = 1
                Else ' 存在 则叠加
                    ' When several friends share a range they share one callout: read-only entries
                    ' are put in front of the existing text and read-write entries after it.
                    If isWrite = 0 Then
                        shpe2.TextFrame2.TextRange.Text = shpeValue & "," & shpe2.TextFrame2.TextRange.Text
                    Else
                        shpe2.TextFrame2.TextRange.Text &= "," & shpeValue
                    End If
                End If
              Catch ex As Exception
                Console.WriteLine(ex.Message)
              End Try
            Next
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Returns the first shape whose name starts with the prefix plus "sheet!address" and does not
    ''' continue that address, or Nothing.
    ''' </summary>
    Private Function IsExistsRangeShape(sheetName As String, rngName As String) As Shape
        ' With target "prefix Sheet1!A1", a shape named "prefix Sheet1!A10..." is rejected because
        ' the next character '0' is in the rejection set, so A1 never matches A10 or a longer
        ' A1:B2 range, while a following letter is accepted.
        Dim sht As Worksheet = mWb.Worksheets(sheetName)
        Dim scrRngName As String = sheetName & "!" & rngName
        Dim tarRngName As String = shapeProfix & scrRngName
        For Each shp As Shape In sht.Shapes
            If shp.Name.StartsWith(tarRngName) AndAlso Not (shp.Name.Length > tarRngName.Length AndAlso ":,$0123456789".IndexOf(shp.Name(tarRngName.Length)) >= 0) Then
                Return shp
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Removes every prefixed shape from all sheets. The loop runs from Count down to 1 because
    ''' deleting a shape shifts the indexes of the shapes after it.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Try
            For Each sht As Worksheet In mWb.Worksheets
                For j As Integer = sht.Shapes.Count To 1 Step -1
                    Dim shp As Shape = sht.Shapes.Item(j)
                    If shp.Name.StartsWith(shapeProfix) Then
                        shp.Delete()
                    End If
                Next
            Next
        Catch ex As Exception
            Console.WriteLine(ex.Message)
        End Try
    End Sub

    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        Me.Close()
    End Sub
    Private Sub 移除选中项ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 移除选中项ToolStripMenuItem.Click
        Try
            Dim count As Integer = ListView1.SelectedItems.Count
            If count = 0 Then
                Exit Sub
            End If
            For Each item As ListViewItem In ListView1.SelectedItems
                item.Remove()
            Next
        Catch ex As Exception
        End Try

    End Sub
    Private Sub 移除ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 移除ToolStripMenuItem.Click
        ListView1.Items.Clear()

    End Sub

    ''' <summary>
    ''' Removes rows with the same range key, display text and write mark. The scan runs backwards,
    ''' so the row nearest the end is kept, and index i stays valid after each removal.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem1.Click
        Dim key As New Dictionary(Of String, Integer)
        For i As Integer = ListView1.Items.Count - 1 To 0 Step -1
            Dim item As ListViewItem = ListView1.Items(i)
            Dim eleValue As String = item.Name & item.SubItems(1).Text & item.SubItems(3).Text
            If key.ContainsKey(eleValue) Then
                item.Remove()
            Else
                key.Add(eleValue, 1)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Publishes the list: clears marks, stops if there are no rows, takes or creates the file
    ''' password, removes exact duplicates, then merges rows in three passes before uploading.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Button4_Click(Nothing, Nothing)  '清空shape 标记
        If ListView1.Items.Count = 0 Then
            CommHelper.MSGTT("未添加任何分享", MsgBoxStyle.OkOnly, "calvevo")
            Exit Sub
        End If
        Dim fileFullName As String = mWb.FullName.Substring(OSSControl.LocalDirectory.Length + 1).Replace("\", "/")
        Dim filePwd As String = ServerHelp.GetFilePwd(fileFullName)
        ' An empty answer from the server means no password exists yet, so a random
        ' eight-character one is made and later sent with every record.
        If filePwd.Length = 0 Then
            filePwd = RandomHelper.GetRandomStr(8, "")
        End If
        ToolStripMenuItem1_Click(Nothing, Nothing)  '清除重复项
        Try
            '整个工作簿项，清除
            Dim allWb_All_RLst As New List(Of String) ' 工作簿所有可读好友列表
            For i As Integer = 0 To ListView1.Items.Count - 1
                Dim item As ListViewItem = ListView1.Items(i)
                If item.Name = "All" And item.SubItems(3).Name = charBool(1) Then
                    allWb_All_RLst.Add(item.SubItems(1).Name)
                End If
            Next
            ' A friend holding a whole-workbook row with write rights needs nothing else, so every
            ' other row for that friend is removed. The backward loop keeps indexes valid while
            ' removing.
            If allWb_All_RLst.Count > 0 Then
                For i As Integer = ListView1.Items.Count - 1 To 0 Step -1
                    Dim item As ListViewItem = ListView1.Items(i)
                    If allWb_All_RLst.Contains(item.SubItems(1).Name) Then
                        If item.Name = "All" And item.SubItems(3).Name = charBool(1) Then
                            Continue For
                        End If
                        item.Remove()
                    End If
                Next
            End If
            ' 所有都拥有可写好友， 清除 单 可读 项
            Dim allWb_All_WLst As New List(Of String)
            For i As Integer = 0 To ListView1.Items.Count - 1
                Dim item As ListViewItem = ListView1.Items(i)
                Dim friName As String = item.SubItems(1).Name

                If item.Name = "All" And item.SubItems(3).Name = charBool(0) Then
                    allWb_All_WLst.Add(friName)
                End If
            Next
            ' A friend with whole-workbook read-only access keeps that row and any write rows, and
            ' loses single-range read-only rows that it already covers.
            If allWb_All_WLst.Count > 0 Then
                For i As Integer = ListView1.Items.Count - 1 To 0 Step -1
                    Dim item As ListViewItem = ListView1.Items(i)
                    Dim friName As String = item.SubItems(1).Name
                    If allWb_All_WLst.Contains(friName) Then
                        If item.Name = "All" And item.SubItems(3).Name = charBool(0) Then
                            Continue For
                        End If
                        If item.SubItems(3).Name = charBool(1) Then  '有一个可写好友，跳过
                            Continue For
                        End If
                        item.Remove()
                    End If
                Next
            End If
            ' 所有单区域项 清除 可读 重复项
            Dim singX_R_Lst As New List(Of String)
            ' Collects friends from the previous pass who also have a write row for a single
            ' range, so their whole-workbook read-only row can be split up.
            For i As Integer = 0 To ListView1.Items.Count - 1
                Dim item As ListViewItem = ListView1.Items(i)
                Dim friName As String = item.SubItems(1).Name
                If Not allWb_All_WLst.Contains(friName) Then
                    Continue For
                End If
                If item.Name = "All" Then Continue For '跳过整个工作簿项
                If item.SubItems(3).Name = charBool(1) Then singX_R_Lst.Add(friName)
            Next
            If singX_R_Lst.Count > 0 Then
                For i As Integer = ListView1.Items.Count - 1 To 0 Step -1
                    Dim item As ListViewItem = ListView1.Items(i)
                    Dim friName As String = item.SubItems(1).Name
                    ' The whole-workbook row is swapped for one read-only row per sheet, each
                    ' covering all the sheet's cells. The rows are inserted at i, and the downward
                    ' loop moves on to i-1, so these new rows are never checked again.
                    If singX_R_Lst.Contains(friName) Then
                        If item.Name = "All" And item.SubItems(3).Name = charBool(0) Then
                            item.Remove()
                            For Each sht As Worksheet In mWb.Worksheets
                                Dim shtName As String = sht.Name
                                Dim shtUsedRng As Range = sht.Range(sht.Cells(1, 1), sht.Cells(sht.Rows.Count, sht.Columns.Count))
                                Dim resStr() As String = ParseORecord.GetRngName_Text(ParseORecord.PolicyType.Range, shtUsedRng)
                                Dim lvItem As ListViewItem = ListView1.Items.Insert(i, resStr(1))
                                lvItem.Name = resStr(0)
                                lvItem.SubItems.Add(allFriendsDic_Name_DisplayName(friName)).Name = friName
                                lvItem.SubItems.Add(charBool(1)).Name = charBool(1)
                                lvItem.SubItems.Add(charBool(0)).Name = charBool(0)
                            Next
                            Continue For
                        End If
                    End If
                Next
            End If
            Dim fileMRecord As New JArray()
            Dim mDic As New Dictionary(Of String, JArray)

            ' Groups rows by friend name, giving each friend a JSON array of [rangeName, isWrite]
            ' pairs, the same pair form UpdateLV1 reads back.
            For i As Integer = 0 To ListView1.Items.Count - 1
                Dim item As ListViewItem = ListView1.Items(i)
                Dim isWrite As Integer = 0 '0 只读 ， 1可读写
                If item.SubItems(3).Name = charBool(1) Then
                    isWrite = 1
                End If
                Dim jar As New JArray
                jar.Add(JToken.FromObject(item.Name))
                jar.Add(JToken.FromObject(isWrite))
                Dim fdName As String = item.SubItems(1).Name
                If Not mDic.ContainsKey(fdName) Then
                    Dim jar2 As New JArray
                    jar2.Add(jar)
                    mDic.Add(fdName, jar2)
                Else
                    mDic(fdName).Add(jar)
                End If
            Next
            For Each fd As String In mDic.Keys
                ' Any name missing from the friend dictionary ends the whole publish before
                ' upload, so the server gets either every friend's record or none.
                If Not allFriendsDic_Name_DisplayName.ContainsKey(fd) Then
                    CommHelper.MSGTT("不存在好友" & fd, MsgBoxStyle.OkOnly, "calvevo")
                    Exit Sub
                End If
                Dim uFileMRecord As New JObject()
                uFileMRecord.Add("fileName", JToken.FromObject(fileFullName))
                uFileMRecord.Add("fromUser", JToken.FromObject(ServerHelp.GetuserName()))
                uFileMRecord.Add("toUser", JToken.FromObject(fd))
                uFileMRecord.Add("filePwd", JToken.FromObject(filePwd))
                uFileMRecord.Add("rangePermissions", JToken.FromObject(mDic(fd)))
                fileMRecord.Add(JToken.FromObject(uFileMRecord))
            Next

            Dim resVale As String = ServerHelp.UpdateFileRangePermissions(fileMRecord)
            ' Each response line is checked on its own. The loop stops at Length - 2 because the
            ' last piece after the final line feed is not read. A line that does not start with
            ' "True" loses its first five characters, and the rest is added to the failure
            ' message.
            Dim vleArr() As String = resVale.Split(vbLf)
            Dim allSuccess As Boolean = True
            Dim allSuccFLst As String = "失败好友："
            For i As Integer = 0 To vleArr.Length - 2
                If Not vleArr(i).StartsWith("True") Then
                    allSuccess = False
                    allSuccFLst &= vleArr(i).Substring(5) & " "
                End If
            Next
            If allSuccess Then
                CommHelper.MSGTT("共享成功", MsgBoxStyle.OkOnly, "calvevo")
            Else
                CommHelper.MSGTT("共享失败，" & allSuccFLst, MsgBoxStyle.OkOnly, "calvevo")
            End If
            ' The configuration decides whether the workbook is saved with the shared password or
            ' with none.
            If CloundFileMag.TeamworkConfig.PasswordSaveSharedFile Then
                mWb.Password = filePwd
            Else
                mWb.Password = ""
            End If
            ' Events are switched off so this save does not run the application's save handlers,
            ' and the Finally block puts back the earlier setting even if Save throws. The
            ' before-save routine is then called directly.
            Dim oldEnableEvents As Boolean = GLB.xlApp.EnableEvents
            GLB.xlApp.EnableEvents = False
            Try
                mWb.Save()
            Finally
                GLB.xlApp.EnableEvents = oldEnableEvents
            End Try
            TeamworkCommon.TeamworkFileBeforeSaveEvent(mWb, False, False)
            Dim uInfo As New JObject
            uInfo.Add("fileName", JToken.FromObject(fileFullName))
            uInfo.Add("filePwd", JToken.FromObject(filePwd))
            uInfo.Add("addTime", JToken.FromObject(Date.UtcNow.ToLocalTime))
            ' Records the local path with the password and time, so the file appears in the
            ' shared-edit list.
            TeamworkCommon.SharedEditFileListAdd(mWb.FullName, uInfo)
            If _setImg IsNot Nothing Then
                _setImg.Invoke()
            End If
        Catch ex As Exception
            Console.WriteLine(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Selecting a row jumps to its range. On Error Resume Next ignores bad keys or missing sheets,
    ''' and "All" rows are skipped because they have no address.
    ''' </summary>
    Private Sub ListView1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListView1.SelectedIndexChanged
        On Error Resume Next
        If ListView1.SelectedItems.Count = 0 Then
            Exit Sub
        End If
        Dim item As ListViewItem = ListView1.SelectedItems(0)
        Dim rngName As String = item.Name
        If rngName = "All" Then
            Exit Sub
        End If
        Dim shtName As String = rngName.Substring(0, rngName.LastIndexOf("!"))
        If shtName.StartsWith("'") Then
            shtName = shtName.Substring(1, shtName.Length - 2)
        End If
        Dim rngAddress As String = rngName.Substring(rngName.LastIndexOf("!") + 1)
        Dim rng As Range = mWb.Worksheets(shtName).Range(rngAddress)
        ' The sheet is activated first because a range can only be selected on the active sheet.
        rng.Worksheet.Activate()
        rng.Select()
    End Sub

    ''' <summary>
    ''' These signatures match mGetFriendGroups, mGetFriendsFromGroup and QuickAddFunc, which
    ''' Button7_Click passes to the quick-select form.
    ''' </summary>
    Public Delegate Function GetFriendGroups() As String()
    Public Delegate Function GetFriendsFromGroup(groupName As String) As String()
    Public Delegate Function QuickAdd(MRecord As Newtonsoft.Json.Linq.JArray) As Boolean
End Class
