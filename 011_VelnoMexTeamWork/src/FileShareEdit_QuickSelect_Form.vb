' A Windows Forms dialog that turns a selection into sharing rows for an Excel workbook and hands
' them to the caller's QuickAdd delegate as a JArray of [range name, user, flag] triples. It
' offers three modes, one per tab. Button1 splits one range by a column of friend names. Button4
' gives equal row blocks to friends checked in the tree. Button6 maps whole worksheets to friends
' by sheet name or by a cell value. All three depend on allFriendLst, which the Load handler fills
' from the friends tree, and each closes the form after one successful Invoke.
Imports microsoft.office.interop
Imports Newtonsoft.Json.Linq
Imports VelnoMex.Utils

Public Class FileShareEdit_QuickSelect_Form
    ''' <summary>
    ''' Workbook supplied by the caller; it fills the sheet combo boxes and resolves every sheet and
    ''' range the buttons read.
    ''' </summary>
    Dim mWb As Excel.Workbook

    Dim readFriendGroups As FileSharedEdit_New.GetFriendGroups
    Dim readFriendsFromGroup As FileSharedEdit_New.GetFriendsFromGroup
    ''' <summary>
    ''' Callback that receives the finished JArray; a close button skips it, so nothing is added.
    ''' </summary>
    Dim mQuickAdd As FileSharedEdit_New.QuickAdd

    ''' <summary>
    ''' Only stores the workbook and the three delegates; the friend list and sheet lists are loaded
    ''' later, in the Load handler.
    ''' </summary>
    Public Sub New(_wb As Excel.Workbook, _readFriendGroups As FileSharedEdit_New.GetFriendGroups, _readFriendsFromGroup As FileSharedEdit_New.GetFriendsFromGroup, _mQuickAdd As FileSharedEdit_New.QuickAdd)
        InitializeComponent()
        mWb = _wb
        readFriendGroups = _readFriendGroups
        readFriendsFromGroup = _readFriendsFromGroup
        mQuickAdd = _mQuickAdd
    End Sub
    ''' <summary>
    ''' Runs before any button can be clicked, so allFriendLst and the sheet combo boxes are ready
    ''' when Button1, Button4 or Button6 read them.
    ''' </summary>
    Private Sub FileShareEdit_QuickSelect_Form_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        BringToFront()
        ExBackGroupPicChange()
        ' The same call fills the check tree used by Button4 and returns the flat friend list used
        ' by the name checks in Button1 and Button6.
        allFriendLst = TeamworkCommon.InitFriendsTreeView(ComBoxCheckTree2.TreeView1, ImageList2)
        ComBoxCheckTree2.TreeView1.ExpandAll()

        ComboBox4.SelectedIndex = 0
        ComboBox5.SelectedIndex = 0
        ComboBox6.SelectedIndex = 0
        ' The three option panels start hidden; the link labels further down toggle them.
        Panel1.Hide()
        Panel2.Hide()
        Panel3.Hide()
        InitComboSheets(mWb)
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged
        ExBackGroupPicChange()
    End Sub
    ''' <summary>
    ''' Shows the illustration for the current tab; on the third tab the picture also follows
    ''' whichever of the three radio buttons is checked, and it stays unchanged if none is.
    ''' </summary>
    Private Sub ExBackGroupPicChange()
        If TabControl1.SelectedIndex = 0 Then
            PictureBox1.Image = My.Resources.FastSelect_Fixed
        ElseIf TabControl1.SelectedIndex = 1 Then

            PictureBox1.Image = My.Resources.FastSelect_Random

        ElseIf TabControl1.SelectedIndex = 2 Then
            If RadioButton9.Checked Then
                PictureBox1.Image = My.Resources.MultipleTable_1
            ElseIf RadioButton10.Checked Then
                PictureBox1.Image = My.Resources.MultipleTable_2
            ElseIf RadioButton11.Checked Then
                PictureBox1.Image = My.Resources.MultipleTable_3

            End If

        End If
    End Sub

    ''' <summary>
    ''' The three radio handlers only refresh the picture; Button6 reads the radio state again when
    ''' it runs.
    ''' </summary>
    Private Sub RadioButton9_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton9.CheckedChanged
        ExBackGroupPicChange()
    End Sub

    Private Sub RadioButton10_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton10.CheckedChanged
        ExBackGroupPicChange()
    End Sub

    Private Sub RadioButton11_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton11.CheckedChanged
        ExBackGroupPicChange()
    End Sub

    ''' <summary>
    ''' Buttons 2, 3 and 5 close the form without calling mQuickAdd, so they cancel with no rows
    ''' added.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Me.Close()
    End Sub
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Fills both sheet pickers with the same names in workbook order and selects the first one in
    ''' each.
    ''' </summary>
    Private Sub InitComboSheets(ByVal wb As Excel.Workbook)
        ComboBox1.Items.Clear()
        ComboBox3.Items.Clear()
        Dim sht As Excel.Worksheet
        For Each sht In wb.Worksheets
            ComboBox1.Items.Add(sht.Name)
            ComboBox3.Items.Add(sht.Name)
        Next
        ComboBox1.SelectedIndex = 0
        ComboBox3.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Refills the column picker whenever the split range changes; for an empty selection it warns
    ''' and leaves the picker empty.
    ''' </summary>
    Private Sub Textbox_rng3_RangeChanged(sender As Object, e As EventArgs) Handles Textbox_rng3.RangeChanged
        ComboBox2.Items.Clear()
        If Textbox_rng3.GetRange Is Nothing Then
            CommHelper.MSGTT("不可以选择空区域", MsgBoxStyle.OkOnly, "表格助手")
            Exit Sub
        End If
        Dim colNames() As String = RangeHelper.GetColNames(Textbox_rng3.GetRange)

        ComboBox2.Items.AddRange(colNames)
        ComboBox2.SelectedIndex = 0

    End Sub


    ''' <summary>
    ''' Friend entries as the buttons read them: index 0 is the username, 1 the nickname, 2 the
    ''' remark.
    ''' </summary>
    Dim allFriendLst As List(Of String())

    ''' <summary>
    ''' Splits the selected range into one row block per friend named in the chosen column,
    ''' validates the names against allFriendLst, and sends triples for each block plus any optional
    ''' shared ranges.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Try
            If Textbox_rng3.GetRange Is Nothing Then
                CommHelper.MSGTT("未选择分配区域", MsgBoxStyle.OkOnly, "表格助手")
                Exit Sub
            End If

            Dim rng As Excel.Range = Textbox_rng3.GetRange
            Dim fenpei_address As String = rng.Address(False, False, Excel.XlReferenceStyle.xlA1)
            Dim colname As String = ComboBox2.SelectedItem
            ' Turns the column name chosen in ComboBox2 into a column index inside the range, so
            ' the friend column is read relative to the selection.
            Dim iCol As Integer = RangeHelper.ColNameToIndex(rng, colname)
            Dim sht As Excel.Worksheet = mWb.Worksheets(ComboBox1.SelectedItem)
            ' Only the friend column, from the first to the last row of the selection; sad.data is
            ' then read from row index 1 upward, one value per row.
            Dim rngColumn As Excel.Range = sht.Range(rng.Cells(1, iCol), rng.Cells(rng.Rows.Count, iCol))
            Dim sad As New SingleAreaDatar
            sad.Read(rngColumn, False)
            Dim qq As New List(Of String)

            ' Every non-empty nickname and every username that differs from its nickname goes into
            ' sameNames, and a name met a second time goes into qq. For example, if two friends
            ' share the nickname "Li", then "Li" lands in qq and is refused below.
            Dim sameNames As New HashSet(Of String)
            For [iF] As Integer = 0 To allFriendLst.Count - 1
                Dim qName As String = allFriendLst([iF])(1)
                Dim uName As String = allFriendLst([iF])(0)
                If qName.Length > 0 Then
                    If sameNames.Contains(qName) Then
                        qq.Add(qName)
                    Else
                        sameNames.Add(qName)
                    End If
                End If
                ' A username equal to its own nickname is skipped, so one friend alone never
                ' counts as a duplicate.
                If uName <> qName Then
                    If sameNames.Contains(uName) Then
                        qq.Add(uName)
                    Else
                        sameNames.Add(uName)
                    End If
                End If
            Next

            ' Stays True only while every cell seen is empty; the first non-empty name clears it,
            ' so a column of blanks gives the "no data" message.
            Dim haveF As Boolean = True
            For i As Integer = 1 To UBound(sad.data)
                Dim fName As String = sad.data(i, 1)
                If fName Is Nothing OrElse fName.Length = 0 Then Continue For
                haveF = False
                If qq.Contains(fName) Then
                    CommHelper.MSGTT("好友列存在会产生歧义的好友名：" & fName & vbCrLf & "可能原因：" & vbCrLf & "不同好友相同的备注名，" & vbCrLf & "一个好友的备注名与另一个好友的用户名相同", MsgBoxStyle.OkOnly, "表格助手")
                    Exit Sub
                End If
                If sameNames.Contains(fName) = False Then
                    CommHelper.MSGTT("不存在的好友名：" & fName & vbCrLf & "在好友列的第" & i & "行", MsgBoxStyle.OkOnly, "表格助手")
                    Exit Sub
                End If
            Next
            If haveF Then
                CommHelper.MSGTT("所选好友列无数据", MsgBoxStyle.OkOnly, "表格助手")
                Exit Sub
            End If

            Dim nickToCom As New Dictionary(Of String, String)
            Dim remarkToCom As New Dictionary(Of String, String)
            Dim comRemark2UserName As New Dictionary(Of String, String)
            ' Entries without a remark or a username are left out of all three maps. Usernames and
            ' nicknames map to the remark, and the remark maps back to the username.
            For i As Integer = 0 To allFriendLst.Count - 1
                Dim qq_nickname As String = allFriendLst(i)(1)
                Dim qq_username As String = allFriendLst(i)(0)
                Dim qq_remark As String = allFriendLst(i)(2)
                If qq_remark = "" Then Continue For

                If qq_username = "" Then Continue For
                ' Dictionary.Add throws ArgumentException on a repeated key; the outer Catch then
                ' shows its message and nothing is sent.
                comRemark2UserName.Add(qq_remark, qq_username)
                If Not qq.Contains(qq_username) Then
                    nickToCom.Add(qq_username, qq_remark)
                End If
                If Not qq.Contains(qq_nickname) Then
                    If qq_nickname.Length > 0 Then
                        remarkToCom.Add(qq_nickname, qq_remark)

                    End If
                End If
            Next
            ' Each pair holds the friend's remark and the 1-based row where the name appears.
            ' Blank rows record nothing, so they fall into the block above them.
            Dim ff_row As New List(Of Object())
            For i As Integer = 1 To UBound(sad.data)
                Dim ff As String = sad.data(i, 1)
                If ff IsNot Nothing AndAlso ff.Length > 0 Then
                    If nickToCom.ContainsKey(ff) Then
                        ff_row.Add({nickToCom(ff), i})
                    ElseIf remarkToCom.ContainsKey(ff) Then
                        ff_row.Add({remarkToCom(ff), i})
                    Else
                        CommHelper.MSGTT("不存在的好友名：" & ff & vbCrLf & "在好友列的第" & i & "行", MsgBoxStyle.OkOnly, "表格助手")
                        Exit Sub
                    End If
                End If
            Next

            ' A block runs from a name's row to the row before the next name, across all columns
            ' of the selection; the last block runs to the selection's end. For example, with
            ' A1:D10 and names on rows 1, 4 and 8, the blocks are A1:D3, A4:D7 and A8:D10. Rows
            ' above the first name belong to no one.
            Dim newF_row As New List(Of String())
            For i As Integer = 0 To ff_row.Count - 1
                If i = ff_row.Count - 1 Then
                    newF_row.Add({ff_row(i)(0), sht.Range(rng.Cells(ff_row(i)(1), 1), rng.Cells(rng.Rows.Count, rng.Columns.Count)).Address(False, False)})
                Else
                    newF_row.Add({ff_row(i)(0), sht.Range(rng.Cells(ff_row(i)(1), 1), rng.Cells(ff_row(i + 1)(1) - 1, rng.Columns.Count)).Address(False, False)})
                End If
            Next
            ' fSetR is the flag written for each friend's own block, 1 when CheckBox2 is checked,
            ' otherwise 0.
            Dim fSetR As Integer = 0
            If CheckBox2.Checked Then
                fSetR = 1
            End If
            Dim fenPubR, fenPubW As String
            fenPubR = String.Empty : fenPubW = String.Empty
            ' The two optional shared ranges are repeated for every friend, the first with flag 0
            ' and the second with flag 1.
            If Textbox_rng1.GetRange IsNot Nothing Then fenPubR = Textbox_rng1.GetRange.Address(False, False)
            If Textbox_rng2.GetRange IsNot Nothing Then fenPubW = Textbox_rng2.GetRange.Address(False, False)

            Dim fenConfigSheet As String = ComboBox1.SelectedItem
            Dim rowArr As New JArray
            For i As Integer = 0 To newF_row.Count - 1
                If fenPubR.Length > 0 Then
                    Dim rowItem1 As New JArray
                    rowItem1.Add(ParseORecord.GetRngName(mWb, fenConfigSheet, fenPubR))
                    ' The remark stored in newF_row is translated back to the username, so each
                    ' triple names its user by username.
                    rowItem1.Add(comRemark2UserName(newF_row(i)(0)))
                    rowItem1.Add(0)
                    rowArr.Add(rowItem1)
                End If
                If fenPubW.Length > 0 Then
                    Dim rowItem2 As New JArray
                    rowItem2.Add(ParseORecord.GetRngName(mWb, fenConfigSheet, fenPubW))
                    rowItem2.Add(comRemark2UserName(newF_row(i)(0)))
                    rowItem2.Add(1)
                    rowArr.Add(rowItem2)
                End If
                ' Index 2 gives each friend the whole selection with flag 1. Index 1 gives the
                ' whole selection with flag 0 plus the friend's own block with fSetR. Index 0
                ' gives only the friend's own block.
                If ComboBox4.SelectedIndex = 2 Then
                    Dim rowItem1 As New JArray
                    rowItem1.Add(ParseORecord.GetRngName(mWb, fenConfigSheet, fenpei_address))
                    rowItem1.Add(comRemark2UserName(newF_row(i)(0)))
                    rowItem1.Add(1)
                    rowArr.Add(rowItem1)
                ElseIf ComboBox4.SelectedIndex = 1 Then
                    Dim rowItem3 As New JArray
                    rowItem3.Add(ParseORecord.GetRngName(mWb, fenConfigSheet, fenpei_address))
                    rowItem3.Add(comRemark2UserName(newF_row(i)(0)))
                    rowItem3.Add(0)
                    rowArr.Add(rowItem3)

                    Dim rowItem4 As New JArray
                    rowItem4.Add(ParseORecord.GetRngName(mWb, fenConfigSheet, newF_row(i)(1)))
                    rowItem4.Add(comRemark2UserName(newF_row(i)(0)))
                    rowItem4.Add(fSetR)
                    rowArr.Add(rowItem4)
                ElseIf ComboBox4.SelectedIndex = 0 Then
                    Dim rowItem4 As New JArray
                    rowItem4.Add(ParseORecord.GetRngName(mWb, fenConfigSheet, newF_row(i)(1)))
                    rowItem4.Add(comRemark2UserName(newF_row(i)(0)))
                    rowItem4.Add(fSetR)
                    rowArr.Add(rowItem4)
                End If
            Next

            ' Invoke runs only after every check has passed; any earlier Exit Sub leaves the form
            ' open for correction.
            mQuickAdd.Invoke(rowArr)
            Me.Close()
        Catch ex As Exception
            CommHelper.MSGTT(ex.Message, MsgBoxStyle.OkOnly, "表格助手")
        End Try
    End Sub
    ''' <summary>
    ''' Gives each checked friend in the tree a block of NumericUpDown1.Value rows, one after
    ''' another from the top of the selected range, then sends the same kind of triples as Button1.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Try
            If Textbox_rng8.GetRange Is Nothing Then
                CommHelper.MSGTT("未选择分配区域", MsgBoxStyle.OkOnly, "表格助手")
                Exit Sub
            End If

            Dim rng As Excel.Range = Textbox_rng8.GetRange
            Dim fenpei_address As String = rng.Address(False, False, Excel.XlReferenceStyle.xlA1)

            Dim sht As Excel.Worksheet = mWb.Worksheets(ComboBox3.SelectedItem)
            Dim userCount As Integer = ComBoxCheckTree2.CheckedNotesCount

            If userCount = 0 Then
                CommHelper.MSGTT("未选择好友", MsgBoxStyle.OkOnly, "表格助手")
                Exit Sub
            End If
            ' Refuses when the blocks would run past the selection. For example, 3 friends at 5
            ' rows each need 15 rows, so a 12-row selection is rejected.
            If userCount * NumericUpDown1.Value > rng.Rows.Count Then

                CommHelper.MSGTT("分配区域不够分配给选择的好友数", MsgBoxStyle.OkOnly, "表格助手")
                Exit Sub
            End If
            Dim everyRows As Integer = NumericUpDown1.Value
            Dim iii As Integer = 0
            Dim fenpei_everyuser_rng As Excel.Range = sht.Range(rng.Cells(1, 1), rng.Cells(everyRows, rng.Columns.Count))
            Dim usernameRange As New List(Of String())

            ' Despite its name, stack is a queue, so the tree is walked breadth-first. Only
            ' checked leaf nodes receive a block, in that visiting order, and each is identified
            ' by its node Name.
            Dim stack As New Queue(Of TreeNode)
            For Each rootnode As TreeNode In ComBoxCheckTree2.TreeView1.Nodes
                stack.Enqueue(rootnode)
            Next

            While stack.Count > 0
                Dim node As TreeNode = stack.Dequeue()
                If node.Nodes.Count > 0 Then

                    For Each cnode As TreeNode In node.Nodes
                        stack.Enqueue(cnode)
                    Next
                Else

                    If node.Checked Then

                        ' Each block is the first block shifted down by iii times everyRows. For
                        ' example, with B2:E20 and 3 rows each, the first friend gets B2:E4 and
                        ' the second B5:E7.
                        Dim fenji As Excel.Range = fenpei_everyuser_rng.Offset(iii * everyRows)
                        iii = iii + 1
                        usernameRange.Add({node.Name, fenji.Address(False, False)})

                    End If
                End If
            End While


            ' These work as in Button1: the optional shared ranges are repeated for each friend
            ' with flags 0 and 1, taken from the third tab's own boxes.
            Dim fenPubR, fenPubW As String
            fenPubR = String.Empty : fenPubW = String.Empty
            If Textbox_rng5.GetRange IsNot Nothing Then fenPubR = Textbox_rng5.GetRange.Address(False, False)
            If Textbox_rng4.GetRange IsNot Nothing Then fenPubW = Textbox_rng4.GetRange.Address(False, False)


            Dim fenConfigSheet As String = sht.Name

            Dim fSetR As Integer = 0
            If CheckBox3.Checked Then
                fSetR = 1
            End If
            Dim rowArr As New JArray
            For i As Integer = 0 To usernameRange.Count - 1
                If fenPubR.Length > 0 Then
                    Dim rowItem1 As New JArray
                    rowItem1.Add(ParseORecord.GetRngName(mWb, fenConfigSheet, fenPubR))
                    rowItem1.Add(usernameRange(i)(0))
                    rowItem1.Add(0)
                    rowArr.Add(rowItem1)
                End If
                If fenPubW.Length > 0 Then
                    Dim rowItem2 As New JArray
                    rowItem2.Add(ParseORecord.GetRngName(mWb, fenConfigSheet, fenPubW))
                    rowItem2.Add(usernameRange(i)(0))
                    rowItem2.Add(1)
                    rowArr.Add(rowItem2)
                End If
                ' ComboBox5 picks the same three layouts as ComboBox4 in Button1, using the whole
                ' selection and each friend's block.
                If ComboBox5.SelectedIndex = 2 Then
                    Dim rowItem1 As New JArray
                    rowItem1.Add(ParseORecord.GetRngName(mWb, fenConfigSheet, fenpei_address))
                    rowItem1.Add(usernameRange(i)(0))
                    rowItem1.Add(1)
                    rowArr.Add(rowItem1)
                ElseIf ComboBox5.SelectedIndex = 1 Then
                    Dim rowItem3 As New JArray
                    rowItem3.Add(ParseORecord.GetRngName(mWb, fenConfigSheet, fenpei_address))
                    rowItem3.Add(usernameRange(i)(0))
                    rowItem3.Add(0)
                    rowArr.Add(rowItem3)

                    Dim rowItem4 As New JArray
                    rowItem4.Add(ParseORecord.GetRngName(mWb, fenConfigSheet, usernameRange(i)(1)))
                    rowItem4.Add(usernameRange(i)(0))
                    rowItem4.Add(fSetR)
                    rowArr.Add(rowItem4)
                ElseIf ComboBox5.SelectedIndex = 0 Then
                    Dim rowItem4 As New JArray
                    rowItem4.Add(ParseORecord.GetRngName(mWb, fenConfigSheet, usernameRange(i)(1)))
                    rowItem4.Add(usernameRange(i)(0))
                    rowItem4.Add(fSetR)
                    rowArr.Add(rowItem4)
                End If

            Next
            mQuickAdd.Invoke(rowArr)
            Me.Close()
        Catch ex As Exception
            CommHelper.MSGTT(ex.Message, MsgBoxStyle.OkOnly, "表格助手")
        End Try
    End Sub

    ''' <summary>
    ''' Pairs each worksheet with a friend name, by one of three rules chosen by the radio buttons,
    ''' and sends sheet-level triples for every pair that resolves to a username.
    ''' </summary>
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        Try

            Dim shts As New List(Of String())

            Dim qq As New List(Of String)
            Dim sameNames As New HashSet(Of String)
            Dim all As New List(Of String)
            ' Builds the same ambiguity sets as Button1 and also collects usernames and nicknames
            ' in `all` for matching against sheet names.
            For [iF] As Integer = 0 To allFriendLst.Count - 1
                Dim qName As String = allFriendLst([iF])(1)
                Dim uName As String = allFriendLst([iF])(0)
                If qName.Length > 0 Then
                    If sameNames.Contains(qName) Then
                        qq.Add(qName)
                    Else
                        sameNames.Add(qName)
                    End If
                End If
                If uName <> qName Then
                    If sameNames.Contains(uName) Then
                        qq.Add(uName)
                    Else
                        sameNames.Add(uName)
                    End If
                End If

                ' An entry is skipped only when both names are empty. One empty name is still
                ' added, and because every sheet name contains an empty string, it can only win
                ' when nothing longer matches, which gives the same empty result.
                If uName = "" And qName = "" Then Continue For
                all.Add(uName)
                all.Add(qName)
            Next
            ' Rule one: the sheet name itself is taken as the friend name.
            If RadioButton9.Checked Then
                For Each sht As Excel.Worksheet In mWb.Worksheets
                    shts.Add({sht.Name, sht.Name})
                Next
            ElseIf RadioButton10.Checked Then

                For Each sht As Excel.Worksheet In mWb.Worksheets
                    Dim shtName As String = sht.Name
                    ' When several names occur in the sheet name, the longest wins, and ties go to
                    ' the first in list order. If none occurs, the sheet gets an empty name and is
                    ' listed as unmatched later.
                    Dim qq2 = all.Where(Function(s) shtName.Contains(s)).ToList()
                    If qq2.Count = 0 Then
                        shts.Add({String.Empty, shtName})
                        Continue For
                    End If
                    Dim maxLen As Integer = qq2.Max(Function(s) s.Length)

                    Dim result = qq2.First(Function(s) s.Length = maxLen)
                    shts.Add({result, shtName})

                Next
            ElseIf RadioButton11.Checked Then
                ' Rule three: each sheet's value at the top-left cell of the chosen range is taken
                ' as the friend name.
                If Textbox_rng6.GetRange Is Nothing Then
                    CommHelper.MSGTT("未选择好友在表中单元格的位置", MsgBoxStyle.OkOnly, "表格助手")
                    Exit Sub

                End If
                Dim err As String = "请注意以下工作表的" & Textbox_rng6.GetRange.Range("A1").Address(False, False) & "单元个没有数据，所以将被忽略。" & vbCrLf
                Dim errb As Boolean = False
                For Each sht As Excel.Worksheet In mWb.Worksheets
                    ' The address is absolute and carries no sheet, so the same cell is read on
                    ' every sheet in turn.
                    Dim rg As String = Textbox_rng6.GetRange.Range("A1").Address()
                    If sht.Range(rg).Value Is Nothing OrElse sht.Range(rg).Value.ToString.Length = 0 Then
                        err &= sht.Name & vbCrLf
                        errb = True
                        Continue For

                    End If

                    Dim userName As String = sht.Range(rg).Value.ToString
                    shts.Add({userName, sht.Name})

                Next
                ' Sheets with an empty cell are listed in one warning and skipped; the rest
                ' continue to be processed.
                If errb Then
                    CommHelper.MSGTT(err, MsgBoxStyle.OkOnly, "表格助手")
                End If

            End If

            '   好友去重
            For ii1 As Integer = 0 To shts.Count - 1
                ' One ambiguous name on any sheet stops the whole operation before anything is
                ' sent.
                Dim ff As String = shts(ii1)(0)
                If qq.Contains(ff) Then
                    CommHelper.MSGTT("存在会产生歧义的好友名：" & ff & vbCrLf & "可能原因：" & vbCrLf & "不同好友相同的备注名，" & vbCrLf & "一个好友的备注名与另一个好友的用户名相同", MsgBoxStyle.OkOnly, "表格助手")
                    Exit Sub
                End If
            Next
            Dim nickname2com As New Dictionary(Of String, String)
            Dim remarkname2com As New Dictionary(Of String, String)
            Dim comRemark2UserName As New Dictionary(Of String, String)
            ' Here comRemark2UserName is keyed by nickname rather than by remark, so a sheet
            ' matched by nickname can be turned into a username below.
            For i As Integer = 0 To allFriendLst.Count - 1
                Dim qq_nickname As String = allFriendLst(i)(1)
                Dim qq_username As String = allFriendLst(i)(0)
                Dim qq_remark As String = allFriendLst(i)(2)
                If qq_remark = "" Then Continue For

                If qq_username = "" Then Continue For
                If qq_nickname.Length > 0 AndAlso Not qq.Contains(qq_nickname) Then
                    comRemark2UserName.Add(qq_nickname, qq_username)
                End If
                If Not qq.Contains(qq_username) Then
                    nickname2com.Add(qq_username, qq_remark)

                End If
                If Not qq.Contains(qq_nickname) Then
                    If qq_nickname.Length > 0 Then
                        remarkname2com.Add(qq_nickname, qq_remark)

                    End If
                End If
            Next
            Dim sht1 As Excel.Worksheet = mWb.Worksheets(1)
            Dim fenpeiRange As String = sht1.Range(sht1.Cells(1, 1), sht1.Cells(sht1.Rows.Count, sht1.Columns.Count)).Address(False, False)

            Dim rowArr As New List(Of String())
            Dim notFind As String = ""
            For ii1 As Integer = 0 To shts.Count - 1
                Dim friendName As String = shts(ii1)(0)
                ' A name that is a username key is used as it is. A nickname key is translated to
                ' its username. Sheets matching neither are collected in notFind and skipped.
                If nickname2com.ContainsKey(friendName) Then
                    rowArr.Add({friendName, CStr(ParseORecord.GetRngName(mWb, shts(ii1)(1), Nothing))})
                ElseIf remarkname2com.ContainsKey(friendName) Then
                    rowArr.Add({comRemark2UserName(friendName), CStr(ParseORecord.GetRngName(mWb, shts(ii1)(1), Nothing))})
                Else
                    notFind &= shts(ii1)(1) & vbCrLf
                End If

            Next
            ' Unmatched sheets are only reported; the matched ones are still sent.
            If notFind.Length > 0 Then
                CommHelper.MSGTT("以下工作表没有对应的好友昵称或好友名，将被忽略" & vbCrLf & notFind, MsgBoxStyle.OkOnly, "表格助手")
            End If
            Dim fSetR As Integer = 0
            If CheckBox5.Checked Then
                fSetR = 1
            End If
            ' Like ComboBox4, but with the literal "All" in place of a whole selection and no
            ' shared ranges. Index 1 therefore sends "All" with flag 0 plus the sheet's own range
            ' with fSetR.
            Dim rowJarr As New JArray
            For ii As Integer = 0 To rowArr.Count - 1
                If ComboBox6.SelectedIndex = 2 Then
                    Dim rowItem1 As New JArray
                    rowItem1.Add("All")
                    rowItem1.Add(rowArr(ii)(0))
                    rowItem1.Add(1)
                    rowJarr.Add(rowItem1)
                ElseIf ComboBox6.SelectedIndex = 1 Then
                    Dim rowItem3 As New JArray
                    rowItem3.Add("All")
                    rowItem3.Add(rowArr(ii)(0))
                    rowItem3.Add(0)
                    rowJarr.Add(rowItem3)

                    Dim rowItem4 As New JArray
                    rowItem4.Add(rowArr(ii)(1))
                    rowItem4.Add(rowArr(ii)(0))
                    rowItem4.Add(fSetR)
                    rowJarr.Add(rowItem4)
                ElseIf ComboBox6.SelectedIndex = 0 Then
                    Dim rowItem4 As New JArray
                    rowItem4.Add(rowArr(ii)(1))
                    rowItem4.Add(rowArr(ii)(0))
                    rowItem4.Add(fSetR)
                    rowJarr.Add(rowItem4)
                End If

            Next
            mQuickAdd.Invoke(rowJarr)
            Me.Close()
        Catch ex As Exception
            CommHelper.MSGTT(ex.Message, MsgBoxStyle.OkOnly, "表格助手")
        End Try

    End Sub

    ''' <summary>
    ''' Each link label toggles its panel: a visible panel is hidden, a hidden one is shown.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        If Panel1.Visible Then
            Panel1.Hide()
        Else
            Panel1.Visible = False
            Panel1.Show()
        End If
    End Sub

    Private Sub LinkLabel2_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        If Panel2.Visible Then
            Panel2.Hide()
        Else
            Panel2.Visible = False
            Panel2.Show()
        End If
    End Sub


    Private Sub LinkLabel3_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel3.LinkClicked
        If Panel3.Visible Then
            Panel3.Hide()
        Else
            Panel3.Visible = False
            Panel3.Show()
        End If
    End Sub

    ''' <summary>
    ''' Keeps the tree control in front of neighbouring controls once it has loaded.
    ''' </summary>
    Private Sub ComBoxCheckTree2_Load(sender As Object, e As EventArgs) Handles ComBoxCheckTree2.Load
        ComBoxCheckTree2.BringToFront()
    End Sub

End Class
