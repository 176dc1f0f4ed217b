' A friend-picker dialog that loads the friend list from ServerHelp.GetFriends as JSON when it is
' built. Each entry with a non-empty friend name goes into the FriendsCKB checked list, and the
' user can tick entries or toggle them all. The dialog closes with OK or Cancel. Each entry shows
' the name plus any note name, but its Tag holds the bare name.
Imports System.Web
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports Newtonsoft.Json.JsonConvert
Imports Newtonsoft.Json.Formatting

Imports System.Math
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices
Imports NewMem

Public Class SelecteFriend


    ''' <summary>
    ''' The list displays ToString, which is Text, while Tag keeps the plain friend name.
    ''' </summary>
    Public Class MyItem
        Public Property Text As String
        Public Property Tag As Object
        Public Sub New(ByVal text As String, ByVal tag As Object)
            Me.Text = text
            Me.Tag = tag
        End Sub
        Public Overrides Function ToString() As String
            Return Text
        End Function
    End Class


    Public Sub New()

        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        Dim friends As String = ServerHelp.GetFriends(Nothing)
        ' The result is assigned to a JArray, so the response must be a top-level JSON array.
        Dim Ors As JArray = JsonConvert.DeserializeObject(friends)

        For Each OR_ In Ors
            Dim ItemOR_ As JObject = OR_
            Dim tempname As String = ItemOR_("friendName")
            If tempname.Equals("") Then

            Else
                Dim friendNoteName As String = ItemOR_("friendNoteName")

                Dim showText As String
                If friendNoteName Is Nothing OrElse friendNoteName.Trim = "" Then
                    showText = tempname
                Else
                    ' For example, the name "li" with the note "boss" shows as "li(boss)". A blank
                    ' or all-space note shows just "li".
                    showText = tempname + "(" + friendNoteName + ")"
                End If

                Dim item As MyItem = New MyItem(showText, tempname)
                FriendsCKB.Items.Add(item)
            End If

        Next


    End Sub


    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' CheckBox1 works as select-all. Checking it ticks every item, and unchecking it clears every
    ''' item, including any the user ticked by hand.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        If CheckBox1.Checked = True Then
            For index As Integer = 0 To FriendsCKB.Items.Count - 1
                FriendsCKB.SetItemChecked(index, True)
            Next
        ElseIf CheckBox1.Checked = False Then
            For index As Integer = 0 To FriendsCKB.Items.Count - 1
                FriendsCKB.SetItemChecked(index, False)
            Next
        End If
    End Sub

    Private Sub FriendsCKB_SelectedIndexChanged(sender As Object, e As EventArgs) Handles FriendsCKB.SelectedIndexChanged

    End Sub

    Private Sub SelecteFriend_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
End Class
