' Lets the user browse and delete count-grade configuration items. Loading fills the shared counts
' list from the configuration reader and adds each item's name to ListView1. Selecting exactly one
' row finds that item by name, retitles GroupBox3 and shows the item's text in rtFields. Deleting
' removes matching items from counts, saves the list and rebuilds the view. Text comparison mode
' makes the name matches case-insensitive.
Option Compare Text

Imports VelnoMex.CountGradeNS
Imports VelnoMex.Utils

Namespace VelnoMex
Public Class CountGradeMag_Form


    ''' <summary>
    ''' ListView1 rows hold only names, so each row is matched back to its item in this list by
    ''' name.
    ''' </summary>
    Dim counts As New List(Of CountGradeItem)

    Public Sub New()

        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。

    End Sub


    Private Sub CountGrade_Form_Load(sender As Object, e As EventArgs) Handles Me.Load
        On Error Resume Next
        ListView1.MultiSelect = True


        CountGradeConfiger.ReadConfig(counts)

        ListView1.Items.Clear()
        For Each cgi As CountGradeItem In counts
            ListView1.Items.Add(cgi.name)
        Next

        If ListView1.Items.Count > 0 Then
            ' Selecting the first row raises SelectedIndexChanged, so the first item's details
            ' show without a click.
            ListView1.Items(0).Selected = True
        End If

        With rtFields
            .Font = New Font(CHARSET宋体.宋体, 10)
            .LanguageOption = RichTextBoxLanguageOptions.UIFonts
        End With

    End Sub


    Private Sub ListView1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListView1.SelectedIndexChanged
        On Error Resume Next
        ' When several rows are selected, the details panel keeps whatever it last showed.
        If ListView1.SelectedItems.Count = 1 Then
            Dim name As String = ListView1.SelectedItems(0).Text

            Dim cgi As CountGradeItem = FindCGI(name)
            LoadCfgField(cgi)
        End If

    End Sub

    '获取指定名称项目的信息
    Private Function FindCGI(name As String) As CountGradeItem
        On Error Resume Next

        For Each cgi As CountGradeItem In counts
            ' If two items share a name, the first one wins.
            If cgi.name = name Then
                Return cgi
            End If
        Next

        Return Nothing
    End Function

    Dim currentCfg As String = ""

    Private Sub LoadCfgField(cgi As CountGradeItem)
        On Error Resume Next

        GroupBox3.Text = CHARSET宋体.cfg数据成员
        currentCfg = ""
        If cgi Is Nothing Then
            Exit Sub
        End If

        GroupBox3.Text = ResText.FormatArray(CHARSET宋体.templateName, "{name}", cgi.name)
        currentCfg = cgi.name

        ShowCGIText(cgi)
    End Sub


    Private Sub ListView1中选中ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 删除选中ToolStripMenuItem.Click
        On Error Resume Next
        If ListView1.SelectedItems.Count > 0 Then
            For Each item As ListViewItem In ListView1.SelectedItems

                Dim name As String = item.Text
                ' Walks backwards so RemoveAt does not shift entries not yet checked, and every
                ' item with that name is removed.
                For i As Integer = counts.Count - 1 To 0 Step -1
                    If counts(i).name = name Then counts.RemoveAt(i)
                Next

            Next
            ' Err is cleared so only a SaveConfig failure is reported; on failure the view is not
            ' rebuilt.
            Err.Clear()
            CountGradeConfiger.SaveConfig(counts)
            If Err.Number <> 0 Then
                CommHelper.MSGTT(Err.Description, MsgBoxStyle.OkOnly, "提示")
                Exit Sub
            End If

            CommHelper.MSGTT(CHARSET宋体.已删除, MsgBoxStyle.OkOnly, "提示")


            ListView1.Items.Clear()
            For Each cgi As CountGradeItem In counts
                ListView1.Items.Add(cgi.name)
            Next

        End If

    End Sub

    Private Sub ShowCGIText(c1 As CountGradeItem)

        On Error Resume Next
        rtFields.Text = ""
        rtFields.AppendText(c1.GenShowString())
    End Sub

End Class
End Namespace
